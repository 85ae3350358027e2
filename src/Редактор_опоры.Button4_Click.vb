Imports System.Text.RegularExpressions
Partial Public Class Редактор_опоры
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Adds a pole midway in the span between the poles in BlockPAM and BlockPAM2, then copies its
    ''' labels, sets guy and work-area sizes, writes a new chainage mark and adds a column pair to
    ''' the route table. Each step has its own Try whose errors are ignored, so a failed step leaves
    ''' the drawing as far as it got and later steps still run.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        Dim VyhTolshina As Double
        Dim oshibka As Boolean = False
        Try
            Dim vremprov As Integer = 0
            ' FunCADprov reports through vremprov; 1 stops the command before DOB is touched.
            FunCADprov(vremprov)
            If vremprov = 1 Then Exit Sub

            Dim mesText As String = "ДОБАВИТЬ опору в пролёт между " & TextBox1.Text & " - " & Label9.Text & "?"
            Dim mesStyle = MsgBoxStyle.YesNoCancel
            Dim mesTitle As String = "Сообщение"
            Dim response As MsgBoxResult
            response = MsgBox(mesText, mesStyle + MsgBoxStyle.Question + TopMostMsg, mesTitle)
            ' Anything but Yes ends the command; with YesNoCancel only Yes, No or Cancel can come
            ' back. Exit Try still passes through the DOB = 0 reset at the end.
            If response = MsgBoxResult.No Or response = MsgBoxResult.Cancel Or response = MsgBoxResult.Abort Or response = MsgBoxResult.Ignore Then Exit Try

            ' DOB stays 1 while the pole is being added; the outer Catch swallows every error, so
            ' the reset to 0 at the end is always reached once this line has run.
            DOB = 1
            'ПРЕОБРАЗОВАНИЕ БЛОКА ПАМ*********************************************
            If Panel2.Visible = True Then

                ' Label10 holds the target document name when Panel2 is shown, Label11 otherwise;
                ' Form1 is switched only when its current name differs.
                If Form1.TextBox1.Text <> Label10.Text Then 'Проверяем активный документ

                    Form1.Activdoc = Activdoc
                    Form1.LINVIBOR(Label10.Text)

                    Экспресс_панель.ToolStripDropDownButton3.Text = Label10.Text

                End If

            Else

                If Form1.TextBox1.Text <> Label11.Text Then 'Проверяем активный документ

                    Form1.Activdoc = Activdoc
                    Form1.LINVIBOR(Label11.Text)

                    Экспресс_панель.ToolStripDropDownButton3.Text = Label11.Text

                End If

            End If


            '*** Внимание ВИНОСКА  ******

            '-------------------------------
            'Выбираем базовую точку блока 
            Dim BPRO(2) As Double
            Dim BPRK(2) As Double
            Dim BPVinoraKON(2) As Double
            Dim BPVinoraNACH(2) As Double

            ' BPRO and BPRK are the insertion points of the two span ends; the arrays are
            ' replaced, not filled.
            BPRO = BlockPAM.InsertionPoint
            BPRK = BlockPAM2.InsertionPoint

            ' Stays Nothing for "Блок_Опора_Нилед"; only the other branch assigns it, and the
            ' "Блок_ЛЭП_ПРО_Опора2023" part below reads its Handle.
            Dim NewLinii As Object = Nothing

            ' An error here is ignored, and BPVinoraNACH keeps whatever was written into it, (0,
            ' 0, 0) if nothing.
            Try

                'Если изменяемый блок опоры - НИЛЕД
                If ImaBlocka = "Блок_Опора_Нилед" Then

                    '******** ТЕПЕРЬ собираем в массив BPVinora точки выноски провода**********

                    'We get the dynamic block properties and read them.

                    'Точка привязки отсчета выноски провода(для винтовой)
                    vardynamicblockpropertiesBlPAM(0).value = vardynamicblockpropertiesBlPAM(0).value / 2

                    ' Property 0 of BlockPAM was halved just above, on the original block itself;
                    ' the halved value feeds the start point below and is later copied to the new
                    ' pole.
                    Form1.FunLvinoska(varAttributesBlPAM, vardynamicblockpropertiesBlPAM, BlockPAM, 0, "")

                    'Смещаем размер расстояния до отсчета выноски от оси опоры, т.к. у замененного (нового) блока точка привязки находится на оси опоры

                    '*****ПЕРВАЯ ВЫНОСКА - Начало*****

                    BPRO(2) = 0

                    ' Polar offset from BPRO by property 0 at angle property 1 in radians.
                    ' Example: BPRO (100, 200), property 0 = 5, angle 0 gives (105, 200).
                    BPVinoraNACH(0) = BPRO(0) + vardynamicblockpropertiesBlPAM(0).value * Math.Cos(vardynamicblockpropertiesBlPAM(1).value)
                    BPVinoraNACH(1) = BPRO(1) + vardynamicblockpropertiesBlPAM(0).value * Math.Sin(vardynamicblockpropertiesBlPAM(1).value)

                    ' Z of both the start point and BPRO is forced to 0, so the new pole lies in
                    ' the XY plane.
                    BPVinoraNACH(2) = 0

                    ' These switch off leaders on the original block, not the new one; index 24
                    ' takes a Short (0S).
                    vardynamicblockpropertiesBlPAM(11).value = 0.0 'Отключаем "Видимость" основной выноски (Основная ЛЭП)
                    vardynamicblockpropertiesBlPAM(24).value = 0S 'Отключаем "Видимость" 2 выноски (ВЛЗ)
                    '******* ТЕПЕРЬ проверяем положение выноски провода **********************************
                    Form1.VINOSKA(BPVinoraNACH, BPRO, vardynamicblockpropertiesBlPAM)

                Else 'Если изменяемый блок НЕ опоры - НИЛЕД

                    'Точки выноски провода (4)
                    '1. - Начало
                    BPVinoraNACH(0) = (BPRK(0) - BPRO(0)) / 2 + BPRO(0)
                    ' Midpoint of the span. Example: BPRO (0, 0), BPRK (40, 30) gives (20, 15); Z
                    ' stays 0.
                    BPVinoraNACH(1) = (BPRK(1) - BPRO(1)) / 2 + BPRO(1)

                    '*** Создаем новый блок (опору с выноской провода и продолжением от опоры) ***
                    'начальные тройки координат базовых точек блоков
                    Form1.KONEC(BPVinoraNACH, BPRO, vardynamicblockpropertiesBlPAM)

                    ' Outside the Нилед case the new pole is a copy of BlockPAM moved to the
                    ' midpoint, so it carries all of BlockPAM's attributes and properties.
                    NewLinii = BlockPAM.Copy
                    NewLinii.Insertionpoint = BPVinoraNACH

                    BlockPAM.Update()

                End If
            Catch ex As Exception

            End Try

            Try

                ' For "Блок_Опора_Нилед" a fresh block is inserted at scale 1 and rotation 0
                ' instead of copying BlockPAM.
                If ImaBlocka = "Блок_Опора_Нилед" Then

                    'Создаем опору ЛЭП со слоем ВЛ
                    BlockPAM2 = Activdoc.ModelSpace.InsertBlock(BPVinoraNACH, "Блок_Опора_Нилед", 1, 1, 1, 0)

                    ' Kept hidden while its properties are set; it is shown only after its Update
                    ' further down.
                    BlockPAM2.Visible = False

                    ' All later writes go through these two arrays, so they are read right after
                    ' InsertBlock and before any property is set.
                    varAttributesBlPAM2 = BlockPAM2.GetAttributes
                    vardynamicblockpropertiesBlPAM2 = BlockPAM2.GetDynamicBlockProperties

                    'проверяем версию блока
                    Dim VERBL As Integer = vardynamicblockpropertiesBlPAM2.Length
                    Try
                        ' A block with 60 or more dynamic properties is flagged as the newer
                        ' version in Form1.NOVIYBlock.
                        If VERBL >= 60 Then
                            Form1.NOVIYBlock = 1
                        Else
                            Form1.NOVIYBlock = 0
                        End If
                    Catch ex As Exception

                    End Try


                    Try
                        ' Index 64 is copied only when more than 60 properties exist; an index
                        ' past the end is caught and skipped.
                        If VERBL > 60 Then
                            vardynamicblockpropertiesBlPAM2(64).value = vardynamicblockpropertiesBlPAM(64).value
                        End If
                    Catch ex As Exception

                    End Try


                    Try
                        varAttributesBlPAM2(0).TextString = varAttributesBlPAM(0).TextString
                    Catch ex As Exception

                    End Try

                    ' Distance (already halved) and angle of the wire leader are taken from the
                    ' source block.
                    vardynamicblockpropertiesBlPAM2(0).value = vardynamicblockpropertiesBlPAM(0).value
                    vardynamicblockpropertiesBlPAM2(1).value = vardynamicblockpropertiesBlPAM(1).value

                    Try
                        ' Arguments follow the call made on BlockPAM: the other point first, the
                        ' block's own insertion point second, so here the new pole is set against
                        ' BPRK.
                        Form1.VINOSKA(BPRK, BPVinoraNACH, vardynamicblockpropertiesBlPAM2)
                    Catch ex As Exception

                    End Try
                    Form1.FunLvinoska(varAttributesBlPAM2, vardynamicblockpropertiesBlPAM2, BlockPAM2, 0, "")

                    varAttributesBlPAM2(6).TextString = "Магистральная линия"
                    '                                        Перевод на "ВЛ"
                    vardynamicblockpropertiesBlPAM2(19).value = vardynamicblockpropertiesBlPAM(19).value

                    '---------Копируем новое название опоры--------------
                    varAttributesBlPAM2(4).TextString = varAttributesBlPAM(4).TextString

                    '---------Копируем Слой--------------
                    BlockPAM2.Layer = BlockPAM.Layer
                    '----Копируем цвет-----
                    Try
                        BlockPAM2.TrueColor = BlockPAM.TrueColor
                    Catch ex As Exception

                    End Try

                    ' With CheckBox13 checked the new pole keeps the block's own text heights and
                    ' stroke widths.
                    If Form1.CheckBox13.Checked = False Then
                        '---------Копируем Размер--------------
                        Try
                            varAttributesBlPAM2(1).Height = varAttributesBlPAM(1).Height
                            varAttributesBlPAM2(0).Height = varAttributesBlPAM(0).Height
                            varAttributesBlPAM2(5).Height = varAttributesBlPAM(5).Height

                        Catch ex As Exception

                        End Try
                        '---------Копируем ширину--------------
                        Try

                            vardynamicblockpropertiesBlPAM2(9).value = vardynamicblockpropertiesBlPAM(9).value  'толщина штрихов в блоке
                            vardynamicblockpropertiesBlPAM2(7).value = vardynamicblockpropertiesBlPAM(7).value 'размер заполнения пунктира в блоке
                        Catch ex As Exception

                        End Try

                    End If

                    '----Верстак Временный--------
                    Try
                        ' Index 0 splits the TextBox12 size into halves for X, offset and Y, and
                        ' puts 0.0001 * MASHTAB on the four side parts. Example: 4 gives 2 for
                        ' each half. A non-numeric TextBox12 throws at the first CDbl, before any
                        ' of these writes, and the fallback in the Catch applies.
                        If Form1.ComboBox2.SelectedIndex = 0 Then 'Опора ЛЭП
                            vardynamicblockpropertiesBlPAM2(31).value = CDbl(Form1.TextBox12.Text) / 2 'Размер верстака (ширина по оси X) 

                            vardynamicblockpropertiesBlPAM2(33).value = CDbl(Form1.TextBox12.Text) / 2 'Размер верстака отступ от точки вставки (для ЛЭП =  половина размера верстака)
                            vardynamicblockpropertiesBlPAM2(35).value = CDbl(Form1.TextBox12.Text) / 2 'Размер верстака (ширина по оси Y)
                            ' 0.0001 * MASHTAB stays below the 0.01 threshold of the scaling step
                            ' below while MASHTAB is under 100, so these parts are not enlarged
                            ' further.
                            vardynamicblockpropertiesBlPAM2(44).value = 0.0001 * Form1.MASHTAB 'Скрыть блок (слева) при пролеты равного нулю
                            vardynamicblockpropertiesBlPAM2(46).value = 0.0001 * Form1.MASHTAB 'Скрыть блок (сверху) при пролеты равного нулю
                            vardynamicblockpropertiesBlPAM2(48).value = 0.0001 * Form1.MASHTAB 'Скрыть блок (справа) при пролеты равного нулю
                            vardynamicblockpropertiesBlPAM2(58).value = 0.0001 * Form1.MASHTAB 'Скрыть блок (снизу) при пролеты равного нулю

                            ' RAZM gets the full size, not the half.
                            Form1.RAZM = CDbl(Form1.TextBox12.Text)
                        End If

                        '------------------
                        If Form1.ComboBox2.SelectedIndex = 1 Then '"Только верстак" - Const(1)(0 - Опора ЛЭП; 1 - Только Верстак; 2 - Опора ВЛДИ;3  - Сборка КТП; 4 - Дома, деревья, цветы; 5 - Энергоснабжение (чертеж); 6 - Ограждения и заборы; 7 - Проезды)
                            ' Index 1 is the reverse of index 0: the side parts get the half sizes
                            ' and the main X, offset and Y parts are shrunk to 0.0001 * MASHTAB.
                            vardynamicblockpropertiesBlPAM2(44).value = CDbl(Form1.TextBox12.Text) / 2 'Верстак для продолжения опоры(Без опоры) - размер ширины части верстака по оси Х

                            vardynamicblockpropertiesBlPAM2(46).value = CDbl(Form1.TextBox12.Text) / 2 'Верстак для продолжения опоры(Без опоры) - размер ширины части верстака по оси Y

                            vardynamicblockpropertiesBlPAM2(48).value = CDbl(Form1.TextBox12.Text) / 2 'Верстак для продолжения опоры(Без опоры) - размер ширины части верстака при движении вверх по оси Y

                            vardynamicblockpropertiesBlPAM2(31).value = 0.0001 * Form1.MASHTAB '     'Размер верстака (ширина по оси X) 
                            vardynamicblockpropertiesBlPAM2(33).value = 0.0001 * Form1.MASHTAB ' Размер верстака (ширина по оси X) при развороте
                            vardynamicblockpropertiesBlPAM2(35).value = 0.0001 * Form1.MASHTAB 'Размер верстака (ширина по оси Y)
                            vardynamicblockpropertiesBlPAM2(58).value = 0.0001 * Form1.MASHTAB 'Скрыть блок (снизу) при пролеты равного нулю

                            Form1.RAZM = CDbl(Form1.TextBox12.Text)
                        End If
                        '------------------

                    Catch ex As Exception
                        ' Reached when TextBox12 cannot be converted; index 1 hides the main
                        ' parts, any other index gets 0.5, which is above 0.01 and so is later
                        ' multiplied by MASHTAB.
                        Try
                            If Form1.ComboBox2.SelectedIndex = 1 Then '"Только верстак" - Const(1)(0 - Опора ЛЭП; 1 - Только Верстак; 2 - Опора ВЛДИ;3  - Сборка КТП; 4 - Дома, деревья, цветы; 5 - Энергоснабжение (чертеж); 6 - Ограждения и заборы; 7 - Проезды)

                                vardynamicblockpropertiesBlPAM2(31).value = 0.0001 * Form1.MASHTAB 'Размер верстака (ширина по оси X) 
                                vardynamicblockpropertiesBlPAM2(33).value = 0.0001 * Form1.MASHTAB 'Размер верстака (отступ по оси X) при развороте
                                vardynamicblockpropertiesBlPAM2(35).value = 0.0001 * Form1.MASHTAB 'Размер верстака (ширина по оси Y)
                                vardynamicblockpropertiesBlPAM2(58).value = 0.0001 * Form1.MASHTAB 'Скрыть блок (снизу) при пролеты равного нулю
                            Else
                                vardynamicblockpropertiesBlPAM2(31).value = 0.5 'Размер верстака (ширина по оси X) 
                                vardynamicblockpropertiesBlPAM2(33).value = 0.5 'Размер верстака (ширина по оси X) при развороте
                                vardynamicblockpropertiesBlPAM2(35).value = 0.5 'Размер верстака (ширина по оси Y)
                                vardynamicblockpropertiesBlPAM2(58).value = 0.0001 * Form1.MASHTAB 'Скрыть блок (снизу) при пролеты равного нулю
                            End If

                        Catch

                        End Try

                    End Try

                    ' Near-zero default for property 50; codes 2, 4 and 5 of MassivOpor(0, 11) may
                    ' overwrite it, and it is scaled only when above 0.2.
                    vardynamicblockpropertiesBlPAM2(50).value = 0.0001 * Form1.MASHTAB '+  р.сбропроволоки универсального  анкерного (в начале в ков = 0.0001)

                    'Вставляем условный знак на опоре и наклон опорного столба опоры
                    Try
                        Form1.VIDOPORI(Form1.MassivOpor(0, 12), vardynamicblockpropertiesBlPAM2)
                    Catch ex As Exception

                    End Try

                    ' As MText format codes, \L underlines the TextBox1 name and \P starts a new
                    ' line for MassivOpor(0, 0).
                    varAttributesBlPAM2(1).TextString = "{\L" & TextBox1.Text & "}\P" & Form1.MassivOpor(0, 0)
                    ' Attribute index and MassivOpor column differ for 16 and 17, which take
                    ' columns 19 and 20.
                    varAttributesBlPAM2(7).TextString = Form1.MassivOpor(0, 6)
                    varAttributesBlPAM2(9).TextString = Form1.MassivOpor(0, 9)
                    varAttributesBlPAM2(13).TextString = Form1.MassivOpor(0, 13)
                    varAttributesBlPAM2(16).TextString = Form1.MassivOpor(0, 19)
                    varAttributesBlPAM2(17).TextString = Form1.MassivOpor(0, 20)

                    Try
                        Form1.NAGRUZKAABO(0, varAttributesBlPAM2)
                    Catch ex As Exception

                    End Try

                    'Параметры оттяжки у опоры ЛЭП
                    Try
                        Dim AngleVST As Double
                        AngleVST = vardynamicblockpropertiesBlPAM2(1).value
                        Dim AngleBP As Double = AngleVST
                        Dim angle5 As Double = 0
                        Try
                            'Двойная оттяжка с углом на Лэп
                            vardynamicblockpropertiesBlPAM2(13).value = 0.0001
                            'увеличиваем длину оттяжки на размер натягивающего устройства(если оно есть) - указанная длина уже в метрах
                            'Выбор основной длины оттяжки из массива
                            Dim massivDlin() As String = Form1.MassivOpor(0, 4).Split("^")

                            ' MassivOpor(0, 4) is a "^"-separated list divided by 1000 and picked
                            ' by index MassivOpor(0, 14); an index past the end falls back to the
                            ' first entry. Example: "1500^2000" with index 1 gives 2.0, with index
                            ' 5 gives 1.5. A non-numeric index throws and angle5 stays 0.
                            If massivDlin.Length - 1 < CInt(Form1.MassivOpor(0, 14)) Then
                                angle5 = massivDlin(0) / 1000
                            Else
                                'основная длина оттяжки = element(N) - это общая длина оттяжки, указанная на опоре = центры троса/провода (не отрезка троса/провода), следовательно меняяя этот размер менять длину конкретной оттяжки невозможно
                                angle5 = massivDlin(Form1.MassivOpor(0, 14)) / 1000
                            End If


                        Catch ex As Exception

                        End Try

                        ' ProvParam = 1 means a code below set property 17 (guy angle); otherwise
                        ' the default angle after this block applies.
                        Dim ProvParam As Integer = 0 'Вставка оттяжки на линии провода (1) или нет (0)
                        ' VPprov = 1 means a code below set property 15; otherwise it gets the
                        ' 0.0001 placeholder.
                        Dim VPprov As Double = 0 'Вставка оттяжки на линии провода (0 нужно выполнить, 1 нет)
                        Try

                            ' MassivOpor(0, 11) is either "code*value" or a bare "code"; an empty
                            ' string or an unknown code leaves both flags 0. A non-numeric value
                            ' throws at its division and the rest of this block is skipped.
                            If Form1.MassivOpor(0, 11) <> "" Then


                                Dim VParam() As String = Form1.MassivOpor(0, 11).Split("*")

                                If VParam.Length = 2 Then
                                    'O-Атрибут диаметр провода в оттяжке 
                                    'A-Двойная оттяжка с углом на Лэп
                                    'B-Двойная оттяжка с углом на Траверсу
                                    'C-Двойная оттяжка на уровне земли с углом и планкой на Лэп(Правая сторона)
                                    'D-Двойная оттяжка на уровне земли с углом на Лэп и Планкой(Левая сторона)
                                    'E-Двойная оттяжка на уровне земли с дополнительной оттяжкой под опорный столб(как в параметрах) и планкой на Лэп 
                                    'F-Двойная оттяжка на уровне земли с дополнительной оттяжкой под опорный столб(как в параметрах) и планкой на Траверсу
                                    If VParam(0) = "0" Then
                                        vardynamicblockpropertiesBlPAM2(15).value = VParam(1) / 1000

                                        VPprov = 1
                                    End If
                                    If VParam(0) = "1" Then
                                        vardynamicblockpropertiesBlPAM2(15).value = VParam(1) / 1000
                                        VPprov = 1

                                        If Form1.ComboBox8.SelectedIndex = 0 Then
                                            If AngleVST > AngleBP Then
                                                vardynamicblockpropertiesBlPAM2(17).value = (AngleVST - AngleBP) / 2 + AngleBP + (90 * Math.PI / 180) + Math.PI
                                            Else
                                                vardynamicblockpropertiesBlPAM2(17).value = (AngleVST - AngleBP) / 2 + AngleBP - (90 * Math.PI / 180)
                                            End If
                                        End If

                                        If Form1.ComboBox8.SelectedIndex = 1 Then
                                            If AngleVST > AngleBP Then
                                                vardynamicblockpropertiesBlPAM2(17).value = (AngleVST - AngleBP) / 2 + AngleBP + (90 * Math.PI / 180)
                                            Else
                                                vardynamicblockpropertiesBlPAM2(17).value = (AngleVST - AngleBP) / 2 + AngleBP - (90 * Math.PI / 180) + Math.PI
                                            End If
                                        End If

                                        ' Index 2 asks the user for a point; the angle from
                                        ' BPVinoraNACH to it, in radians, becomes the guy angle.
                                        ' Escape or any error falls back to AngleVST + 270°, the
                                        ' same direction as index 0.
                                        If Form1.ComboBox8.SelectedIndex = 2 Then
                                            Try
                                                Dim PointOt As Double() = New Double(2) {}
                                                PointOt = Activdoc.Utility.GetPoint(BPVinoraNACH, "Укажите положение консоли")
                                                vardynamicblockpropertiesBlPAM2(17).value = Activdoc.Utility.AngleFromXAxis(BPVinoraNACH, PointOt)
                                            Catch ex As Exception

                                                vardynamicblockpropertiesBlPAM2(17).value = AngleVST + (270 * Math.PI / 180)
                                            End Try
                                        End If

                                        ProvParam = 1
                                    End If

                                    ' Code 2 only moves the second wire leader; 15 and 17 are left
                                    ' to the defaults.
                                    If VParam(0) = "2" Then

                                        '"v50" - Центр вставки второй выноски провода
                                        vardynamicblockpropertiesBlPAM2(50).value = VParam(1) / 1000
                                    End If

                                    ' Example: angle5 = 1.5 gives 15 = 1.5 and 52 = 3.0.
                                    If VParam(0) = "5" Then
                                        vardynamicblockpropertiesBlPAM2(15).value = angle5
                                        vardynamicblockpropertiesBlPAM2(52).value = angle5 * 2 'угол поворота оттяжки(строго горизонтальная в право) под знак 180 + "+пространство"
                                        VPprov = 1

                                        ' A value of "" or "0" keeps the 0.0001 default for
                                        ' property 50.
                                        If VParam(1) <> "" And VParam(1) <> "0" Then
                                            '"v50" - Центр вставки второй выноски провода
                                            vardynamicblockpropertiesBlPAM2(50).value = VParam(1) / 1000
                                        End If

                                    End If

                                    ' Example: angle5 = 1.5 gives 15 = 0.75 and 52 = 54 = 1.5.
                                    If VParam(0) = "4" Then
                                        vardynamicblockpropertiesBlPAM2(15).value = angle5 / 2
                                        vardynamicblockpropertiesBlPAM2(52).value = angle5
                                        vardynamicblockpropertiesBlPAM2(54).value = angle5
                                        VPprov = 1


                                        If VParam(1) <> "" And VParam(1) <> "0" Then
                                            '"v50" - Центр вставки второй выноски провода
                                            vardynamicblockpropertiesBlPAM2(50).value = VParam(1) / 1000
                                        End If

                                    End If

                                End If

                                If VParam.Length = 1 Then
                                    'O-Атрибут диаметр провода в оттяжке 
                                    'A-Двойная оттяжка с углом на Лэп
                                    'B-Двойная оттяжка с углом на Траверсу
                                    'C-Двойная оттяжка на уровне земли с углом и планкой на Лэп(Правая сторона)
                                    'D-Двойная оттяжка на уровне земли с углом на Лэп и Планкой(Левая сторона)
                                    'E-Двойная оттяжка на уровне земли с дополнительной оттяжкой под опорный столб(как в параметрах) и планкой на Лэп 
                                    'F-Двойная оттяжка на уровне земли с дополнительной оттяжкой под опорный столб(как в параметрах) и планкой на Траверсу


                                    If VParam(0) = "3" Then
                                        If AngleVST > AngleBP Then
                                            vardynamicblockpropertiesBlPAM2(17).value = (AngleVST - AngleBP) / 2 + AngleBP - (90 * Math.PI / 180)
                                        Else
                                            vardynamicblockpropertiesBlPAM2(17).value = (AngleVST - AngleBP) / 2 + AngleBP + (90 * Math.PI / 180)
                                        End If

                                        ProvParam = 1
                                    End If

                                    ' Code 10 keeps the guy on the pole angle and uses the same
                                    ' lengths as code 4.
                                    If VParam(0) = "10" Then
                                        vardynamicblockpropertiesBlPAM2(17).value = AngleVST
                                        ProvParam = 1

                                        vardynamicblockpropertiesBlPAM2(15).value = angle5 / 2
                                        vardynamicblockpropertiesBlPAM2(52).value = angle5
                                        vardynamicblockpropertiesBlPAM2(54).value = angle5

                                        VPprov = 1
                                    End If


                                End If

                            End If


                        Catch ex As Exception

                        End Try

                        ' 0.0001 rather than 0 marks an unset length; the checks below treat
                        ' anything under 0.01 as unset.
                        If VPprov = 0 Then vardynamicblockpropertiesBlPAM2(15).value = 0.0001 'Нулевое значение оттяжки

                        ' With equal angles this gives AngleVST - 90°.
                        If ProvParam = 0 Then
                            If AngleVST > AngleBP Then
                                vardynamicblockpropertiesBlPAM2(17).value = (AngleVST - AngleBP) / 2 + AngleBP + (90 * Math.PI / 180)
                            Else
                                vardynamicblockpropertiesBlPAM2(17).value = (AngleVST - AngleBP) / 2 + AngleBP - (90 * Math.PI / 180)
                            End If
                        End If
                        '----Скрываем выноску ЛЭП проводов для уголового знака вдоль оси ЛЭП ---180-270(делаем уголовой знак по наколону)---
                        Try
                            If AngleBP / Math.PI * 180 >= 180 And AngleVST / Math.PI * 180 >= 180 Or
                                AngleBP / Math.PI * 180 < 270 And AngleVST / Math.PI * 180 < 270 Then
                                If AngleVST > AngleBP Then
                                    VyhTolshina = (AngleVST - AngleBP) / 2 + AngleBP + (270 * Math.PI / 180)
                                Else
                                    VyhTolshina = (AngleVST - AngleBP) / 2 + AngleBP + (90 * Math.PI / 180)
                                End If
                            End If

                            If AngleBP / Math.PI * 180 >= 270 And AngleVST / Math.PI * 180 < 180 Then
                                VyhTolshina = (AngleVST - AngleBP) / 2 + AngleBP + (90 * Math.PI / 180)
                            End If

                            If AngleVST / Math.PI * 180 >= 270 And AngleBP / Math.PI * 180 <= 90 Then
                                VyhTolshina = (AngleVST - AngleBP) / 2 + AngleBP + (270 * Math.PI / 180)
                            End If

                            '    Корректировка положения выноски проводов на ЛЭП по наклону выноски на Лэп(важно)
                            Form1.OTTAYZHKA(BPVinoraNACH, AngleVST, 0, Activdoc, VyhTolshina)
                        Catch ex As Exception

                        End Try

                    Catch ex As Exception

                    End Try

                    'Отмечаем номер опоры ЛЭП со смещением от опоры и с поворотом оттяжки
                    '------------------------------------------------------------------------------------------------------------------------------------------
                    'Инициализация номера опоры со смещением от опоры
                    Try
                        Form1.ZNACHKI(0, BPVinoraNACH, Activdoc)
                    Catch ex As Exception

                    End Try


                    Try
                        ' ComboBox19 gives the second pole number; "+1" in MassivOpor(0, 2) writes
                        ' it once, "+2" writes it twice separated by ";". If both occur, "+2" wins
                        ' because it is checked last.
                        If Form1.ComboBox19.Text <> "" And Form1.ComboBox19.Text <> Nothing Then
                            'Вставляем номер второй опоры (условный номер)

                            If Form1.MassivOpor(0, 2).Contains("+1") = True Then
                                varAttributesBlPAM2(18).TextString = Form1.ComboBox19.Text ';\\"v53" - номер второй опоры (условный номер)
                            End If

                            If Form1.MassivOpor(0, 2).Contains("+2") = True Then
                                varAttributesBlPAM2(18).TextString = Form1.ComboBox19.Text & ";" & Form1.ComboBox19.Text ';\\"v53" - номер второй опоры (условный номер)
                            End If

                        End If

                    Catch ex As Exception

                    End Try

                    varAttributesBlPAM2(2).TextString = Form1.MassivOpor(0, 18) '(Про-я оси) ' Inn - динамический "Инвентарный номер"

                    Try
                        ' Attribute 9 is never left empty; a blank becomes "0".
                        If varAttributesBlPAM2(9).TextString = "" Then varAttributesBlPAM2(9).TextString = "0"
                    Catch ex As Exception

                    End Try

                    'Свойство Z (v30) блока основной линии
                    Try
                        'Проверяем основные оттяжки - делаем не видимыми
                        If vardynamicblockpropertiesBlPAM2(13).value < 0.01 Then 'если оттяжка не задана в исходных данных
                            ' Runs before scaling, so it compares unscaled lengths; +0.1 is the
                            ' length reserve. Property 13 is set to 0.0001 above, so the outer
                            ' test passes unless that write failed.
                            If vardynamicblockpropertiesBlPAM2(52).value < vardynamicblockpropertiesBlPAM2(15).value + 0.1 Then '+0.1 - это резерв по длине
                                vardynamicblockpropertiesBlPAM2(31).value = 0.0001 'уголок верстаков в блоке гаснет
                                vardynamicblockpropertiesBlPAM2(44).value = 0.0001 'уголок верстаков в блоке гаснет
                            End If
                        End If

                        If vardynamicblockpropertiesBlPAM2(15).value < 0.01 Then 'если провод не задан в исходных данных
                            vardynamicblockpropertiesBlPAM2(35).value = 0.0001 'уголок верстаков в блоке гаснет
                            vardynamicblockpropertiesBlPAM2(46).value = 0.0001 'уголок верстаков в блоке гаснет
                        End If
                        '----
                    Catch ex As Exception

                    End Try

                    'Меняем масштаб в блоке
                    Try

                        ' Only values above 0.01 (0.2 for property 50) are multiplied, so the
                        ' near-zero placeholders stay hidden at any scale. Example: MASHTAB = 2
                        ' turns property 15 of 0.75 into 1.5.
                        If Form1.MASHTAB <> 1 Then


                            '**Оттяжки************************************************************************
                            ' Анкерная (Основная) оттяжка
                            If vardynamicblockpropertiesBlPAM2(13).value > 0.01 Then
                                vardynamicblockpropertiesBlPAM2(13).value = vardynamicblockpropertiesBlPAM2(13).value * Form1.MASHTAB
                            End If
                            'Противовес (Двойная оттяжка)
                            If vardynamicblockpropertiesBlPAM2(15).value > 0.01 Then
                                vardynamicblockpropertiesBlPAM2(15).value = vardynamicblockpropertiesBlPAM2(15).value * Form1.MASHTAB
                            End If

                            ' Растяжка	250 длина выноски растяжки (обратной)
                            If vardynamicblockpropertiesBlPAM2(50).value > 0.2 Then
                                vardynamicblockpropertiesBlPAM2(50).value = vardynamicblockpropertiesBlPAM2(50).value * Form1.MASHTAB
                            End If

                            '*Верстаки***********************************************************************************
                            ' Верстак 	v25 - Размер верстака (ширина по оси X)

                            If vardynamicblockpropertiesBlPAM2(31).value > 0.01 Then
                                vardynamicblockpropertiesBlPAM2(31).value = vardynamicblockpropertiesBlPAM2(31).value * Form1.MASHTAB
                            End If

                            ' Верстак 	v14 - Размер верстака (отступ по оси X) 
                            If vardynamicblockpropertiesBlPAM2(33).value > 0.01 Then
                                vardynamicblockpropertiesBlPAM2(33).value = vardynamicblockpropertiesBlPAM2(33).value * Form1.MASHTAB
                            End If

                            ' Верстак 	v19 - Размер верстака (ширина по оси Y)
                            If vardynamicblockpropertiesBlPAM2(35).value > 0.01 Then
                                vardynamicblockpropertiesBlPAM2(35).value = vardynamicblockpropertiesBlPAM2(35).value * Form1.MASHTAB
                            End If

                            ' Верстак 	v72 - Размер верстака (ширина по оси X) слева
                            If vardynamicblockpropertiesBlPAM2(44).value > 0.01 Then
                                vardynamicblockpropertiesBlPAM2(44).value = vardynamicblockpropertiesBlPAM2(44).value * Form1.MASHTAB
                            End If
                            ' Верстак 	v78 - Размер верстака (ширина по оси Y) сверху
                            If vardynamicblockpropertiesBlPAM2(46).value > 0.01 Then
                                vardynamicblockpropertiesBlPAM2(46).value = vardynamicblockpropertiesBlPAM2(46).value * Form1.MASHTAB
                            End If
                            ' Верстак 	v76 - Размер верстака (ширина по оси X) справа
                            If vardynamicblockpropertiesBlPAM2(48).value > 0.01 Then
                                vardynamicblockpropertiesBlPAM2(48).value = vardynamicblockpropertiesBlPAM2(48).value * Form1.MASHTAB
                            End If
                            ' Верстак 	v81 - Размер верстака (ширина по оси Y) снизу
                            If vardynamicblockpropertiesBlPAM2(58).value > 0.01 Then
                                vardynamicblockpropertiesBlPAM2(58).value = vardynamicblockpropertiesBlPAM2(58).value * Form1.MASHTAB
                            End If

                            '***********************************************************************************

                            'Меняем базовый размер под точку выносок проводов (при конце оттяжки равного размера)
                            If vardynamicblockpropertiesBlPAM2(52).value > vardynamicblockpropertiesBlPAM2(15).value + 0.01 Then
                                ' 52 and 54 are never scaled directly; after property 15 is scaled
                                ' they are capped at twice its value. Example: code 5, angle5 =
                                ' 1.5, MASHTAB = 0.5: 15 becomes 0.75 and 52 drops from 3.0 to
                                ' 1.5.
                                vardynamicblockpropertiesBlPAM2(52).value = vardynamicblockpropertiesBlPAM2(15).value * 2
                            End If

                            If vardynamicblockpropertiesBlPAM2(54).value > vardynamicblockpropertiesBlPAM2(15).value + 0.01 Then
                                vardynamicblockpropertiesBlPAM2(54).value = vardynamicblockpropertiesBlPAM2(15).value * 2
                            End If

                        End If
                    Catch ex As Exception

                    End Try

                    Try
                        If Form1.CheckBox1.Checked = False Then

                            ' With CheckBox1 unchecked the visibility state is forced to "5. ..."
                            ' unless it is "2. Только опора"; both strings are compared and
                            ' written as exact values.
                            If vardynamicblockpropertiesBlPAM2(23).value <> "2. Только опора" Then
                                vardynamicblockpropertiesBlPAM2(23).value = "5. Основной (без выноски провода)"
                            End If

                        End If
                    Catch ex As Exception

                    End Try


                    ' Update comes before Visible = True so the block appears with its final
                    ' properties.
                    BlockPAM2.Update()

                    BlockPAM2.Visible = True

                    'Вставка Пикетажа
                    Try
                        ' An empty Label1 skips the chainage mark.
                        If Label1.Text <> "" Then
                            'Получаем базовую (для вставки) точку пикетажного блока 
                            Dim varBPVT(2) As Double
                            varBPVT = BlockPAMPIK.InsertionPoint

                            'Задаем новую точку вставки для => В визуальное копирование
                            Dim NewPIK As Object = BlockPAMPIK.Copy
                            ' The copy keeps the source mark's attributes; only its text is
                            ' rewritten below. dlinput1 is the XY distance from the source mark to
                            ' the new pole.
                            NewPIK.Insertionpoint = BPVinoraNACH

                            'Число копий пикета (для ЛЭП расстояние между столбами)

                            Dim dlinput1 As Double = Math.Sqrt(((BPVinoraNACH(0) - varBPVT(0)) * (BPVinoraNACH(0) - varBPVT(0))) +
                                                      ((BPVinoraNACH(1) - varBPVT(1)) * (BPVinoraNACH(1) - varBPVT(1))))

                            '*****************
                            '*** Изменяем атрибуты в существующих блоках пикета ***
                            Dim varAttributesPIK = BlockPAMPIK.GetAttributes
                            Dim varAttributesBlPAMVINO = NewPIK.GetAttributes
                            Dim vardynamicblockpropertiesVINO = NewPIK.GetDynamicBlockProperties

                            '*****
                            Dim morf As String = varAttributesPIK(0).TextString

                            'Удаляем *1\W1.135; части из строки коническая колба
                            Try
                                ' Removes each \W width code up to the next ";" (or "}" when
                                ' there is no ";"). Example: "\W0.8;12+35" becomes "12+35". If
                                ' neither is found, stripping stops and morf keeps what was
                                ' stripped so far.
                                Do While morf.Contains("\W")
                                    Dim izvilS As Integer = morf.IndexOf("\W")
                                    Dim izvilE As Integer
                                    If morf.IndexOf(";", izvilS) >= 0 Then
                                        izvilE = morf.IndexOf(";", izvilS)
                                    Else
                                        izvilE = morf.IndexOf("}", izvilS)
                                    End If

                                    If izvilE < 0 Then Exit Do
                                    morf = morf.Remove(izvilS, izvilE - izvilS + 1)
                                Loop
                            Catch ex As Exception

                            End Try

                            ' Сохраняем числа из строки в массив (очищаем от нечисловой части)
                            Dim matches = From M As Match In Regex.Matches(morf, "[0-9]+(\[0-9]+)?")
                            ' Each run of digits becomes one entry. Example: "12+35" gives "12"
                            ' and "35".
                            Dim numbers = (From M In matches Select M.Groups(0).Value).ToArray()

                            ' Anything other than exactly two numbers leaves the copied text
                            ' unchanged.
                            If numbers.Length = 2 Then

                                ' The prefix before the first number is kept as is.
                                Dim textik = morf.Substring(0, morf.IndexOf(numbers(0)))

                                ' Chainage is hundreds plus remainder, and the drawing distance is
                                ' divided by MASHTAB. Example: "12+35", distance 40, MASHTAB 2
                                ' gives 1235 + 20 = 1255, written as "12+55".
                                Dim chislo As Double = CDbl(numbers(0)) * 100 + CDbl(numbers(1)) + (dlinput1 / Form1.MASHTAB)


                                Dim novoz As Double = 0
                                Dim novop As Double = 0
                                Dim buvme As Integer = 0
                                novoz = Int(chislo / 100)
                                novop = chislo - novoz * 100

                                ' Format rounds to whole units, so a remainder of 99.6 would print
                                ' as "100"; it is carried instead. Example: 1299.6 gives "13+00".
                                If CDbl(Format(novop, "00")) = 100 Then
                                    novoz = novoz + 1
                                    novop = 0

                                End If


                                ' When property 4 is 1 it is set to 0 for the text write and
                                ' restored to 1 afterwards; keep the set-write-restore order.
                                If vardynamicblockpropertiesVINO(4).value = 1S Then
                                    vardynamicblockpropertiesVINO(4).value = 0S

                                    varAttributesBlPAMVINO(0).Textstring = textik & CStr(novoz) & "+" & Format(novop, "00")

                                    vardynamicblockpropertiesVINO(4).value = 1S
                                Else
                                    varAttributesBlPAMVINO(0).Textstring = textik & CStr(novoz) & "+" & Format(novop, "00")
                                End If

                            End If

                            '*****
                            NewPIK.Update()

                        End If
                    Catch ex As Exception

                    End Try
                End If

                ' NewLinii is set only outside the Нилед branch; if the copy was not made, reading
                ' its Handle throws and the rest of this branch is skipped by the outer Catch.
                If ImaBlocka = "Блок_ЛЭП_ПРО_Опора2023" Then

                    Dim HANDLENEWLinii As String = NewLinii.Handle
                    'Сохраняем Handle нового блока
                    Try
                        ' Row 500 holds the data for BlockPAM; column 22 now points to the new
                        ' block and column 41 is cleared before saving.
                        Form1.masBLOCK2023(500, 22) = HANDLENEWLinii
                        Form1.masBLOCK2023(500, 41) = ""
                        Form1.SOHRAN2023(BlockPAM, 500)

                    Catch ex As Exception

                    End Try

                    Try
                        ' Row 300 is filled from the new block, then linked between the two
                        ' neighbours: column 8 is its own handle, 21 and 22 take column 8 of rows
                        ' 500 and 501.
                        Form1.InfoBLOCK2023(NewLinii, 300)

                        'привязываем удаляемый блок к вставляемому
                        Form1.masBLOCK2023(300, 8) = HANDLENEWLinii
                        ' Rows 500 and 501 must already be loaded; column 8 of row 501 is read
                        ' here before row 501 is saved below.
                        Form1.masBLOCK2023(300, 21) = Form1.masBLOCK2023(500, 8)
                        Form1.masBLOCK2023(300, 22) = Form1.masBLOCK2023(501, 8)
                        Form1.masBLOCK2023(300, 41) = ""
                        Form1.masBLOCK2023(300, 16) = ""
                        Form1.masBLOCK2023(300, 23) = ""
                        Form1.SOHRAN2023(NewLinii, 300)

                    Catch ex As Exception

                    End Try

                    ' Row 501 holds BlockPAM2; column 21 now points to the new block, completing
                    ' the two-way link.
                    Try
                        'Сохраняем новый блок
                        Form1.masBLOCK2023(501, 21) = HANDLENEWLinii
                        Form1.SOHRAN2023(BlockPAM2, 501)

                    Catch ex As Exception

                    End Try

                    NewLinii.Update()

                    '''''''''''''''''''''''''''Пикетаж нового блока 
                    Try

                        ' Same chainage step as in the Нилед branch, measured to the midpoint.
                        If Label1.Text <> "" Then
                            'Получаем базовую (для вставки) точку пикетажного блока 
                            Dim varBPVT(2) As Double
                            varBPVT = BlockPAMPIK.InsertionPoint

                            'Задаем новую точку вставки для => В визуальное копирование
                            Dim NewPIK As Object = BlockPAMPIK.Copy
                            NewPIK.Insertionpoint = BPVinoraNACH

                            'Число копий пикета (для ЛЭП расстояние между столбами)

                            Dim dlinput1 As Double = Math.Sqrt(((BPVinoraNACH(0) - varBPVT(0)) * (BPVinoraNACH(0) - varBPVT(0))) +
                                                      ((BPVinoraNACH(1) - varBPVT(1)) * (BPVinoraNACH(1) - varBPVT(1))))

                            '*****************
                            '*** Изменяем атрибуты в существующих блоках пикета ***
                            Dim varAttributesPIK = BlockPAMPIK.GetAttributes
                            Dim varAttributesBlPAMVINO = NewPIK.GetAttributes
                            Dim vardynamicblockpropertiesVINO = NewPIK.GetDynamicBlockProperties


                            '*****
                            Dim morf As String = varAttributesPIK(0).TextString

                            'Удаляем *1\W1.135; части из строки коническая колба
                            Try
                                Do While morf.Contains("\W")
                                    Dim izvilS As Integer = morf.IndexOf("\W")
                                    Dim izvilE As Integer
                                    If morf.IndexOf(";", izvilS) >= 0 Then
                                        izvilE = morf.IndexOf(";", izvilS)
                                    Else
                                        izvilE = morf.IndexOf("}", izvilS)
                                    End If

                                    If izvilE < 0 Then Exit Do
                                    morf = morf.Remove(izvilS, izvilE - izvilS + 1)
                                Loop
                            Catch ex As Exception

                            End Try

                            ' Сохраняем числа из строки в массив (очищаем от нечисловой части)
                            Dim matches = From M As Match In Regex.Matches(morf, "[0-9]+(\[0-9]+)?")
                            Dim numbers = (From M In matches Select M.Groups(0).Value).ToArray()

                            If numbers.Length = 2 Then

                                Dim textik = morf.Substring(0, morf.IndexOf(numbers(0)))

                                Dim chislo As Double = CDbl(numbers(0)) * 100 + CDbl(numbers(1)) + (dlinput1 / Form1.MASHTAB)


                                Dim novoz As Double = 0
                                Dim novop As Double = 0
                                Dim buvme As Integer = 0
                                novoz = Int(chislo / 100)
                                novop = chislo - novoz * 100

                                If CDbl(Format(novop, "00")) = 100 Then
                                    novoz = novoz + 1
                                    novop = 0
                                End If

                                If vardynamicblockpropertiesVINO(4).value = 1S Then
                                    vardynamicblockpropertiesVINO(4).value = 0S

                                    varAttributesBlPAMVINO(0).Textstring = textik & CStr(novoz) & "+" & Format(novop, "00")

                                    vardynamicblockpropertiesVINO(4).value = 1S
                                Else
                                    varAttributesBlPAMVINO(0).Textstring = textik & CStr(novoz) & "+" & Format(novop, "00")
                                End If

                            End If

                            '*****
                            NewPIK.Update()

                        End If
                    Catch ex As Exception

                    End Try


                End If


            Catch ex As Exception
                ' A failed step shows the new pole and reports the error instead of success.
                oshibka = True
                Try
                    BlockPAM2.Visible = True
                    BlockPAM2.Update()
                Catch
                End Try
                MsgBox("Ошибка при добавлении опоры: " & ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
            End Try

            ' Selects the block created by this command.
            If ImaBlocka = "Блок_Опора_Нилед" Then
                VIBOR(BlockPAM2)
            Else
                VIBOR(NewLinii)
            End If

            'Вставка блока ВЛЭП на Карте(Экспликации)
            '*******************

            Try
                ' The table holds column pairs: the even index is the pole (row 1 Tag = handle),
                ' the next one its length.
                If DataGridView3.Visible = True Then

                    Dim HANDLE_BLOCK As String = BlockPAM1.Handle

                    ' The For bound is evaluated once, and Exit For after the insert stops the
                    ' loop before it reaches the new columns.
                    For j = 0 To DataGridView3.ColumnCount - 1 Step 2

                        If DataGridView3(j, 1).Tag = HANDLE_BLOCK Then

                            ' Row 0 of the length column beside the matched pole gets the length
                            ' to the new pole.
                            DataGridView3(j + 1, 0).Value = TextBoxLL.Text

                            '***Добавляем столбцы****
                            Try

                                Dim column1 As New DataGridViewTextBoxColumn()
                                With column1
                                    .HeaderText = Label8.Text
                                    .SortMode = DataGridViewColumnSortMode.NotSortable
                                    .Width = 100
                                    .DividerWidth = 1
                                    .DefaultCellStyle.BackColor = Color.White
                                    .DefaultCellStyle.ForeColor = Color.Black
                                    .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                                    .ReadOnly = True

                                    .DefaultCellStyle.SelectionBackColor = Color.White
                                    .DefaultCellStyle.SelectionForeColor = Color.Black

                                End With

                                ' The new pair goes right after the matched one, at j + 2 and j +
                                ' 3.
                                DataGridView3.Columns.Insert((j + 2), column1)

                                DataGridView3(j + 2, 0).Value = ComboBox1.Text
                                ' Row 1 holds the BlockPAM object with its handle in Tag, the
                                ' layout the lookup above relies on.
                                DataGridView3(j + 2, 1).Value = BlockPAM
                                DataGridView3(j + 2, 1).Tag = BlockPAM.Handle


                                '***Длина
                                Dim column2 As New DataGridViewTextBoxColumn()
                                With column2
                                    .HeaderText = "Длина, м"
                                    .SortMode = DataGridViewColumnSortMode.NotSortable
                                    .Width = 100

                                    .DividerWidth = 1
                                    .DefaultCellStyle.BackColor = Color.Yellow
                                    .DefaultCellStyle.ForeColor = Color.Black
                                    .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                                    .ReadOnly = True

                                    .DefaultCellStyle.SelectionBackColor = Color.Yellow
                                    .DefaultCellStyle.SelectionForeColor = Color.Black
                                End With

                                ' The length cell starts from TextBoxLR.
                                DataGridView3.Columns.Insert((j + 3), column2)

                                DataGridView3(j + 3, 0).Value = TextBoxLR.Text

                            Catch ex As Exception

                            End Try

                            Exit For
                        End If

                    Next

                    '*****Обновляем комбобоксы СТОЛБЦЫ*************
                    ToolStripComboBox6.Items.Clear()
                    ToolStripComboBox7.Items.Clear()
                    ' Both lists show the pole columns (even indices) after the insert; 6 starts
                    ' at the first, 7 at the last.
                    For j = 0 To DataGridView3.ColumnCount - 1 Step 2
                        ToolStripComboBox6.Items.Add(DataGridView3.Columns(j).HeaderText)
                        ToolStripComboBox7.Items.Add(DataGridView3.Columns(j).HeaderText)
                    Next

                    ToolStripComboBox6.SelectedIndex = 0
                    ToolStripComboBox7.SelectedIndex = ToolStripComboBox7.Items.Count - 1
                    '—---------------------------------------------------

                End If

            Catch ex As Exception

            End Try
            AcadApp.Update()

            Try
                ' Random.Next with equal bounds returns that bound, so the toast always gets 2000
                ' and height 100.
                If oshibka Then Exit Try
                Dim obj5 As New ToastForm(rng.Next(2000, 2000), "Команда выполнена успешно!!!")
                obj5.Height = rng.Next(100, 100)
                obj5.Show()
            Catch

            End Try

        Catch ex As Exception

        End Try

        ' Runs on every path except the early Exit Sub at the top.
        DOB = 0
    End Sub

End Class

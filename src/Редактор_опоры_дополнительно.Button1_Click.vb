' Adds an extra subscriber support next to the support being edited in a CAD drawing, for one of
' two dynamic block kinds chosen by the block name held on Редактор_опоры. After a confirmation
' and two input checks, it inserts a hidden copy of the block at a point derived from the parent
' block (Block10). It then fills attributes and dynamic properties from the settings string
' Form1.nastrBLOCK2023, the catalogue grid on Первоначальная_База and the section controls on
' Form1, makes the block visible and appends it to DataGridView1. The first kind also fills row
' 301 of Form1.masBLOCK2023 from row 300 and saves both rows; the second kind links parent and
' child through extended entity data. A failure after insertion deletes the new block, and the
' cancel, validation and completion paths all meet at L0, which clears koff.
Imports System.Math

Partial Public Class Редактор_опоры_дополнительно
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' All work sits inside one outer Try whose Catch is empty, so an exception that escapes the
    ''' inner handlers ends the click silently and execution still falls through to L0.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        koff = 1
        ' PD starts at 0 and is handed to Редактор_опоры.FunCADprov; when it comes back as 1 the
        ' handler returns before any prompt appears or the drawing changes.
        Dim PD = 0
        Редактор_опоры.FunCADprov(PD)
        If PD = 1 Then
            Exit Sub
        End If
        Try
            ' TopMostMsg is added to the question style flags. Only Yes goes on; No, Cancel and
            ' the other results tested below jump to L0 without touching the drawing.
            Dim Result As MsgBoxResult = MsgBox("ДОБАВИТЬ дополнительную абонентскую опору?", vbYesNoCancel + vbQuestion + TopMostMsg, "Сообщение")
            If (Result = vbNo) Or (Result = vbCancel) Or (Result = vbAbort) Or (Result = vbIgnore) Then
                GoTo L0
            End If

            ' Visual Basic compares a string with Nothing as if Nothing were an empty string, so
            ' this test also catches a combo box whose text is empty.
            If ComboBox1.Text = Nothing Then
                MsgBox("Выберите марку опоры!", vbCritical + vbSystemModal, "Ошибка")
                GoTo L0
            End If
            ' The box is only checked for emptiness; the labels written later are built from Nom,
            ' not from this box.
            If TextBox1.Text = "" Then
                MsgBox("Не заполнен номер опоры!",
                   vbCritical + vbSystemModal, "Ошибка")
                GoTo L0
            End If

            ' First block kind: the new position comes from dynamic properties 61 and 62 of the
            ' parent, and the result is recorded in rows 300 and 301 of Form1.masBLOCK2023. A
            ' block name matching neither kind leaves the drawing untouched.
            If Редактор_опоры.ImaBlocka = "Блок_ЛЭП_ПРО_Опора2023" Then

                Dim DynBlockReference = Block10.GetDynamicBlockProperties
                Dim varAttributes = Block10.GetAttributes
                Dim cord(2) As Double
                Dim TP(2) As Double 'Точка вставки
                Dim TK(2) As Double ' Точка перемещения
                Dim NX(2) As Double
                Dim NY(2) As Double
                ' InsertionPoint returns a three-element array that replaces cord. Its Z element
                ' is then forced to 0, so every distance and angle below is planar.
                cord = Block10.InsertionPoint
                cord(2) = 0
                ' TP is the parent insertion point shifted by the offsets in properties 61 and 62.
                ' For example, insertion (100,50) with offsets 3 and 4 gives TP (103,54). TP
                ' becomes the new block's insertion point.
                TP(0) = DynBlockReference(61).value + cord(0)
                TP(1) = DynBlockReference(62).value + cord(1)
                TP(2) = 0
                'Тут отправляем на развилку задача - добавить основную или бесшлейфовую опору
                Dim presN As Double
                Dim DL As Double
                ' DL is the length of that offset, 5 in the example, and it is the divisor that
                ' turns the offset into a direction. With both offsets 0, DL is 0 and the Double
                ' division below yields NaN coordinates instead of raising an error.
                DL = Math.Sqrt((TP(0) - cord(0)) * (TP(0) - cord(0)) + (TP(1) - cord(1)) * (TP(1) - cord(1)))
                Редактор_опоры.Activdoc.Layers.item("Блок_атрибут").Lock = False
                ' The attribute layer was unlocked just above. This inner Try swallows its own
                ' failures, so the re-lock after it runs whether the block was kept or deleted.
                Try
                    ' Вставляем блок опоры
                    BlockPAM = Редактор_опоры.Activdoc.ModelSpace.InsertBlock(TP, "Блок_ЛЭП_ПРО_Опора2023", 1, 1, 1, 0)
                    ' The block is inserted at TP with unit scale and zero rotation. It stays
                    ' hidden until its attributes, properties and table row are set, so a
                    ' half-built support is never shown, and on failure it is deleted while still
                    ' hidden.
                    BlockPAM.Visible = False
                    ' BlockPAM, varAttributesBlPAM and vardynamicblockpropertiesBlPAM are not
                    ' declared in this method. The grid row added at the end stores these same
                    ' references, so a later click replaces the fields while earlier grid rows
                    ' keep the objects they were given.
                    varAttributesBlPAM = BlockPAM.GetAttributes
                    vardynamicblockpropertiesBlPAM = BlockPAM.GetDynamicBlockProperties

                    'Ставим в точку расчитамую от вставки первоначального блока умноженной на размер стрелы
                    presN = (Form1.DLINAPROLET(11) * Form1.MASHTAB)
                    ' cord moves along the direction from the parent insertion point to TP until
                    ' it is DL + presN from where it started, that is presN past TP, where presN =
                    ' Form1.DLINAPROLET(11) × Form1.MASHTAB. Example: start (100,50), TP (103,54),
                    ' DL 5 and presN 10 give 100 + 15·3/5 = 109 and 50 + 15·4/5 = 62, which is 10
                    ' beyond TP. From here on, cord is the far end of the new span, not the parent
                    ' point.
                    cord(0) = cord(0) + (DL + presN) * (TP(0) - cord(0)) / DL
                    cord(1) = cord(1) + (DL + presN) * (TP(1) - cord(1)) / DL

                    ' Form1.KONEC receives the far end, the insertion point and the new property
                    ' array. It runs only after cord has been moved, so these steps must keep this
                    ' order.
                    Form1.KONEC(cord, TP, vardynamicblockpropertiesBlPAM)


                    ' Property 51 is copied from the parent; the same value is read back later
                    ' into column 9 of row 301.
                    vardynamicblockpropertiesBlPAM(51).value = DynBlockReference(51).value
                    Try
                        ' Nomabonent takes column 25 of row 300. An index or conversion failure is
                        ' ignored and leaves the previous value in place.
                        Form1.Nomabonent = Form1.masBLOCK2023(300, 25)
                    Catch ex As Exception

                    End Try

                    ' Mas9 holds the label settings, separated by '^'. Fields 0–2 drive the number
                    ' label (on/off, text height, move to attribute 1), fields 3–5 do the same for
                    ' the brand label, fields 6–8 feed properties 54, 55 and 60, and fields 9,
                    ' 11–13 and DISTANCE drive the wire labels. A missing field throws inside the
                    ' following Try, which abandons the rest of the label setup but not the
                    ' insertion.
                    Dim Mas9 = Form1.nastrBLOCK2023.Split("^")
                    Try
                        ' With field 0 = '1', the number Nom & '.1' goes on attribute 6 at the
                        ' height in field 1. If field 2 is also '1', attribute 6 is hidden and the
                        ' same text and height go on attribute 1 instead. With field 0 not '1',
                        ' the text is still written but hidden, so it stays in the block data.
                        If Mas9(0) = "1" Then
                            varAttributesBlPAM(6).TextString = Nom & ".1"
                            varAttributesBlPAM(6).Height = CDbl(Mas9(1))
                            If Mas9(2) = "1" Then
                                varAttributesBlPAM(6).invisible = True
                                varAttributesBlPAM(1).invisible = False
                                varAttributesBlPAM(1).TextString = Nom & ".1"
                                varAttributesBlPAM(1).Height = CDbl(Mas9(1))
                            End If
                        Else
                            varAttributesBlPAM(6).TextString = Nom & ".1"
                            varAttributesBlPAM(6).Height = CDbl(Mas9(1))
                            varAttributesBlPAM(6).invisible = True
                        End If

                        ' The brand label mirrors the number label, using attributes 5 and 0 and
                        ' fields 3 to 5 with the text of ComboBox1.
                        If Mas9(3) = "1" Then
                            varAttributesBlPAM(5).TextString = ComboBox1.Text
                            varAttributesBlPAM(5).Height = CDbl(Mas9(4))
                            If Mas9(5) = "1" Then
                                varAttributesBlPAM(5).invisible = True
                                varAttributesBlPAM(0).invisible = False
                                varAttributesBlPAM(0).TextString = ComboBox1.Text
                                varAttributesBlPAM(0).Height = CDbl(Mas9(4))
                            End If
                        Else
                            varAttributesBlPAM(5).TextString = ComboBox1.Text
                            varAttributesBlPAM(5).Height = CDbl(Mas9(4))
                            varAttributesBlPAM(5).invisible = True
                        End If

                        ' Property 56 is sized from the label widths. Each width is the horizontal
                        ' distance between a text's insertion point and its alignment point,
                        ' doubled. With both labels on, the larger width wins; for example, spans
                        ' 1.234 and 0.8 give 2.468. The value is written rounded to two decimals
                        ' ('2.47'), and only when the current property, formatted the same way,
                        ' differs.
                        If Mas9(0) = "1" And Mas9(3) = "1" Then
                            Try

                                Dim DIST6 As Double = Math.Abs(varAttributesBlPAM(5).InsertionPoint(0) - varAttributesBlPAM(5).TextAlignmentPoint(0))
                                Dim DIST7 As Double = Math.Abs(varAttributesBlPAM(6).InsertionPoint(0) - varAttributesBlPAM(6).TextAlignmentPoint(0))
                                ' Fafa is read before either assignment, so the comparison is
                                ' against the block's value as inserted.
                                Dim Fafa As Double = vardynamicblockpropertiesBlPAM(56).value
                                If DIST6 > DIST7 Then
                                    If Format(Fafa, "0.00") <> Format((DIST6 * 2), "0.00") Then
                                        vardynamicblockpropertiesBlPAM(56).Value = CDbl(Format((DIST6 * 2), "0.00"))
                                    End If
                                Else
                                    If Format(Fafa, "0.00") <> Format((DIST7 * 2), "0.00") Then
                                        vardynamicblockpropertiesBlPAM(56).Value = CDbl(Format((DIST7 * 2), "0.00"))
                                    End If
                                End If

                            Catch ex As Exception

                            End Try

                        Else
                            ' Here at most one of fields 0 and 3 is '1', because both being '1'
                            ' took the branch above. That label's doubled span is written without
                            ' rounding; with neither label on, property 56 keeps its block
                            ' default.
                            If Mas9(0) = "1" Then
                                Try
                                    ' The number label's own failure is caught here, so the brand
                                    ' test below still runs.
                                    Dim DIST6 As Double = Math.Abs(varAttributesBlPAM(6).InsertionPoint(0) - varAttributesBlPAM(6).TextAlignmentPoint(0))
                                    vardynamicblockpropertiesBlPAM(56).Value = DIST6 * 2
                                Catch ex As Exception

                                End Try

                            End If
                            If Mas9(3) = "1" Then
                                Try
                                    Dim DIST6 As Double = Math.Abs(varAttributesBlPAM(5).InsertionPoint(0) - varAttributesBlPAM(5).TextAlignmentPoint(0))
                                    vardynamicblockpropertiesBlPAM(56).Value = DIST6 * 2
                                Catch ex As Exception

                                End Try

                            End If
                        End If

                        ' Field 6 = '1' writes fields 7 and 8 into properties 54 and 55. A field 7
                        ' below zero also sets property 60 to 1, given as a Short.
                        If Mas9(6) = "1" Then
                            vardynamicblockpropertiesBlPAM(54).value = CDbl(Mas9(7))
                            vardynamicblockpropertiesBlPAM(55).value = CDbl(Mas9(8))
                            If Mas9(7) < 0 Then vardynamicblockpropertiesBlPAM(60).value = 1S
                        End If
                    Catch
                    End Try
                    Try
                        ' Provod goes to attributes 7, 2 and 3 regardless of the settings; the
                        ' settings only decide heights and visibility.
                        varAttributesBlPAM(7).TextString = Provod
                        varAttributesBlPAM(2).TextString = Provod
                        varAttributesBlPAM(3).TextString = Provod

                        ' With fields 9 and 11 on, attribute 7 takes the height in field 12, and
                        ' field 13 = '1' hides attribute 7 and shows attribute 2 at that height.
                        ' Field DISTANCE = '1' also gives attributes 3 and 4 the height in field
                        ' 12. With field 9 off, attribute 7 is only hidden.
                        If Mas9(9) = "1" Then
                            If Mas9(11) = "1" Then
                                varAttributesBlPAM(7).Height = CDbl(Mas9(12))
                                If Mas9(13) = "1" Then
                                    varAttributesBlPAM(7).invisible = True
                                    varAttributesBlPAM(2).invisible = False
                                    varAttributesBlPAM(2).Height = CDbl(Mas9(12))
                                End If
                            End If
                            If Mas9(DISTANCE) = "1" Then
                                varAttributesBlPAM(3).Height = CDbl(Mas9(12))
                                varAttributesBlPAM(4).Height = CDbl(Mas9(12))
                            End If
                        Else
                            varAttributesBlPAM(7).invisible = True
                        End If

                    Catch
                    End Try
                    ' POVOROT is the angle, from the X axis, of the direction from TP to the far
                    ' end cord. If the NanoCAD attempt fails, POVOROT stays 0. Example: TP
                    ' (103,54) and cord (109,62) give atan2(8,6) ≈ 0.927 rad.
                    Dim POVOROT As Double = 0
                    If Form1.progIDstr = "NanoCAD.Application" Then
                        Try
                            ' Under NanoCAD, the angle is read from a temporary line that is drawn
                            ' and deleted straight away.
                            Dim TOCHKA_VST = Редактор_опоры.Activdoc.ModelSpace.AddLine(TP, cord)
                            POVOROT = TOCHKA_VST.Angle
                            TOCHKA_VST.delete()
                        Catch
                        End Try
                    Else
                        ' On other hosts, the same angle comes directly from
                        ' Utility.AngleFromXAxis with the same two points in the same order.
                        POVOROT = Редактор_опоры.Activdoc.Utility.AngleFromXAxis(TP, cord)
                    End If

                    ' Form1.POVOROTPROV receives the angle together with the attribute array,
                    ' after all label texts and heights are set.
                    Form1.POVOROTPROV(POVOROT, varAttributesBlPAM)
                    Try
                        ' The layer name comes from column DISTANCE of row 300, not from the
                        ' parent block; if the assignment fails, the block stays on the layer it
                        ' was inserted on.
                        BlockPAM.Layer = Form1.masBLOCK2023(300, DISTANCE)
                    Catch
                    End Try

                    Try
                        ' The colour is copied from the parent. If the host rejects TrueColor, the
                        ' new block keeps its inserted colour.
                        BlockPAM.TrueColor = Block10.TrueColor
                    Catch
                    End Try

                    ' Stroka301 becomes True only after every cell of row 301 is assigned. It is
                    ' the only signal, after the loop, that a catalogue row was found and used.
                    Dim Stroka301 As Boolean = False
                    Try
                        ' Only the first catalogue row whose column 11 equals the parent's column
                        ' 3 and whose column 1 equals the chosen brand is used, and the Exit For
                        ' stops there. Row 301 is filled only inside that match, and it is saved
                        ' below only when that fill completed.
                        For i = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1 Step 1
                            If Первоначальная_База.DataGridView3.Item(11, i).Value = Form1.masBLOCK2023(300, 3) Then
                                If Первоначальная_База.DataGridView3.Item(1, i).Value = ComboBox1.Text Then
                                    ' RAZM starts at 0.0001. That value goes to property 41 and is
                                    ' saved ×1000 (0.1) in column 31 unless a code in column 18
                                    ' replaces it. VID1 starts as the single-post kind, while the
                                    ' section names start empty and the sizes at 1.
                                    Dim RAZM = 0.0001
                                    Dim VID1 = "1. Стойка"
                                    Dim VID1RU = ""
                                    Dim VID2RU = ""
                                    Dim RAZM1 As Double = 1
                                    Dim RAZM2 As Double = 1
                                    Try
                                        ' The section comes from Form1.ComboBox2. Index 0 gives a
                                        ' rectangle and index 1 a circle; both use TextBox12 for
                                        ' both parts and copy it into Form1.RAZM. A non-numeric
                                        ' TextBox12 throws after the names are set, leaving the
                                        ' names in place, the sizes at 1 and Form1.RAZM unchanged.
                                        If Form1.ComboBox2.SelectedIndex = 0 Then
                                            VID1RU = "Прямоугольник"
                                            VID2RU = "Прямоугольник"
                                            RAZM1 = CDbl(Form1.TextBox12.Text)
                                            RAZM2 = CDbl(Form1.TextBox12.Text)
                                            Form1.RAZM = CDbl(Form1.TextBox12.Text)
                                        End If
                                        If Form1.ComboBox2.SelectedIndex = 1 Then
                                            VID1RU = "Круг"
                                            VID2RU = "Круг"
                                            RAZM1 = CDbl(Form1.TextBox12.Text)
                                            RAZM2 = CDbl(Form1.TextBox12.Text)
                                            Form1.RAZM = CDbl(Form1.TextBox12.Text)
                                        End If
                                        If Form1.ComboBox2.SelectedIndex = 2 Then
                                            ' Index 2 hands catalogue column 19 and the four
                                            ' locals to Form1.VIDOPORI2023; Form1.RAZM is not
                                            ' updated on this path.
                                            Form1.VIDOPORI2023(Первоначальная_База.DataGridView3.Item(19, i).Value, VID1RU, VID2RU, RAZM1, RAZM2)
                                        End If
                                    Catch ex As Exception

                                    End Try

                                    Try
                                        ' The two section names go to properties 12 and 17 even
                                        ' when empty, which happens when no index matched or
                                        ' VIDOPORI2023 left them empty.
                                        vardynamicblockpropertiesBlPAM(12).value = VID1RU
                                        vardynamicblockpropertiesBlPAM(17).value = VID2RU
                                        ' A size is applied only when size × MASHTAB differs from
                                        ' 1, and the value written is half the scaled size. For
                                        ' example, with MASHTAB 1, a size of 1 is skipped and 0.4
                                        ' writes 0.2. The first part uses property 6, 8 or
                                        ' DISTANCE depending on its shape.
                                        If (RAZM1 * Form1.MASHTAB) <> 1 Then
                                            If VID1RU = "Прямоугольник" Then vardynamicblockpropertiesBlPAM(6).value = (RAZM1 * Form1.MASHTAB) / 2
                                            If VID1RU = "Круг" Then vardynamicblockpropertiesBlPAM(8).value = (RAZM1 * Form1.MASHTAB) / 2
                                            If VID1RU = "Треугольник" Then vardynamicblockpropertiesBlPAM(DISTANCE).value = (RAZM1 * Form1.MASHTAB) / 2
                                        End If
                                        ' The second part writes the same half-size to two
                                        ' properties: 13 and 20 for a rectangle, or 15 and 22 for
                                        ' a circle. Any other shape name writes nothing here.
                                        If (RAZM2 * Form1.MASHTAB) <> 1 Then
                                            If VID2RU = "Прямоугольник" Then
                                                vardynamicblockpropertiesBlPAM(13).value = (RAZM2 * Form1.MASHTAB) / 2
                                                vardynamicblockpropertiesBlPAM(20).value = (RAZM2 * Form1.MASHTAB) / 2
                                            End If
                                            If VID2RU = "Круг" Then
                                                vardynamicblockpropertiesBlPAM(15).value = (RAZM2 * Form1.MASHTAB) / 2
                                                vardynamicblockpropertiesBlPAM(22).value = (RAZM2 * Form1.MASHTAB) / 2
                                            End If
                                        End If
                                    Catch ex As Exception
                                    End Try


                                    ' DLINA1 and DLINA1dop are brace lengths: the column 8 numbers
                                    ' divided by 1000. They decide the post kind below and are
                                    ' saved ×1000 in columns 38 and 39.
                                    Dim DLINA1 As Double = 0
                                    Dim DLINA1dop As Double = 0
                                    ' 1 .Стойка
                                    ' 2. Стойка + 1 подкос
                                    ' 3. Стойка + 2 подкоса
                                    If Form1.CheckBox13.Checked = True Then

                                    Else
                                        Try
                                            ' The first '^' field of column 8 is split on '*'. One
                                            ' value sets both lengths; two values set DLINA1 from
                                            ' the second and DLINA1dop from the first. Example:
                                            ' '6500*4000' gives DLINA1 4.0 and DLINA1dop 6.5,
                                            ' while '1500' gives 1.5 for both. A non-numeric part
                                            ' lands in the empty Catch with both lengths still 0.
                                            Dim Mas5 As String() = Первоначальная_База.DataGridView3.Item(8, i).Value.Split("^")
                                            If Mas5.Length - 1 >= CInt("0") Then
                                                Dim Mas5M = Mas5(0).Split("*")
                                                If Mas5M.Length = 1 Then
                                                    DLINA1 = Mas5M(0) / 1000
                                                    DLINA1dop = Mas5M(0) / 1000
                                                Else
                                                    DLINA1 = Mas5M(1) / 1000
                                                    DLINA1dop = Mas5M(0) / 1000
                                                End If
                                            Else
                                                Dim Mas5M = Mas5(0).Split("*")
                                                If Mas5M.Length = 1 Then
                                                    DLINA1 = Mas5M(0) / 1000
                                                    DLINA1dop = Mas5M(0) / 1000
                                                Else
                                                    DLINA1 = Mas5M(1) / 1000
                                                    DLINA1dop = Mas5M(0) / 1000
                                                End If
                                            End If
                                        Catch
                                        End Try

                                        Try
                                            ' Column 5 selects the rule set: '1' or any number
                                            ' above 3 here, then '2' and '3' below. Or does not
                                            ' short-circuit, so CDbl always runs. A non-numeric
                                            ' column 5 therefore throws and skips all three sets,
                                            ' although property 41 is still written afterwards.
                                            If Первоначальная_База.DataGridView3.Item(5, i).Value = "1" _
                                        Or CDbl(Первоначальная_База.DataGridView3.Item(5, i).Value) > 3 Then
                                                Dim ePP As Double = 0
                                                Try
                                                    ' Column 18 holds 'code*value' or a bare code. In
                                                    ' this set, codes 0 and 1 mean one brace with
                                                    ' property 18 = value/1000, and code 2 only changes
                                                    ' RAZM. Code 5 means two braces: 18 = DLINA1, 24
                                                    ' near zero and 52 = 2 × DLINA1. Code 4 and bare 10
                                                    ' mean one brace at half DLINA1 with 52 = DLINA1,
                                                    ' and bare 3 means one brace of DLINA1. Example:
                                                    ' '0*2500' gives property 18 = 2.5.
                                                    If Первоначальная_База.DataGridView3.Item(18, i).Value <> "" Then
                                                        Dim Mas6 As String() = Первоначальная_База.DataGridView3.Item(18, i).Value.Split("*")
                                                        If Mas6.Length = 2 Then
                                                            If Mas6(0) = "0" Then
                                                                VID1 = "2. Стойка + 1 подкос"
                                                                vardynamicblockpropertiesBlPAM(18).value = Mas6(1) / 1000
                                                                ePP = 1
                                                            End If
                                                            If Mas6(0) = "1" Then
                                                                VID1 = "2. Стойка + 1 подкос"
                                                                vardynamicblockpropertiesBlPAM(18).value = Mas6(1) / 1000
                                                                ePP = 1
                                                            End If
                                                            If Mas6(0) = "2" Then
                                                                ' Code 2 takes RAZM straight from the value without
                                                                ' checking it, so '2*300' gives 0.3; the post kind
                                                                ' then falls to the default below.
                                                                RAZM = Mas6(1) / 1000
                                                            End If
                                                            If Mas6(0) = "5" Then
                                                                VID1 = "3. Стойка + 2 подкоса"
                                                                vardynamicblockpropertiesBlPAM(18).value = DLINA1
                                                                vardynamicblockpropertiesBlPAM(24).value = 0.0001
                                                                vardynamicblockpropertiesBlPAM(52).value = 2 * DLINA1
                                                                ePP = 1
                                                                ' Codes 4 and 5 replace RAZM only when the value is
                                                                ' neither empty nor '0', so '5*0' keeps the default
                                                                ' 0.0001.
                                                                If Mas6(1) <> "" And Mas6(1) <> "0" Then
                                                                    RAZM = Mas6(1) / 1000
                                                                End If
                                                            End If
                                                            If Mas6(0) = "4" Then
                                                                VID1 = "2. Стойка + 1 подкос"
                                                                vardynamicblockpropertiesBlPAM(18).value = DLINA1 / 2
                                                                vardynamicblockpropertiesBlPAM(52).value = DLINA1
                                                                ePP = 1
                                                                If Mas6(1) <> "" And Mas6(1) <> "0" Then
                                                                    RAZM = Mas6(1) / 1000
                                                                End If
                                                            End If
                                                        End If
                                                        If Mas6.Length = 1 Then
                                                            If Mas6(0) = "10" Then
                                                                VID1 = "2. Стойка + 1 подкос"
                                                                vardynamicblockpropertiesBlPAM(18).value = DLINA1 / 2
                                                                vardynamicblockpropertiesBlPAM(52).value = DLINA1
                                                                ePP = 1
                                                            End If
                                                            If Mas6(0) = "3" Then
                                                                VID1 = "2. Стойка + 1 подкос"
                                                                vardynamicblockpropertiesBlPAM(18).value = DLINA1
                                                                ePP = 1
                                                            End If
                                                        End If

                                                    End If
                                                Catch
                                                End Try
                                                ' ePP records whether a code chose the kind. Without
                                                ' one (empty column, code 2 or an unknown code),
                                                ' this set always ends as a single post.
                                                If ePP = 0 Then
                                                    VID1 = "1. Стойка"
                                                End If
                                            End If

                                            ' Set '2' reads codes 0, 1, 2, 4, 5 and bare 10 as
                                            ' above. It adds code 8 (two braces: 18 = DLINA1/2, 24
                                            ' = value/1000, 52 = DLINA1) and code 9 (two braces of
                                            ' DLINA1 each). A bare 3 is not handled in this set.
                                            If Первоначальная_База.DataGridView3.Item(5, i).Value = "2" Then
                                                Dim ePP As Double = 0
                                                Try
                                                    If Первоначальная_База.DataGridView3.Item(18, i).Value <> "" Then
                                                        Dim Mas6 As String() = Первоначальная_База.DataGridView3.Item(18, i).Value.Split("*")
                                                        If Mas6.Length = 2 Then
                                                            If Mas6(0) = "0" Then
                                                                VID1 = "2. Стойка + 1 подкос"
                                                                vardynamicblockpropertiesBlPAM(18).value = Mas6(1) / 1000
                                                                ePP = 1
                                                            End If
                                                            If Mas6(0) = "1" Then
                                                                VID1 = "2. Стойка + 1 подкос"
                                                                vardynamicblockpropertiesBlPAM(18).value = Mas6(1) / 1000
                                                                ePP = 1
                                                            End If
                                                            If Mas6(0) = "2" Then
                                                                RAZM = Mas6(1) / 1000
                                                            End If
                                                            If Mas6(0) = "4" Then
                                                                VID1 = "2. Стойка + 1 подкос"
                                                                vardynamicblockpropertiesBlPAM(18).value = DLINA1 / 2
                                                                vardynamicblockpropertiesBlPAM(52).value = DLINA1
                                                                ePP = 1
                                                                If Mas6(1) <> "" And Mas6(1) <> "0" Then
                                                                    RAZM = Mas6(1) / 1000
                                                                End If
                                                            End If
                                                            If Mas6(0) = "5" Then
                                                                VID1 = "3. Стойка + 2 подкоса"
                                                                vardynamicblockpropertiesBlPAM(18).value = DLINA1
                                                                vardynamicblockpropertiesBlPAM(24).value = 0.0001
                                                                vardynamicblockpropertiesBlPAM(52).value = 2 * DLINA1
                                                                ePP = 1
                                                                If Mas6(1) <> "" And Mas6(1) <> "0" Then
                                                                    RAZM = Mas6(1) / 1000
                                                                End If
                                                            End If
                                                            If Mas6(0) = "8" Then
                                                                VID1 = "3. Стойка + 2 подкоса"
                                                                vardynamicblockpropertiesBlPAM(18).value = DLINA1 / 2
                                                                vardynamicblockpropertiesBlPAM(24).value = Mas6(1) / 1000
                                                                vardynamicblockpropertiesBlPAM(52).value = DLINA1
                                                                ePP = 1
                                                            End If
                                                            If Mas6(0) = "9" Then
                                                                VID1 = "3. Стойка + 2 подкоса"
                                                                vardynamicblockpropertiesBlPAM(18).value = DLINA1
                                                                vardynamicblockpropertiesBlPAM(24).value = DLINA1
                                                                ePP = 1
                                                            End If
                                                        End If
                                                        If Mas6.Length = 1 Then
                                                            If Mas6(0) = "10" Then
                                                                VID1 = "2. Стойка + 1 подкос"
                                                                vardynamicblockpropertiesBlPAM(18).value = DLINA1 / 2
                                                                vardynamicblockpropertiesBlPAM(52).value = DLINA1
                                                                ePP = 1
                                                            End If
                                                        End If

                                                    End If
                                                Catch
                                                End Try
                                                If ePP = 0 Then
                                                    ' Without a code, the kind depends on DLINA1 against
                                                    ' Form1.RAZM, the size last stored by the section
                                                    ' step or by earlier code. Below it, the support
                                                    ' stays a single post; otherwise it gets one brace
                                                    ' of DLINA1. Example: DLINA1 4.0 and Form1.RAZM 0.3
                                                    ' give one brace with property 18 = 4.0.
                                                    If DLINA1 < Form1.RAZM Then
                                                        VID1 = "1. Стойка"
                                                    Else
                                                        VID1 = "2. Стойка + 1 подкос"
                                                        vardynamicblockpropertiesBlPAM(18).value = DLINA1
                                                    End If
                                                End If
                                            End If
                                            ' Set '3' reads only codes 5 and 8, which behave as in
                                            ' set '2'. A bare code is accepted but changes
                                            ' nothing.
                                            If Первоначальная_База.DataGridView3.Item(5, i).Value = "3" Then
                                                Dim ePP As Double = 0
                                                Try
                                                    If Первоначальная_База.DataGridView3.Item(18, i).Value <> "" Then
                                                        Dim Mas6 As String() = Первоначальная_База.DataGridView3.Item(18, i).Value.Split("*")
                                                        If Mas6.Length = 2 Then

                                                            If Mas6(0) = "5" Then
                                                                VID1 = "3. Стойка + 2 подкоса"
                                                                vardynamicblockpropertiesBlPAM(18).value = DLINA1
                                                                vardynamicblockpropertiesBlPAM(24).value = 0.0001
                                                                vardynamicblockpropertiesBlPAM(52).value = 2 * DLINA1
                                                                ePP = 1
                                                                If Mas6(1) <> "" And Mas6(1) <> "0" Then
                                                                    RAZM = Mas6(1) / 1000
                                                                End If
                                                            End If
                                                            If Mas6(0) = "8" Then
                                                                VID1 = "3. Стойка + 2 подкоса"
                                                                vardynamicblockpropertiesBlPAM(18).value = DLINA1 / 2
                                                                vardynamicblockpropertiesBlPAM(24).value = Mas6(1) / 1000
                                                                vardynamicblockpropertiesBlPAM(52).value = DLINA1
                                                                ePP = 1
                                                            End If

                                                        End If
                                                        If Mas6.Length = 1 Then
                                                        End If

                                                    End If
                                                Catch
                                                End Try
                                                If ePP = 0 Then
                                                    ' Without a code, both lengths are compared with
                                                    ' Form1.RAZM. Both below gives a single post. Only
                                                    ' DLINA1 below gives one brace using DLINA1dop,
                                                    ' which also replaces DLINA1 for saving. Only
                                                    ' DLINA1dop below gives one brace of DLINA1. Neither
                                                    ' below gives two braces, with 18 = DLINA1 and 24 =
                                                    ' DLINA1dop. Example: lengths 4.0 and 6.5 with
                                                    ' Form1.RAZM 5 give one brace of 6.5.
                                                    If DLINA1 < Form1.RAZM Then
                                                        If DLINA1dop < Form1.RAZM Then
                                                            VID1 = "1. Стойка"
                                                        Else
                                                            VID1 = "2. Стойка + 1 подкос"
                                                            vardynamicblockpropertiesBlPAM(18).value = DLINA1dop
                                                            DLINA1 = DLINA1dop
                                                        End If
                                                    Else
                                                        If DLINA1dop < Form1.RAZM Then
                                                            VID1 = "2. Стойка + 1 подкос"
                                                            vardynamicblockpropertiesBlPAM(18).value = DLINA1
                                                        Else
                                                            VID1 = "3. Стойка + 2 подкоса"
                                                            vardynamicblockpropertiesBlPAM(18).value = DLINA1
                                                            vardynamicblockpropertiesBlPAM(24).value = DLINA1dop
                                                        End If
                                                    End If
                                                End If
                                            End If
                                        Catch
                                        End Try

                                        ' RAZM is still 0.0001 unless code 2, 4 or 5 supplied a
                                        ' value.
                                        vardynamicblockpropertiesBlPAM(41).value = RAZM

                                        ' When wire-label fields 9 and DISTANCE are both on, the
                                        ' post kind switches to its leader variant (8, 9 or 10).
                                        ' The three tests run in turn, but a renamed value never
                                        ' matches a later test, so each kind is renamed at most
                                        ' once.
                                        If Mas9(9) = "1" And Mas9(DISTANCE) = "1" Then
                                            Try

                                                If VID1 = "1. Стойка" Then VID1 = "8. Стойка (выноска)"
                                                If VID1 = "2. Стойка + 1 подкос" Then VID1 = "9. Стойка + 1 подкос (выноска)"
                                                If VID1 = "3. Стойка + 2 подкоса" Then VID1 = "10. Стойка + 2 подкоса (выноска)"
                                                Try
                                                    ' Property 36 takes twice the wider of the spans of
                                                    ' attributes 3 and 4, measured the same way as for
                                                    ' the number and brand labels.
                                                    Dim DIST6 As Double = Math.Abs(varAttributesBlPAM(3).InsertionPoint(0) - varAttributesBlPAM(3).TextAlignmentPoint(0))
                                                    Dim DIST7 As Double = Math.Abs(varAttributesBlPAM(4).InsertionPoint(0) - varAttributesBlPAM(4).TextAlignmentPoint(0))

                                                    If DIST6 > DIST7 Then
                                                        vardynamicblockpropertiesBlPAM(36).value = DIST6 * 2
                                                    Else
                                                        vardynamicblockpropertiesBlPAM(36).value = DIST7 * 2
                                                    End If
                                                Catch
                                                End Try


                                                ' Properties 34 and 35 hold half the vector from TP
                                                ' to the far end, and 32 and 33 hold that point
                                                ' shifted 15 in X and ±15 in Y. Across the four
                                                ' cases X always gets +15. Y gets +15 when the steps
                                                ' have opposite signs (a positive X step with a
                                                ' negative Y step, or an X step ≤ 0 with a positive
                                                ' Y step), and −15 otherwise. Example: TP (103,54)
                                                ' and cord (109,62) give 34 = 3, 35 = 4, 32 = 18 and
                                                ' 33 = −11.
                                                vardynamicblockpropertiesBlPAM(34).value = (cord(0) - TP(0)) / 2
                                                vardynamicblockpropertiesBlPAM(35).value = (cord(1) - TP(1)) / 2
                                                If TP(0) < cord(0) Then
                                                    If TP(1) > cord(1) Then
                                                        vardynamicblockpropertiesBlPAM(32).value = ((cord(0) - TP(0)) / 2) + 15
                                                        vardynamicblockpropertiesBlPAM(33).value = ((cord(1) - TP(1)) / 2) + 15
                                                    End If
                                                    If TP(1) <= cord(1) Then
                                                        vardynamicblockpropertiesBlPAM(32).value = ((cord(0) - TP(0)) / 2) + 15
                                                        vardynamicblockpropertiesBlPAM(33).value = ((cord(1) - TP(1)) / 2) - 15
                                                    End If

                                                Else
                                                    If TP(1) < cord(1) Then

                                                        vardynamicblockpropertiesBlPAM(32).value = ((cord(0) - TP(0)) / 2) + 15
                                                        vardynamicblockpropertiesBlPAM(33).value = ((cord(1) - TP(1)) / 2) + 15
                                                    End If
                                                    If TP(1) >= cord(1) Then
                                                        vardynamicblockpropertiesBlPAM(32).value = ((cord(0) - TP(0)) / 2) + 15
                                                        vardynamicblockpropertiesBlPAM(33).value = ((cord(1) - TP(1)) / 2) - 15
                                                    End If
                                                End If
                                            Catch
                                            End Try
                                        End If

                                        ' Lengths of absent braces are cleared before saving, so
                                        ' columns 38 and 39 hold only braces that exist: a single
                                        ' post keeps neither, and one brace keeps only DLINA1.
                                        If VID1 = "1. Стойка" Or VID1 = "8. Стойка (выноска)" Then
                                            DLINA1 = 0
                                            DLINA1dop = 0
                                        End If
                                        If VID1 = "2. Стойка + 1 подкос" Or VID1 = "9. Стойка + 1 подкос (выноска)" Then
                                            DLINA1dop = 0
                                        End If
                                        ' Property 5 receives the final kind name after any
                                        ' renaming to a leader variant.
                                        vardynamicblockpropertiesBlPAM(5).value = VID1
                                    End If

                                    Try
                                        ' Property 28 points opposite POVOROT by adding π, so
                                        ' 0.927 becomes about 4.069. It sits outside the
                                        ' CheckBox13 test and is set in both cases.
                                        vardynamicblockpropertiesBlPAM(28).Value = POVOROT + Math.PI
                                    Catch
                                    End Try
                                    Try

                                        ' svoistva(11) is built from the first '^' fields of
                                        ' columns 4, 5 and 12 as 'col4*col5*шт.*col12'; for
                                        ' example 'A', '2' and 'p*q*r' give 'A*2*шт.*p*q*r'. If
                                        ' this Try fails early, svoistva(11), 29 and 30 keep
                                        ' whatever an earlier call left, and those values are
                                        ' still copied into row 301.
                                        Dim Mas7 As String() = Первоначальная_База.DataGridView3.Item(12, i).Value.Split("^")
                                        Dim Mas8 As String() = Первоначальная_База.DataGridView3.Item(4, i).Value.Split("^")
                                        Dim Mas10 As String() = Первоначальная_База.DataGridView3.Item(5, i).Value.Split("^")
                                        Form1.svoistva(11) = Mas8(0) & "*" & Mas10(0) & "*шт.*" & Mas7(0)
                                        'Проверка провода

                                        Dim kolprovpr = 0
                                        Try
                                            Dim Mas11 = Mas7(0).Split("*")
                                            ' kolprovpr is one more than a third of the number of
                                            ' '*' parts in column 12's first field. The local is
                                            ' an Integer, so the result is rounded: 6 parts give
                                            ' 3, 4 parts give 2 (from 2.33) and 5 parts give 3
                                            ' (from 2.67).
                                            kolprovpr = Mas11.Length / 3 + 1
                                        Catch
                                        End Try
                                        'Проверка точек подвеса провода

                                        Dim vezdeprov = ""
                                        ' Fields 4 and 5 of column 12 are read only when present.
                                        If Mas7.Length > 5 Then
                                            If Mas7(5) <> "" Then
                                                ' Field 5 of column 12 is kept as it is when its
                                                ' part count matches kolprovpr. Otherwise it gets a
                                                ' leading '*', which adds one empty part: with
                                                ' kolprovpr 3, 'a*b*c' stays and 'a*b' becomes
                                                ' '*a*b'.
                                                Dim Drdr = Mas7(5).Split("*")
                                                If Drdr.Length <> kolprovpr Then
                                                    vezdeprov = "*" & Mas7(5)
                                                Else
                                                    vezdeprov = Mas7(5)
                                                End If
                                            End If
                                        End If

                                        ' Form1.SPEC receives the specification string, Provod, an
                                        ' empty string and the adjusted list, before that list is
                                        ' stored in svoistva(30).
                                        Form1.SPEC(Form1.svoistva(11), Provod, "", vezdeprov)

                                        Form1.svoistva(30) = vezdeprov

                                        Try
                                            ' Field 4 of column 12 becomes svoistva(29), or an
                                            ' empty string when the field is absent. It is saved
                                            ' to column 18 of row 301, and svoistva(30) to column
                                            ' 19.
                                            If Mas7.Length > 4 Then
                                                Form1.svoistva(29) = Mas7(4)
                                            Else
                                                Form1.svoistva(29) = ""
                                            End If
                                        Catch
                                        End Try
                                    Catch
                                    End Try
                                    'Тут сохраняем
                                    Form1.masBLOCK2023(301, 0) = Form1.masBLOCK2023(300, 0)
                                    ' Row 301 describes the new support. It copies columns 0, 3,
                                    ' 4, 5, DISTANCE, 25 and 43 from row 300, takes the parent
                                    ' number plus '.1', the chosen brand and the values computed
                                    ' above, and fills the remaining columns with fixed or empty
                                    ' text.
                                    Form1.masBLOCK2023(301, 1) = Form1.masBLOCK2023(300, 1) & ".1"
                                    Form1.masBLOCK2023(301, 2) = ComboBox1.Text
                                    Form1.masBLOCK2023(301, 3) = Form1.masBLOCK2023(300, 3)
                                    Form1.masBLOCK2023(301, 4) = Form1.masBLOCK2023(300, 4)
                                    Form1.masBLOCK2023(301, 5) = Form1.masBLOCK2023(300, 5)
                                    Form1.masBLOCK2023(301, 6) = "Ответвительная линия"
                                    Form1.masBLOCK2023(301, 7) = Form1.svoistva(11)
                                    ' The new block's handle fills column 8 here. It must be set
                                    ' before row 300's column 22 copies it a few cells below.
                                    Form1.masBLOCK2023(301, 8) = BlockPAM.Handle
                                    Form1.masBLOCK2023(301, 9) = vardynamicblockpropertiesBlPAM(51).value
                                    Form1.masBLOCK2023(301, DISTANCE) = Form1.masBLOCK2023(300, DISTANCE)
                                    Form1.masBLOCK2023(301, 11) = "Нет"
                                    Form1.masBLOCK2023(301, 12) = ""
                                    Form1.masBLOCK2023(301, 13) = "0"
                                    Form1.masBLOCK2023(301, 14) = ""
                                    Form1.masBLOCK2023(301, 15) = ""
                                    Form1.masBLOCK2023(301, 16) = ""
                                    Form1.masBLOCK2023(301, 17) = ""
                                    Form1.masBLOCK2023(301, 18) = Form1.svoistva(29)
                                    Form1.masBLOCK2023(301, 19) = Form1.svoistva(30)

                                    Form1.masBLOCK2023(301, 20) = ""
                                    ' Column 21 links the child back to the parent's handle held
                                    ' in column 8 of row 300.
                                    Form1.masBLOCK2023(301, 21) = Form1.masBLOCK2023(300, 8)
                                    Form1.masBLOCK2023(301, 22) = ""
                                    ' Row 300 now points to its child through column 22, which is
                                    ' why the parent row is saved again below.
                                    Form1.masBLOCK2023(300, 22) = Form1.masBLOCK2023(301, 8)
                                    Form1.masBLOCK2023(301, 23) = ""
                                    Form1.masBLOCK2023(301, 24) = ""
                                    Form1.masBLOCK2023(301, 25) = Form1.masBLOCK2023(300, 25)
                                    ' Columns 26 to 30 store the final post kind, both section
                                    ' names and both raw section sizes (RAZM1, RAZM2), not the
                                    ' halved values written to the block.
                                    Form1.masBLOCK2023(301, 26) = VID1
                                    Form1.masBLOCK2023(301, 27) = VID1RU
                                    Form1.masBLOCK2023(301, 28) = VID2RU
                                    Form1.masBLOCK2023(301, 29) = RAZM1
                                    Form1.masBLOCK2023(301, 30) = RAZM2
                                    ' RAZM is stored ×1000, so the default 0.0001 becomes 0.1 and
                                    ' '2*300' gives 300.
                                    Form1.masBLOCK2023(301, 31) = 1000 * RAZM
                                    Form1.masBLOCK2023(301, 32) = "Основная трасса"
                                    ' Columns 33, 34, 35 and 42 keep settings fields 3, 0, 9 and
                                    ' 2, so the label choices travel with the row.
                                    Form1.masBLOCK2023(301, 33) = Mas9(3)
                                    Form1.masBLOCK2023(301, 34) = Mas9(0)
                                    Form1.masBLOCK2023(301, 35) = Mas9(9)
                                    Form1.masBLOCK2023(301, 36) = "1"
                                    Form1.masBLOCK2023(301, 37) = ""
                                    ' Lengths go back to column 8 units, so 4.0 is stored as 4000;
                                    ' absent braces were zeroed above.
                                    Form1.masBLOCK2023(301, 38) = DLINA1 * 1000
                                    Form1.masBLOCK2023(301, 39) = DLINA1dop * 1000
                                    Form1.masBLOCK2023(301, 40) = ""
                                    Form1.masBLOCK2023(301, 41) = ""
                                    Form1.masBLOCK2023(301, 42) = Mas9(2)
                                    Form1.masBLOCK2023(301, 43) = Form1.masBLOCK2023(300, 43)
                                    ' The flag is set only after every cell is assigned. A failure
                                    ' earlier in the fill jumps to the empty Catch with the flag
                                    ' still False.
                                    Stroka301 = True

                                    Exit For

                                End If
                            End If
                        Next
                    Catch
                    End Try
                    ' Without a completed row 301, this exception reaches the branch's outer
                    ' Catch, which deletes the hidden block; nothing is saved and no grid row is
                    ' added.
                    If Not Stroka301 Then
                        Throw New InvalidOperationException()
                    End If
                    'Сохраняем
                    Form1.SOHRAN2023(Block10, 300)
                    ' Form1.SOHRAN2023 is called for the parent with row 300 and then for the new
                    ' block with row 301, once both rows are final.
                    Form1.SOHRAN2023(BlockPAM, 301)

                    ' The block is updated and only then made visible, after both saves;
                    ' AcadApp.Update then refreshes the host.
                    BlockPAM.Update()
                    BlockPAM.Visible = True
                    Редактор_опоры.AcadApp.Update()
                    Try
                        ' Random.Next with equal bounds returns that bound, so the toast always
                        ' gets 2000 and its height 100. A toast failure is ignored and does not
                        ' undo the support.
                        Dim tForm = New ToastForm(rng.Next(2000, 2000), "Опора добавлена!!!")
                        tForm.Height = rng.Next(100, 100)
                        tForm.Show()
                    Catch
                    End Try

                    ' The dialog switches to its second tab and appends a row for the new support:
                    ' number with '.1', brand, then the attribute array, property array and block
                    ' reference objects in columns 2 to 4. Column 5 gets a delete tooltip.
                    TabControl1.SelectedIndex = 1

                    DataGridView1.Rows.Add()
                    DataGridView1(0, DataGridView1.RowCount - 1).Value = Nom & ".1"
                    DataGridView1(1, DataGridView1.RowCount - 1).Value = ComboBox1.Text
                    ' CheckBox2 is ticked each time a support is added.
                    CheckBox2.Checked = True

                    DataGridView1(2, DataGridView1.RowCount - 1).Value = varAttributesBlPAM
                    DataGridView1(3, DataGridView1.RowCount - 1).Value = vardynamicblockpropertiesBlPAM
                    DataGridView1(4, DataGridView1.RowCount - 1).Value = BlockPAM
                    DataGridView1(5, DataGridView1.RowCount - 1).ToolTipText = "Удалить опору!"
                Catch
                    ' Any failure after insertion, including the missing-row exception, removes
                    ' the hidden block.
                    BlockPAM.Delete()
                End Try

                Редактор_опоры.Activdoc.Layers.item("Блок_атрибут").Lock = True
            End If
            ' Second block kind: the position comes from the parent's properties 0 and 1 used as a
            ' length and an angle, and the link to the parent is kept in extended entity data, not
            ' in masBLOCK2023 rows. The attribute layer is not unlocked for this kind.
            If Редактор_опоры.ImaBlocka = "Блок_Опора_Нилед" Then
                Dim DynBlockReference = Block10.GetDynamicBlockProperties
                Dim varAttributes = Block10.GetAttributes
                Dim cord(2) As Double
                Dim TP(2) As Double 'Точка вставки
                Dim TK(2) As Double ' Точка перемещения
                Dim NX(2) As Double
                Dim NY(2) As Double
                cord = Block10.InsertionPoint
                cord(2) = 0
                ' TP is the polar end of the parent arm: the insertion point plus property 0 along
                ' the angle in property 1, in radians. Example: insertion (100,50), length 10 and
                ' angle π/2 give TP (100,60).
                TP(0) = cord(0) + (DynBlockReference(0).value * Cos(DynBlockReference(1).value))
                TP(1) = cord(1) + (DynBlockReference(0).value * Sin(DynBlockReference(1).value))
                TP(2) = 0

                Dim presN As Double
                Try
                    ' As in the first kind, the block is inserted hidden at TP with unit scale and
                    ' no rotation, and is deleted by the outer Catch if anything uncaught fails.
                    BlockPAM = Редактор_опоры.Activdoc.ModelSpace.InsertBlock(TP, "Блок_Опора_Нилед", 1, 1, 1, 0)

                    BlockPAM.Visible = False
                    varAttributesBlPAM = BlockPAM.GetAttributes
                    vardynamicblockpropertiesBlPAM = BlockPAM.GetDynamicBlockProperties
                    'Радиус колонки
                    Try
                        ' Property 64 is copied from the parent; a block without that index just
                        ' skips the copy.
                        vardynamicblockpropertiesBlPAM(64).value = DynBlockReference(64).value
                    Catch
                    End Try


                    Try
                        ' Provod goes to attribute 0, whose width is measured further down.
                        varAttributesBlPAM(0).TextString = Provod
                    Catch
                    End Try

                    'Ставим в точку расчитамую от вставки первоначального блока умноженной на размер стрелы
                    presN = (Form1.DLINAPROLET(11) * Form1.MASHTAB)
                    ' The new block gets length presN and the parent's angle, so its arm continues
                    ' in the same direction as the parent's.
                    vardynamicblockpropertiesBlPAM(0).value = presN

                    vardynamicblockpropertiesBlPAM(1).value = DynBlockReference(1).value

                    Try
                        ' With the numbering setting at 1 on AutoCAD or BricsCAD, attribute 5
                        ' keeps its text from '=' onward, prefixed with 'L' and the part of Nom
                        ' after '-'. Example: Nom '12-7' and text 'N=…' give 'L7=…'. A Nom with no
                        ' '-', or with more than one, is left alone; text with no '=' makes Remove
                        ' throw, and the text stays as it was.
                        If My.Settings.Нумерация = 1 Then
                            If Form1.progIDstr = "AutoCAD.Application" Or Form1.progIDstr = "BricscadApp.AcadApplication" Then
                                Dim pozi = varAttributesBlPAM(5).TextString.ToString().IndexOf("=")
                                Dim ZZz = Nom.Split("-")
                                If ZZz.Length = 2 Then
                                    varAttributesBlPAM(5).TextString = "L" & ZZz(1) & varAttributesBlPAM(5).TextString.ToString().Remove(0, pozi)
                                End If
                            End If
                        End If
                    Catch
                    End Try
                    Try
                        ' Property 11 is zeroed, and attributes 0, 1 and 5 take the parent's text
                        ' heights before any widths are measured.
                        vardynamicblockpropertiesBlPAM(11).value = 0.0
                        varAttributesBlPAM(1).Height = varAttributes(1).Height
                        varAttributesBlPAM(0).Height = varAttributes(0).Height
                        varAttributesBlPAM(5).Height = varAttributes(5).Height
                    Catch
                    End Try

                    Try

                        ' Property 9 is twice the wider span of attribute 0 and, on AutoCAD only,
                        ' attribute 5; on other hosts the span of attribute 5 counts as 0.
                        ' Property 7 is half of property 9, which is the wider span itself.
                        ' Example: a span of 1.5 gives 9 = 3 and 7 = 1.5.
                        Dim DIST7 As Double = Math.Abs(varAttributesBlPAM(0).InsertionPoint(0) - varAttributesBlPAM(0).TextAlignmentPoint(0))
                        Dim DIST6 As Double = 0
                        If Form1.progIDstr = "AutoCAD.Application" Then
                            DIST6 = Math.Abs(varAttributesBlPAM(5).InsertionPoint(0) - varAttributesBlPAM(5).TextAlignmentPoint(0))
                        End If
                        If DIST7 > DIST6 Then
                            vardynamicblockpropertiesBlPAM(9).value = DIST7 * 2
                            vardynamicblockpropertiesBlPAM(7).value = vardynamicblockpropertiesBlPAM(9).value / 2
                        Else
                            vardynamicblockpropertiesBlPAM(9).value = DIST6 * 2
                            vardynamicblockpropertiesBlPAM(7).value = vardynamicblockpropertiesBlPAM(9).value / 2
                        End If
                    Catch
                    End Try

                    Try

                        ' cord becomes the new insertion point, and TP becomes the end of the new
                        ' arm, computed from the new block's own properties 0 and 1 just set.
                        ' Example: insertion (100,60), presN 10 and angle π/2 give TP (100,70).
                        cord(0) = TP(0)
                        cord(1) = TP(1)
                        cord(2) = 0
                        TP(0) = cord(0) + (vardynamicblockpropertiesBlPAM(0).value * Cos(vardynamicblockpropertiesBlPAM(1).value))
                        TP(1) = cord(1) + (vardynamicblockpropertiesBlPAM(0).value * Sin(vardynamicblockpropertiesBlPAM(1).value))
                        TP(2) = 0
                        ' Form1.VINOSKA receives the arm end, the insertion point and the property
                        ' array.
                        Form1.VINOSKA(TP, cord, vardynamicblockpropertiesBlPAM)
                    Catch
                    End Try

                    Try
                        Dim lll = BlockPAM
                        Dim lll2 = "_UPDATEFIELD "
                        ' The command text is '_UPDATEFIELD (handent "<handle>")' followed by two
                        ' carriage returns, one added here and one when sending. The AutoLISP
                        ' handent call turns the new block's handle into the entity that the
                        ' command acts on. A failure is ignored.
                        Dim lll3 As String = "(handent " + Chr(34) + lll.Handle + Chr(34) + ")"
                        lll2 = lll2 & lll3 & vbCr
                        Редактор_опоры.Activdoc.SendCommand(lll2 & vbCr)
                    Catch ex As Exception
                    End Try
                    ' Attribute 6 gets the fixed branch-line text, and attribute 4 the parent's
                    ' text. These steps and the layer copy are not wrapped locally, so a failure
                    ' here deletes the block.
                    varAttributesBlPAM(6).TextString = "Ответвительная линия"

                    varAttributesBlPAM(4).TextString = varAttributes(4).TextString
                    ' Unlike the first kind, the layer is taken from the parent block itself.
                    BlockPAM.Layer = Block10.Layer
                    Try
                        BlockPAM.TrueColor = Block10.TrueColor
                    Catch
                    End Try

                    Try
                        If Form1.ComboBox2.SelectedIndex = 0 Then
                            ' The section comes from Form1.ComboBox2. A rectangle puts half of
                            ' TextBox12 on properties 31, 33 and 35 and 0.0001 × MASHTAB on 44,
                            ' 46, 48 and 58. A circle does the opposite for the triples, and 58 is
                            ' still set to the small value. Both store TextBox12 in Form1.RAZM.
                            ' Example: '0.4' as a rectangle gives 0.2 on 31, 33 and 35.
                            vardynamicblockpropertiesBlPAM(31).value = CDbl(Form1.TextBox12.Text) / 2
                            vardynamicblockpropertiesBlPAM(33).value = CDbl(Form1.TextBox12.Text) / 2
                            vardynamicblockpropertiesBlPAM(35).value = CDbl(Form1.TextBox12.Text) / 2
                            vardynamicblockpropertiesBlPAM(44).value = 0.0001 * Form1.MASHTAB
                            vardynamicblockpropertiesBlPAM(46).value = 0.0001 * Form1.MASHTAB
                            vardynamicblockpropertiesBlPAM(48).value = 0.0001 * Form1.MASHTAB
                            vardynamicblockpropertiesBlPAM(58).value = 0.0001 * Form1.MASHTAB
                            Form1.RAZM = CDbl(Form1.TextBox12.Text)
                        End If
                        If Form1.ComboBox2.SelectedIndex = 1 Then '1 - круг
                            vardynamicblockpropertiesBlPAM(44).value = CDbl(Form1.TextBox12.Text) / 2
                            vardynamicblockpropertiesBlPAM(46).value = CDbl(Form1.TextBox12.Text) / 2
                            vardynamicblockpropertiesBlPAM(48).value = CDbl(Form1.TextBox12.Text) / 2
                            vardynamicblockpropertiesBlPAM(31).value = 0.0001 * Form1.MASHTAB
                            vardynamicblockpropertiesBlPAM(33).value = 0.0001 * Form1.MASHTAB
                            vardynamicblockpropertiesBlPAM(35).value = 0.0001 * Form1.MASHTAB
                            vardynamicblockpropertiesBlPAM(58).value = 0.0001 * Form1.MASHTAB
                            Form1.RAZM = CDbl(Form1.TextBox12.Text)
                        End If
                    Catch ex As Exception
                        ' When TextBox12 is not a number, the fallback leaves 44, 46 and 48
                        ' untouched. For a circle it shrinks 31, 33 and 35; otherwise it sets them
                        ' to 0.5. Form1.RAZM is not changed on this path.
                        Try
                            If Form1.ComboBox2.SelectedIndex = 1 Then '1 - круг
                                vardynamicblockpropertiesBlPAM(31).value = 0.0001 * Form1.MASHTAB
                                vardynamicblockpropertiesBlPAM(33).value = 0.0001 * Form1.MASHTAB
                                vardynamicblockpropertiesBlPAM(35).value = 0.0001 * Form1.MASHTAB
                                vardynamicblockpropertiesBlPAM(58).value = 0.0001 * Form1.MASHTAB

                            Else
                                vardynamicblockpropertiesBlPAM(31).value = 0.5
                                vardynamicblockpropertiesBlPAM(33).value = 0.5
                                vardynamicblockpropertiesBlPAM(35).value = 0.5
                                vardynamicblockpropertiesBlPAM(58).value = 0.0001 * Form1.MASHTAB

                            End If
                        Catch
                        End Try
                    End Try

                    ' Property 50 starts near zero and is replaced below from DLINA3P when a
                    ' catalogue row is found.
                    vardynamicblockpropertiesBlPAM(50).value = 0.0001 * Form1.MASHTAB
                    Try
                        ' The catalogue key here is attribute 2 of the block held by
                        ' Редактор_опоры, not row 300. Only the first row matching both that key
                        ' and the brand is used. If none matches, nothing throws: the support is
                        ' still shown and listed with the defaults set so far.
                        Dim pravka As String = Редактор_опоры.varAttributesBlPAM(2).TextString
                        For i = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1 Step 1
                            If Первоначальная_База.DataGridView3.Item(11, i).Value = pravka Then
                                If Первоначальная_База.DataGridView3.Item(1, i).Value = ComboBox1.Text Then
                                    Dim DLINA1L = "1"
                                    Dim DLINA1P = "1"
                                    Dim DLINA1L2 = 0
                                    Dim DLINA1P2 = 0
                                    Try
                                        ' Column 19 gives the left and right part sizes (DLINA1L,
                                        ' DLINA1P) and kinds (DLINA1L2, DLINA1P2); the sizes are
                                        ' held as strings and converted with CDbl later. Empty or
                                        ' '0' keeps size '1' and kind 0, while any other bare
                                        ' value keeps size '1' with kind 1.
                                        If Первоначальная_База.DataGridView3.Item(19, i).Value = "" Then
                                            DLINA1L = "1"
                                            DLINA1P = "1"
                                            DLINA1L2 = 0
                                            DLINA1P2 = 0
                                        Else
                                            If Первоначальная_База.DataGridView3.Item(19, i).Value.Contains("*") = False Then
                                                If Первоначальная_База.DataGridView3.Item(19, i).Value = "0" Then
                                                    DLINA1L = "1"
                                                    DLINA1P = "1"
                                                    DLINA1L2 = 0
                                                    DLINA1P2 = 0
                                                Else
                                                    DLINA1L = "1"
                                                    DLINA1P = "1"
                                                    DLINA1L2 = 1
                                                    DLINA1P2 = 1
                                                End If
                                            Else
                                                Dim Mas6 As String() = Первоначальная_База.DataGridView3.Item(19, i).Value.Split("*")
                                                ' 'k*v' sets both sizes to v/1000, with kind 0 when
                                                ' k is '0' and kind 1 otherwise.
                                                If Mas6.Length = 2 Then
                                                    If Mas6(0) = "0" Then
                                                        DLINA1L = Mas6(1) / 1000
                                                        DLINA1P = Mas6(1) / 1000
                                                        DLINA1L2 = 0
                                                        DLINA1P2 = 0
                                                    Else
                                                        DLINA1L = Mas6(1) / 1000
                                                        DLINA1P = Mas6(1) / 1000
                                                        DLINA1L2 = 1
                                                        DLINA1P2 = 1
                                                    End If
                                                End If
                                                ' 'kL*vL*kP*vP' sets each side separately: the left
                                                ' kind can be 0 to 2, the right 0 or 1. Example:
                                                ' '2*300*1*250' gives left 0.3 with kind 2 and right
                                                ' 0.25 with kind 1. Other part counts keep the
                                                ' defaults.
                                                If Mas6.Length = 4 Then
                                                    If Mas6(0) = "0" Then
                                                        DLINA1L = Mas6(1) / 1000
                                                        DLINA1L2 = 0
                                                    End If
                                                    If Mas6(0) = "1" Then
                                                        DLINA1L = Mas6(1) / 1000
                                                        DLINA1L2 = 1
                                                    End If
                                                    If Mas6(0) = "2" Then
                                                        DLINA1L = Mas6(1) / 1000
                                                        DLINA1L2 = 2
                                                    End If
                                                    If Mas6(2) = "0" Then
                                                        DLINA1P = Mas6(3) / 1000
                                                        DLINA1P2 = 0
                                                    End If
                                                    If Mas6(2) = "1" Then
                                                        DLINA1P = Mas6(3) / 1000
                                                        DLINA1P2 = 1
                                                    End If
                                                End If
                                            End If
                                        End If
                                    Catch
                                    End Try
                                    ' The brace data are gathered as strings in catalogue units:
                                    ' DLINA3L and DLINA4L for the first and second brace, DLINA3P
                                    ' for the value from column 18, rlsopl for code 9, and
                                    ' vidkolsoppl for the code that decides how they are drawn.
                                    ' Mas10 is column 8 split on '^'.
                                    Dim vidkolsoppl = ""
                                    Dim rlsopl = 0.0
                                    Dim DLINA3L = "1"
                                    Dim DLINA3P = "1"
                                    Dim DLINA4L = "1"
                                    Try
                                        Dim Mas10 As String() = Первоначальная_База.DataGridView3.Item(8, i).Value.Split("^")
                                        ' Set '1' or above 3: an empty column 18 sets all three
                                        ' lengths to '0'. Codes 0 and 1 give a first brace of the
                                        ' coded value; 2 gives only DLINA3P; 4 gives a first brace
                                        ' from column 8 plus DLINA3P; 5 gives both braces from
                                        ' column 8 plus DLINA3P; a bare 3 gives a first brace from
                                        ' column 8. Any other code leaves vidkolsoppl empty and
                                        ' the lengths at '1'.
                                        If Первоначальная_База.DataGridView3.Item(5, i).Value = "1" _
                               Or CDbl(Первоначальная_База.DataGridView3.Item(5, i).Value) > 3 Then
                                            If Первоначальная_База.DataGridView3.Item(18, i).Value = "" Then
                                                DLINA3L = "0"
                                                DLINA4L = "0"
                                                DLINA3P = "0"
                                            Else
                                                Dim Mas6 As String() = Первоначальная_База.DataGridView3.Item(18, i).Value.Split("*")
                                                If Mas6.Length = 2 Then
                                                    If Mas6(0) = "0" Then
                                                        vidkolsoppl = "0"
                                                        DLINA3L = Mas6(1)
                                                        DLINA4L = "0"
                                                        DLINA3P = "0"
                                                    End If
                                                    If Mas6(0) = "1" Then
                                                        vidkolsoppl = "1"
                                                        DLINA3L = Mas6(1)
                                                        DLINA4L = "0"
                                                        DLINA3P = "0"
                                                    End If
                                                    If Mas6(0) = "2" Then
                                                        'Расстояние до точки (Т.1) (расстояние от траверсы до точки) (м)
                                                        vidkolsoppl = "2"
                                                        DLINA3L = "0"
                                                        DLINA4L = "0"
                                                        DLINA3P = Mas6(1)
                                                    End If
                                                    If Mas6(0) = "4" Then
                                                        vidkolsoppl = "4"
                                                        DLINA3L = Mas10(0)
                                                        DLINA4L = "0"
                                                        DLINA3P = Mas6(1)
                                                    End If
                                                    If Mas6(0) = "5" Then
                                                        vidkolsoppl = "5"
                                                        DLINA3L = Mas10(0)
                                                        DLINA4L = Mas10(0)
                                                        DLINA3P = Mas6(1)
                                                    End If
                                                Else
                                                    If Mas6(0) = "3" Then
                                                        vidkolsoppl = "3"
                                                        DLINA3L = Mas10(0)
                                                        DLINA4L = "0"
                                                        DLINA3P = "0"
                                                    End If
                                                End If
                                            End If
                                        End If
                                        ' Set '2': an empty column 18 gives a first brace from
                                        ' column 8 with no code. Codes 4, 3 and 10 give a first
                                        ' brace from column 8, with code 4 also taking DLINA3P
                                        ' from the value. Code 8 takes the second brace from the
                                        ' coded value, and code 9 uses column 8 for both braces
                                        ' and keeps the coded value in rlsopl for an angle.
                                        If Первоначальная_База.DataGridView3.Item(5, i).Value = "2" Then
                                            If Первоначальная_База.DataGridView3.Item(18, i).Value = "" Then
                                                DLINA3L = Mas10(0)
                                                DLINA4L = "0"
                                                DLINA3P = "0"
                                            Else
                                                Dim Mas6 As String() = Первоначальная_База.DataGridView3.Item(18, i).Value.Split("*")
                                                If Mas6.Length = 2 Then
                                                    If Mas6(0) = "4" Then
                                                        vidkolsoppl = "4"
                                                        DLINA3L = Mas10(0)
                                                        DLINA4L = "0"
                                                        DLINA3P = Mas6(1)
                                                    End If
                                                    If Mas6(0) = "8" Then
                                                        vidkolsoppl = "8"
                                                        Dim intintyu = 0
                                                        'расстояние между скобами первого подкоса
                                                        DLINA3L = Mas10(intintyu)
                                                        DLINA4L = Mas6(1)
                                                        DLINA3P = "0"
                                                    End If
                                                    If Mas6(0) = "9" Then
                                                        vidkolsoppl = "9"
                                                        rlsopl = Mas6(1)
                                                        Dim intintyu = 0
                                                        'Расстояние между двумя скобами первого подкоса (м)
                                                        DLINA3L = Mas10(intintyu)
                                                        DLINA4L = Mas10(intintyu)
                                                        DLINA3P = "0"
                                                    End If
                                                Else
                                                    If Mas6(0) = "3" Then
                                                        vidkolsoppl = "3"
                                                        DLINA3L = Mas10(0)
                                                        DLINA4L = "0"
                                                        DLINA3P = "0"
                                                    End If
                                                    If Mas6(0) = "10" Then
                                                        vidkolsoppl = "10"
                                                        DLINA3L = Mas10(0)
                                                        DLINA4L = "0"
                                                        DLINA3P = "0"
                                                    End If
                                                End If

                                            End If
                                        End If
                                        ' Set '3': an empty column 18 uses column 8's first field,
                                        ' which may be 'second*first'. For example, '4000*3000'
                                        ' gives DLINA3L 3000 and DLINA4L 4000; without a '*', both
                                        ' braces take the same value.
                                        If Первоначальная_База.DataGridView3.Item(5, i).Value = "3" Then
                                            If Первоначальная_База.DataGridView3.Item(18, i).Value = "" Then
                                                Dim intintyu = 0
                                                If Mas10(intintyu).Contains("*") = False Then
                                                    DLINA3L = Mas10(intintyu)
                                                    'Расстояние между двумя скобами первого подкоса (м)
                                                    DLINA4L = Mas10(intintyu)
                                                    DLINA3P = "0"
                                                Else
                                                    Dim mass11 = Mas10(intintyu).Split("*")
                                                    DLINA3L = mass11(1)
                                                    DLINA4L = mass11(0)
                                                    DLINA3P = "0"
                                                End If
                                            Else
                                                Dim Mas6 As String() = Первоначальная_База.DataGridView3.Item(18, i).Value.Split("*")
                                                ' Code 5 here takes a first brace from column 8 with
                                                ' DLINA3P from the value; 8 and 9 behave as in set
                                                ' '2'. Code 7 (with a value) and bare code 6 read
                                                ' column 8 the same way as an empty column 18.
                                                If Mas6.Length = 2 Then
                                                    If Mas6(0) = "5" Then
                                                        vidkolsoppl = "5"
                                                        Dim intintyu = 0
                                                        DLINA3L = Mas10(intintyu)
                                                        DLINA4L = "0"
                                                        'расстояние между траверсами (м)
                                                        DLINA3P = Mas6(1)
                                                    End If
                                                    If Mas6(0) = "8" Then
                                                        vidkolsoppl = "8"
                                                        Dim intintyu = 0
                                                        'Расстояние между двумя скобами первого подкоса (м)
                                                        DLINA3L = Mas10(intintyu)

                                                        'Расстояние между двумя скобами второго подкоса (м)
                                                        DLINA4L = Mas6(1)
                                                        DLINA3P = "0"
                                                    End If
                                                    If Mas6(0) = "9" Then
                                                        vidkolsoppl = "9"
                                                        rlsopl = Mas6(1)
                                                        Dim intintyu = 0
                                                        'Расстояние между двумя скобами первого подкоса (м)
                                                        DLINA3L = Mas10(intintyu)
                                                        DLINA4L = Mas10(intintyu)
                                                        DLINA3P = "0"
                                                    End If
                                                    If Mas6(0) = "7" Then
                                                        Dim intintyu = 0
                                                        vidkolsoppl = "7"
                                                        If Mas10(intintyu).Contains("*") = False Then
                                                            DLINA3L = Mas10(intintyu)
                                                            'Расстояние между двумя скобами первого подкоса (м)
                                                            DLINA4L = Mas10(intintyu)
                                                            DLINA3P = "0"
                                                        Else
                                                            Dim mass11 = Mas10(intintyu).Split("*")
                                                            DLINA3L = mass11(1)
                                                            DLINA4L = mass11(0)
                                                            DLINA3P = "0"
                                                        End If
                                                    End If
                                                Else
                                                    If Mas6(0) = "6" Then
                                                        Dim intintyu = 0
                                                        vidkolsoppl = "6"
                                                        If Mas10(intintyu).Contains("*") = False Then
                                                            DLINA3L = Mas10(intintyu)
                                                            'Расстояние между двумя скобами первого подкоса
                                                            DLINA4L = Mas10(intintyu)
                                                            DLINA3P = "0"
                                                        Else
                                                            Dim mass11 = Mas10(intintyu).Split("*")
                                                            DLINA3L = mass11(1)
                                                            DLINA4L = mass11(0)
                                                            DLINA3P = "0"
                                                        End If
                                                    End If
                                                End If
                                            End If
                                        End If
                                    Catch
                                    End Try
                                    Try

                                        ' The specification is built exactly as for the first kind
                                        ' and stored in svoistva 11, 29 and 30, which the
                                        ' attributes below read.
                                        Dim Mas7 As String() = Первоначальная_База.DataGridView3.Item(12, i).Value.Split("^")
                                        Dim Mas8 As String() = Первоначальная_База.DataGridView3.Item(4, i).Value.Split("^")
                                        Dim Mas10 As String() = Первоначальная_База.DataGridView3.Item(5, i).Value.Split("^")
                                        Form1.svoistva(11) = Mas8(0) & "*" & Mas10(0) & "*шт.*" & Mas7(0)
                                        'Проверка провода

                                        Dim kolprovpr = 0
                                        Try
                                            Dim Mas11 = Mas7(0).Split("*")
                                            kolprovpr = Mas11.Length / 3 + 1
                                        Catch
                                        End Try
                                        'Проверка точек подвеса провода

                                        Dim vezdeprov = ""
                                        If Mas7.Length > 5 Then
                                            If Mas7(5) <> "" Then
                                                Dim Drdr = Mas7(5).Split("*")
                                                If Drdr.Length <> kolprovpr Then
                                                    vezdeprov = "*" & Mas7(5)
                                                Else
                                                    vezdeprov = Mas7(5)
                                                End If
                                            End If
                                        End If

                                        Form1.SPEC(Form1.svoistva(11), Provod, "", vezdeprov)

                                        Form1.svoistva(30) = vezdeprov

                                        Try
                                            If Mas7.Length > 4 Then
                                                Form1.svoistva(29) = Mas7(4)
                                            Else
                                                Form1.svoistva(29) = ""
                                            End If
                                        Catch
                                        End Try
                                    Catch
                                    End Try

                                    varAttributesBlPAM(2).TextString = pravka
                                    ' Attribute 1 uses multiline text codes: '\L' underlines the
                                    ' braced number and '\P' starts a new line. For example, Nom
                                    ' '12' and brand 'X' give '{\L12.1}\PX', the underlined number
                                    ' above the brand.
                                    varAttributesBlPAM(1).TextString = "{\L" & Nom & ".1}" & "\P" & ComboBox1.Text
                                    varAttributesBlPAM(7).TextString = Form1.svoistva(11)
                                    varAttributesBlPAM(16).TextString = Form1.svoistva(29)
                                    varAttributesBlPAM(17).TextString = Form1.svoistva(30)
                                    Try

                                        ' Properties 52 and 54 first take property 15 as it
                                        ' stands, before 15 is recalculated. Only codes 4, 5, 8
                                        ' and 10 overwrite 52, and only 4 and 10 overwrite 54, so
                                        ' other codes keep this earlier value for the checks
                                        ' further down.
                                        vardynamicblockpropertiesBlPAM(52).value = vardynamicblockpropertiesBlPAM(15).value
                                        vardynamicblockpropertiesBlPAM(54).value = vardynamicblockpropertiesBlPAM(15).value
                                        vardynamicblockpropertiesBlPAM(56).value = Math.PI / 2 'Так как не совпадает с осью стойки

                                        If vidkolsoppl = "" Then
                                            ' For these codes, a brace shorter than DLINA1L × 500
                                            ' + DLINA1P × 500 collapses to 0.0001; otherwise it
                                            ' becomes length × MASHTAB / 1000. Example: part sizes
                                            ' 0.3 and 0.3 give a threshold of 300, and DLINA3L
                                            ' '4000' with MASHTAB 1 gives property 15 = 4. With no
                                            ' code, DLINA4L is tested the same way into property
                                            ' 13.
                                            If CDbl(DLINA3L) < (CDbl(DLINA1L) * 500) + (CDbl(DLINA1P) * 500) Then
                                                vardynamicblockpropertiesBlPAM(15).value = 0.0001
                                            Else
                                                vardynamicblockpropertiesBlPAM(15).value = (CDbl(DLINA3L) * Form1.MASHTAB) / 1000
                                            End If
                                            If CDbl(DLINA4L) < (CDbl(DLINA1L) * 500) + (CDbl(DLINA1P) * 500) Then
                                                vardynamicblockpropertiesBlPAM(13).value = 0.0001
                                            Else
                                                vardynamicblockpropertiesBlPAM(13).value = (CDbl(DLINA4L) * Form1.MASHTAB) / 1000
                                            End If
                                        End If
                                        ' Codes 0, 1 and 3 size only the first brace; the second
                                        ' brace, property 13, always collapses.
                                        If vidkolsoppl = "0" Then
                                            If CDbl(DLINA3L) < (CDbl(DLINA1L) * 500) + (CDbl(DLINA1P) * 500) Then
                                                vardynamicblockpropertiesBlPAM(15).value = 0.0001
                                            Else
                                                vardynamicblockpropertiesBlPAM(15).value = (CDbl(DLINA3L) * Form1.MASHTAB) / 1000
                                            End If
                                            vardynamicblockpropertiesBlPAM(13).value = 0.0001
                                        End If
                                        If vidkolsoppl = "1" Then
                                            If CDbl(DLINA3L) < (CDbl(DLINA1L) * 500) + (CDbl(DLINA1P) * 500) Then
                                                vardynamicblockpropertiesBlPAM(15).value = 0.0001
                                            Else
                                                vardynamicblockpropertiesBlPAM(15).value = (CDbl(DLINA3L) * Form1.MASHTAB) / 1000
                                            End If
                                            vardynamicblockpropertiesBlPAM(13).value = 0.0001
                                        End If
                                        ' Code 2 draws no braces at all.
                                        If vidkolsoppl = "2" Then
                                            vardynamicblockpropertiesBlPAM(15).value = 0.0001
                                            vardynamicblockpropertiesBlPAM(13).value = 0.0001
                                        End If
                                        If vidkolsoppl = "3" Then
                                            If CDbl(DLINA3L) < (CDbl(DLINA1L) * 500) + (CDbl(DLINA1P) * 500) Then
                                                vardynamicblockpropertiesBlPAM(15).value = 0.0001
                                            Else
                                                vardynamicblockpropertiesBlPAM(15).value = (CDbl(DLINA3L) * Form1.MASHTAB) / 1000
                                            End If
                                            vardynamicblockpropertiesBlPAM(13).value = 0.0001
                                        End If
                                        ' Code 4, like code 10 below, draws the first brace at
                                        ' half length, with 52 and 54 at full length. Code 5 draws
                                        ' a full first brace, with 52 at double length.
                                        If vidkolsoppl = "4" Then
                                            vardynamicblockpropertiesBlPAM(13).value = 0.0001
                                            vardynamicblockpropertiesBlPAM(15).value = (CDbl(DLINA3L) * Form1.MASHTAB) / 2000
                                            vardynamicblockpropertiesBlPAM(52).value = (CDbl(DLINA3L) * Form1.MASHTAB) / 1000
                                            vardynamicblockpropertiesBlPAM(54).value = (CDbl(DLINA3L) * Form1.MASHTAB) / 1000
                                        End If
                                        If vidkolsoppl = "5" Then
                                            vardynamicblockpropertiesBlPAM(13).value = 0.0001
                                            vardynamicblockpropertiesBlPAM(15).value = (CDbl(DLINA3L) * Form1.MASHTAB) / 1000
                                            vardynamicblockpropertiesBlPAM(52).value = (2 * CDbl(DLINA3L) * Form1.MASHTAB) / 1000
                                        End If
                                        ' Codes 6 and 7 test both braces against the threshold,
                                        ' the same way as the no-code case.
                                        If vidkolsoppl = "6" Then
                                            If CDbl(DLINA3L) < (CDbl(DLINA1L) * 500) + (CDbl(DLINA1P) * 500) Then
                                                vardynamicblockpropertiesBlPAM(15).value = 0.0001
                                            Else
                                                vardynamicblockpropertiesBlPAM(15).value = (CDbl(DLINA3L) * Form1.MASHTAB) / 1000
                                            End If
                                            If CDbl(DLINA4L) < (CDbl(DLINA1L) * 500) + (CDbl(DLINA1P) * 500) Then
                                                vardynamicblockpropertiesBlPAM(13).value = 0.0001
                                            Else
                                                vardynamicblockpropertiesBlPAM(13).value = (CDbl(DLINA4L) * Form1.MASHTAB) / 1000
                                            End If
                                        End If
                                        If vidkolsoppl = "7" Then
                                            If CDbl(DLINA3L) < (CDbl(DLINA1L) * 500) + (CDbl(DLINA1P) * 500) Then
                                                vardynamicblockpropertiesBlPAM(15).value = 0.0001
                                            Else
                                                vardynamicblockpropertiesBlPAM(15).value = (CDbl(DLINA3L) * Form1.MASHTAB) / 1000
                                            End If
                                            If CDbl(DLINA4L) < (CDbl(DLINA1L) * 500) + (CDbl(DLINA1P) * 500) Then
                                                vardynamicblockpropertiesBlPAM(13).value = 0.0001
                                            Else
                                                vardynamicblockpropertiesBlPAM(13).value = (CDbl(DLINA4L) * Form1.MASHTAB) / 1000
                                            End If
                                        End If
                                        ' Code 8 takes the second brace from DLINA4L, draws the
                                        ' first at half length and puts the full length on 52.
                                        If vidkolsoppl = "8" Then
                                            vardynamicblockpropertiesBlPAM(13).value = (CDbl(DLINA4L) * Form1.MASHTAB) / 1000
                                            vardynamicblockpropertiesBlPAM(15).value = (CDbl(DLINA3L) * Form1.MASHTAB) / 2000
                                            vardynamicblockpropertiesBlPAM(52).value = (CDbl(DLINA3L) * Form1.MASHTAB) / 1000
                                        End If
                                        If vidkolsoppl = "9" Then
                                            vardynamicblockpropertiesBlPAM(13).value = (CDbl(DLINA4L) * Form1.MASHTAB) / 1000
                                            vardynamicblockpropertiesBlPAM(15).value = (CDbl(DLINA3L) * Form1.MASHTAB) / 1000

                                            ' Code 9 spreads the braces by an angle: property 56 =
                                            ' 2 × asin((rlsopl / 2000) / property 15). Example:
                                            ' rlsopl 1000 and property 15 = 2 give 2 × asin(0.25)
                                            ' ≈ 0.505 rad. A ratio above 1 makes Math.Asin return
                                            ' NaN.
                                            Dim Rast22 As Double = rlsopl / 2000
                                            Dim Rast2 = 0.0

                                            Rast2 = Math.Asin(Rast22 / CDbl(vardynamicblockpropertiesBlPAM(15).value))

                                            vardynamicblockpropertiesBlPAM(56).value = Rast2 * 2

                                        End If
                                        If vidkolsoppl = "10" Then
                                            vardynamicblockpropertiesBlPAM(13).value = 0.0001
                                            vardynamicblockpropertiesBlPAM(15).value = (CDbl(DLINA3L) * Form1.MASHTAB) / 2000
                                            vardynamicblockpropertiesBlPAM(52).value = (CDbl(DLINA3L) * Form1.MASHTAB) / 1000
                                            vardynamicblockpropertiesBlPAM(54).value = (CDbl(DLINA3L) * Form1.MASHTAB) / 1000
                                        End If
                                        ' DLINA3P under 200 leaves property 50 near zero;
                                        ' otherwise it is scaled like the braces, so '600' with
                                        ' MASHTAB 1 gives 0.6.
                                        If CDbl(DLINA3P) < 200 Then
                                            vardynamicblockpropertiesBlPAM(50).value = 0.0001
                                        Else
                                            vardynamicblockpropertiesBlPAM(50).value = (CDbl(DLINA3P) * Form1.MASHTAB) / 1000
                                        End If
                                    Catch
                                    End Try
                                    Try
                                        ' Property 17 faces back toward the parent, being the
                                        ' parent's angle plus π, and property 23 takes the '1.
                                        ' Основной' option.
                                        vardynamicblockpropertiesBlPAM(17).value = DynBlockReference(1).value + Math.PI
                                        vardynamicblockpropertiesBlPAM(23).value = "1. Основной"
                                    Catch
                                    End Try
                                    Try
                                        ' The left kind picks which of properties 33, 48 and 58
                                        ' receives half of DLINA1L × MASHTAB; the other two get
                                        ' 0.0001 × MASHTAB. Right-side sizes are applied only
                                        ' where a brace exists. If property 15 exceeds 0.1, the
                                        ' pair 35/46 takes half of DLINA1P × MASHTAB according to
                                        ' the right kind; otherwise both shrink. The right kind is
                                        ' always 0 or 1, so one of the pair is always sized.
                                        If DLINA1L2 = 0 Then
                                            vardynamicblockpropertiesBlPAM(33).value = (CDbl(DLINA1L) * Form1.MASHTAB) / 2
                                            vardynamicblockpropertiesBlPAM(48).value = 0.0001 * Form1.MASHTAB
                                            vardynamicblockpropertiesBlPAM(58).value = 0.0001 * Form1.MASHTAB
                                            If vardynamicblockpropertiesBlPAM(15).value > 0.1 Then
                                                If DLINA1P2 = 0 Then
                                                    vardynamicblockpropertiesBlPAM(35).value = (CDbl(DLINA1P) * Form1.MASHTAB) / 2
                                                    vardynamicblockpropertiesBlPAM(46).value = 0.0001 * Form1.MASHTAB
                                                End If
                                                If DLINA1P2 = 1 Then
                                                    vardynamicblockpropertiesBlPAM(46).value = (CDbl(DLINA1P) * Form1.MASHTAB) / 2
                                                    vardynamicblockpropertiesBlPAM(35).value = 0.0001 * Form1.MASHTAB
                                                End If
                                            Else
                                                vardynamicblockpropertiesBlPAM(35).value = 0.0001 * Form1.MASHTAB
                                                vardynamicblockpropertiesBlPAM(46).value = 0.0001 * Form1.MASHTAB
                                            End If
                                            ' For the pair 31/44 the test is property 13. If that
                                            ' brace is collapsed, a DLINA3L other than '0' still
                                            ' sizes the pair when property 52 reaches 2 × property
                                            ' 15 (within 0.1) but property 54 does not. When both
                                            ' reach it, or 52 falls short, the pair shrinks.
                                            ' Example: code 4 with DLINA3L 4000 and MASHTAB 1
                                            ' gives 15 = 2 and 52 = 54 = 4, so 31 and 44 shrink.
                                            If vardynamicblockpropertiesBlPAM(13).value > 0.1 Then
                                                If DLINA1P2 = 0 Then
                                                    vardynamicblockpropertiesBlPAM(31).value = (CDbl(DLINA1P) * Form1.MASHTAB) / 2
                                                    vardynamicblockpropertiesBlPAM(44).value = 0.0001 * Form1.MASHTAB
                                                End If
                                                If DLINA1P2 = 1 Then
                                                    vardynamicblockpropertiesBlPAM(44).value = (CDbl(DLINA1P) * Form1.MASHTAB) / 2
                                                    vardynamicblockpropertiesBlPAM(31).value = 0.0001 * Form1.MASHTAB
                                                End If
                                            Else
                                                If DLINA3L <> "0" Then
                                                    If (vardynamicblockpropertiesBlPAM(52).value + 0.1) >= (2 * vardynamicblockpropertiesBlPAM(15).value) Then
                                                        If (vardynamicblockpropertiesBlPAM(54).value + 0.1) >= (2 * vardynamicblockpropertiesBlPAM(15).value) Then
                                                            vardynamicblockpropertiesBlPAM(31).value = 0.0001 * Form1.MASHTAB
                                                            vardynamicblockpropertiesBlPAM(44).value = 0.0001 * Form1.MASHTAB
                                                        Else
                                                            If DLINA1P2 = 0 Then
                                                                vardynamicblockpropertiesBlPAM(31).value = (CDbl(DLINA1P) * Form1.MASHTAB) / 2
                                                                vardynamicblockpropertiesBlPAM(44).value = 0.0001 * Form1.MASHTAB
                                                            End If
                                                            If DLINA1P2 = 1 Then
                                                                vardynamicblockpropertiesBlPAM(44).value = (CDbl(DLINA1P) * Form1.MASHTAB) / 2
                                                                vardynamicblockpropertiesBlPAM(31).value = 0.0001 * Form1.MASHTAB
                                                            End If
                                                        End If
                                                    Else
                                                        vardynamicblockpropertiesBlPAM(31).value = 0.0001 * Form1.MASHTAB
                                                        vardynamicblockpropertiesBlPAM(44).value = 0.0001 * Form1.MASHTAB
                                                    End If
                                                Else
                                                    vardynamicblockpropertiesBlPAM(31).value = 0.0001 * Form1.MASHTAB
                                                    vardynamicblockpropertiesBlPAM(44).value = 0.0001 * Form1.MASHTAB
                                                End If
                                            End If
                                        End If
                                        ' Left kind 1 applies the same right-side rules; only the
                                        ' left size moves to property 48.
                                        If DLINA1L2 = 1 Then
                                            vardynamicblockpropertiesBlPAM(48).value = (CDbl(DLINA1L) * Form1.MASHTAB) / 2
                                            vardynamicblockpropertiesBlPAM(33).value = 0.0001 * Form1.MASHTAB
                                            vardynamicblockpropertiesBlPAM(58).value = 0.0001 * Form1.MASHTAB
                                            If vardynamicblockpropertiesBlPAM(15).value > 0.1 Then
                                                If DLINA1P2 = 0 Then
                                                    vardynamicblockpropertiesBlPAM(35).value = (CDbl(DLINA1P) * Form1.MASHTAB) / 2
                                                    vardynamicblockpropertiesBlPAM(46).value = 0.0001 * Form1.MASHTAB
                                                End If
                                                If DLINA1P2 = 1 Then
                                                    vardynamicblockpropertiesBlPAM(46).value = (CDbl(DLINA1P) * Form1.MASHTAB) / 2
                                                    vardynamicblockpropertiesBlPAM(35).value = 0.0001 * Form1.MASHTAB
                                                End If
                                            Else
                                                vardynamicblockpropertiesBlPAM(35).value = 0.0001 * Form1.MASHTAB
                                                vardynamicblockpropertiesBlPAM(46).value = 0.0001 * Form1.MASHTAB
                                            End If
                                            If vardynamicblockpropertiesBlPAM(13).value > 0.1 Then
                                                If DLINA1P2 = 0 Then
                                                    vardynamicblockpropertiesBlPAM(31).value = (CDbl(DLINA1P) * Form1.MASHTAB) / 2
                                                    vardynamicblockpropertiesBlPAM(44).value = 0.0001 * Form1.MASHTAB
                                                End If
                                                If DLINA1P2 = 1 Then
                                                    vardynamicblockpropertiesBlPAM(44).value = (CDbl(DLINA1P) * Form1.MASHTAB) / 2
                                                    vardynamicblockpropertiesBlPAM(31).value = 0.0001 * Form1.MASHTAB
                                                End If
                                            Else
                                                If DLINA3L <> "0" Then
                                                    If (vardynamicblockpropertiesBlPAM(52).value + 0.1) >= (2 * vardynamicblockpropertiesBlPAM(15).value) Then
                                                        If (vardynamicblockpropertiesBlPAM(54).value + 0.1) >= (2 * vardynamicblockpropertiesBlPAM(15).value) Then
                                                            vardynamicblockpropertiesBlPAM(31).value = 0.0001 * Form1.MASHTAB
                                                            vardynamicblockpropertiesBlPAM(44).value = 0.0001 * Form1.MASHTAB
                                                        Else
                                                            If DLINA1P2 = 0 Then
                                                                vardynamicblockpropertiesBlPAM(31).value = (CDbl(DLINA1P) * Form1.MASHTAB) / 2
                                                                vardynamicblockpropertiesBlPAM(44).value = 0.0001 * Form1.MASHTAB
                                                            End If
                                                            If DLINA1P2 = 1 Then
                                                                vardynamicblockpropertiesBlPAM(44).value = (CDbl(DLINA1P) * Form1.MASHTAB) / 2
                                                                vardynamicblockpropertiesBlPAM(31).value = 0.0001 * Form1.MASHTAB
                                                            End If
                                                        End If
                                                    Else
                                                        vardynamicblockpropertiesBlPAM(31).value = 0.0001 * Form1.MASHTAB
                                                        vardynamicblockpropertiesBlPAM(44).value = 0.0001 * Form1.MASHTAB
                                                    End If
                                                Else
                                                    vardynamicblockpropertiesBlPAM(31).value = 0.0001 * Form1.MASHTAB
                                                    vardynamicblockpropertiesBlPAM(44).value = 0.0001 * Form1.MASHTAB
                                                End If
                                            End If
                                        End If
                                        ' Left kind 2 puts the left size on property 58, again
                                        ' with the same right-side rules.
                                        If DLINA1L2 = 2 Then
                                            vardynamicblockpropertiesBlPAM(48).value = 0.0001 * Form1.MASHTAB
                                            vardynamicblockpropertiesBlPAM(33).value = 0.0001 * Form1.MASHTAB
                                            vardynamicblockpropertiesBlPAM(58).value = (CDbl(DLINA1L) * Form1.MASHTAB) / 2
                                            If vardynamicblockpropertiesBlPAM(15).value > 0.1 Then
                                                If DLINA1P2 = 0 Then
                                                    vardynamicblockpropertiesBlPAM(35).value = (CDbl(DLINA1P) * Form1.MASHTAB) / 2
                                                    vardynamicblockpropertiesBlPAM(46).value = 0.0001 * Form1.MASHTAB
                                                End If
                                                If DLINA1P2 = 1 Then
                                                    vardynamicblockpropertiesBlPAM(46).value = (CDbl(DLINA1P) * Form1.MASHTAB) / 2
                                                    vardynamicblockpropertiesBlPAM(35).value = 0.0001 * Form1.MASHTAB
                                                End If
                                            Else
                                                vardynamicblockpropertiesBlPAM(35).value = 0.0001 * Form1.MASHTAB
                                                vardynamicblockpropertiesBlPAM(46).value = 0.0001 * Form1.MASHTAB
                                            End If
                                            If vardynamicblockpropertiesBlPAM(13).value > 0.1 Then
                                                If DLINA1P2 = 0 Then
                                                    vardynamicblockpropertiesBlPAM(31).value = (CDbl(DLINA1P) * Form1.MASHTAB) / 2
                                                    vardynamicblockpropertiesBlPAM(44).value = 0.0001 * Form1.MASHTAB
                                                End If
                                                If DLINA1P2 = 1 Then
                                                    vardynamicblockpropertiesBlPAM(44).value = (CDbl(DLINA1P) * Form1.MASHTAB) / 2
                                                    vardynamicblockpropertiesBlPAM(31).value = 0.0001 * Form1.MASHTAB
                                                End If
                                            Else
                                                vardynamicblockpropertiesBlPAM(31).value = 0.0001 * Form1.MASHTAB
                                                vardynamicblockpropertiesBlPAM(44).value = 0.0001 * Form1.MASHTAB
                                            End If
                                        End If
                                    Catch
                                    End Try
                                    Try
                                        ' Extended data uses group code 1001 for the application
                                        ' name, followed by five entries with code 1000 (strings).
                                        Dim Trrrr8(5) As Short
                                        Dim Trrrr7(5) As Object
                                        Trrrr8(0) = 1001
                                        Trrrr8(1) = 1000
                                        Trrrr8(2) = 1000
                                        Trrrr8(3) = 1000
                                        Trrrr8(4) = 1000
                                        Trrrr8(5) = 1000
                                        Dim Trrrr As Object = Nothing
                                        Dim Trrrr2 As Object = Nothing
                                        ' The parent's existing entries under this application
                                        ' name are read into Trrrr. If they cannot be indexed, the
                                        ' Catch skips the writes to both blocks.
                                        Block10.GetXData("KVL_proekt", Trrrr2, Trrrr)
                                        ' The parent keeps its entries at indexes 1 and 3, but
                                        ' index 2 becomes the new block's handle. Indexes 4 and 5
                                        ' are copied, or set to '' and '0' when the parent has
                                        ' fewer entries.
                                        Trrrr7(0) = "KVL_proekt"
                                        Trrrr7(1) = Trrrr(1)
                                        Trrrr7(2) = BlockPAM.Handle
                                        Trrrr7(3) = Trrrr(3)
                                        Try
                                            Trrrr7(4) = Trrrr(4)
                                            Trrrr7(5) = Trrrr(5)
                                        Catch
                                            Trrrr7(4) = ""
                                            Trrrr7(5) = "0"
                                        End Try
                                        ' The parent is written and updated before the array is
                                        ' reused for the child, because the child's values
                                        ' overwrite the same slots.
                                        Block10.SetXData(Trrrr8, Trrrr7)
                                        Block10.Update()
                                        ' The child gets the parent's handle at index 1 and '0' at
                                        ' indexes 2, 3 and 5. Index 4 stays '0' only when the
                                        ' parent's value there was '0', and becomes '' otherwise.
                                        Trrrr7(0) = "KVL_proekt"
                                        Trrrr7(1) = Block10.Handle
                                        Trrrr7(2) = "0"
                                        Trrrr7(3) = "0"
                                        If Trrrr7(4) = "0" Then
                                            Trrrr7(4) = "0"
                                        Else
                                            Trrrr7(4) = ""
                                        End If

                                        Trrrr7(5) = "0"
                                        BlockPAM.SetXData(Trrrr8, Trrrr7)
                                        BlockPAM.Update()


                                    Catch
                                    End Try
                                    ' The loop stops at the first matching catalogue row, even if
                                    ' later rows also match.
                                    Exit For
                                End If
                            End If
                        Next
                    Catch
                    End Try

                    ' The finishing steps match the first kind: update, show, refresh, toast and
                    ' grid row. This kind writes nothing to the masBLOCK2023 rows.
                    BlockPAM.Update()
                    BlockPAM.Visible = True
                    Редактор_опоры.AcadApp.Update()
                    Try
                        Dim tForm = New ToastForm(rng.Next(2000, 2000), "Опора добавлена!!!")
                        tForm.Height = rng.Next(100, 100)
                        tForm.Show()
                    Catch
                    End Try

                    TabControl1.SelectedIndex = 1

                    DataGridView1.Rows.Add()
                    DataGridView1(0, DataGridView1.RowCount - 1).Value = Nom & ".1"
                    DataGridView1(1, DataGridView1.RowCount - 1).Value = ComboBox1.Text
                    CheckBox2.Checked = True

                    DataGridView1(2, DataGridView1.RowCount - 1).Value = varAttributesBlPAM
                    DataGridView1(3, DataGridView1.RowCount - 1).Value = vardynamicblockpropertiesBlPAM
                    DataGridView1(4, DataGridView1.RowCount - 1).Value = BlockPAM
                    DataGridView1(5, DataGridView1.RowCount - 1).ToolTipText = "Удалить опору!"
                Catch
                    ' An uncaught failure after insertion, such as in the layer assignment or
                    ' attribute texts, deletes the hidden block.
                    BlockPAM.Delete()
                End Try
            End If
        Catch
        End Try

' Cancel, both validation failures and both finished branches arrive here, as does any exception
' swallowed by the outer Catch.
L0:
        koff = 0
    End Sub

End Class

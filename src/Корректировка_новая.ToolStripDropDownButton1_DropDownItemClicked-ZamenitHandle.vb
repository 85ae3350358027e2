' Handles a pick from the drop-down button in two ways. When the button shows "РАЗНЫЕ!", the
' picked item's text is passed to FUNKT5. When it shows "Воздушная линия" and the item "Воздушная
' линия 2025" is picked, the code goes through rows 1 to Kolvl of masBLOCK2023 and replaces each
' row's old block (Form1.BlockPAM) with a hidden "Блок_ЛЭП_ПРО_Опора2023" insert, filled from the
' old block's position, colour, text heights and dynamic properties. Row 501 is then built as the
' new block's record and saved with SOHRAN2023, and the old block is deleted. Neighbours named in
' columns 21, 22 and 23 get the new handle in their KVL_proekt xdata or, through row 500, in their
' record, and the matching table rows are patched the same way. Timer1 is paused and the
' "Блок_атрибут" layer is unlocked for the run; afterwards, outside NanoCAD, the new blocks are
' selected with a _SELECT command.
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports System.Runtime.CompilerServices.RuntimeHelpers
Imports System.Data.SqlServerCe
Imports System.Text.RegularExpressions
Imports System.Net.Mail
Imports System.Data.SQLite
Partial Public Class Корректировка_новая
    Inherits System.Windows.Forms.Form

    Private Sub ToolStripDropDownButton1_DropDownItemClicked(sender As Object, e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolStripDropDownButton1.DropDownItemClicked
        Try
            ' Each branch has its own Try, so an error in the FUNKT5 branch does not stop the
            ' second branch from being checked.
            Try
                ' Проверяем, был ли выбран соответствующий пункт меню
                If ToolStripDropDownButton1.Text = "РАЗНЫЕ!" Then
                    ' FUNKT5 gets the clicked item's text; anything it throws is swallowed by the
                    ' empty Catch below.
                    FUNKT5(e.ClickedItem.Text)
                End If
            Catch ex As Exception

            End Try

            Try
                ' Runs only for this exact caption and item pair; any other pick skips the whole
                ' block and falls through to Zavershenie.
                If ToolStripDropDownButton1.Text = "Воздушная линия" And e.ClickedItem.Text = "Воздушная линия 2025" Then
                    ' Timer1 stays stopped during the replacement. It is started again at the
                    ' normal end, before the GoTo on template failure and in the catch for ef.
                    Timer1.Stop()
                    ProgressBar1.Visible = True
                    ProgressBar1.Minimum = 0
                    ' There is one progress step per table row, so Kolvl 40 moves the bar from 0
                    ' to 40. With Kolvl 0 the loop below does not run.
                    ProgressBar1.Maximum = Kolvl
                    ProgressBar1.Value = 0
                    ProgressBar1.Step = 1
                    ' nastr holds '^'-separated settings. This method reads entries 0, 2 to 6, 19
                    ' and 20: "1" switches a feature on, and entries 4 and 20 are used as text
                    ' heights through CDbl.
                    Dim nastr() As String = Form1.nastrBLOCK2023.Split(Chr(94))
                    ' Collects the new blocks' handles joined by '^' for the selection command
                    ' after the loop.
                    Dim MASIV100 As String = ""

                    Try
                        ' The layer is unlocked before any insert and locked again after the loop.
                        ' A failure here, such as the layer not existing, is ignored.
                        Form1.Activdoc.Layers.item("Блок_атрибут").Lock = False
                    Catch ex As Exception

                    End Try

                    ' Holds the new block only while it is hidden and unfinished, so the catch
                    ' after the loop can delete it.
                    Dim tekushiiBlock As Object = Nothing
                    Try
                        For i As Integer = 1 To Kolvl
                            ' Form1.kolBLOK carries the current row number, and the code below
                            ' indexes masBLOCK2023 through it; it equals i for the whole pass.
                            Form1.kolBLOK = i
                            ProgressBar1.PerformStep()

                            '---Находим ПАМ---
                            If Not Kolvl = 1 Then
                                ' When Kolvl is 1 these three are not loaded from columns 51 to
                                ' 53. The block already held in Form1.BlockPAM, with its attribute
                                ' and property arrays, is used as is.
                                Form1.BlockPAM = masBLOCK2023(i, 51)
                                Form1.varAttributesBlPAM = masBLOCK2023(i, 52)
                                Form1.vardynamicblockpropertiesBlPAM = masBLOCK2023(i, 53)
                            End If

                            Dim newBlock As Object = Nothing
                            Dim varAttributes As Object = Nothing
                            Dim vardynamicblockproperties As Object = Nothing

                            Dim Ptt(2) As Double, Pt(2) As Double

                            Pt = Form1.BlockPAM.InsertionPoint
                            ' Dropping the elevation places the new block at z = 0, whatever the
                            ' old block's z.
                            Pt(2) = 0
                            ' Ptt is Pt moved by old property 0 along the angle in old property 1,
                            ' taken in radians by Math.Cos and Math.Sin. Example: Pt (100, 50),
                            ' distance 10 and angle π/2 give Ptt (100, 60).
                            Ptt(0) = Pt(0) + Form1.vardynamicblockpropertiesBlPAM(0).value * Math.Cos(Form1.vardynamicblockpropertiesBlPAM(1).value)
                            Ptt(1) = Pt(1) + Form1.vardynamicblockpropertiesBlPAM(0).value * Math.Sin(Form1.vardynamicblockpropertiesBlPAM(1).value)

                            ' There are three attempts to obtain the block definition, in this
                            ' order: insert directly; then call Form1.InsertBlock1 and retry; then
                            ' pull it from the template drawing in "Файлы" under the startup path
                            ' and retry. If all three fail, the layer is relocked, Timer1 is
                            ' restarted and control jumps to Zavershenie. That exits the loop
                            ' and skips the selection of new blocks.
                            Try
                                ' The block is inserted at the old block's point with scale 1 on
                                ' each axis and rotation 0, whatever the old block's scale or
                                ' rotation.
                                newBlock = Form1.Activdoc.ModelSpace.InsertBlock(Pt, "Блок_ЛЭП_ПРО_Опора2023", 1, 1, 1, 0)
                            Catch
                                Try
                                    Form1.InsertBlock1()
                                    newBlock = Form1.Activdoc.ModelSpace.InsertBlock(Pt, "Блок_ЛЭП_ПРО_Опора2023", 1, 1, 1, 0)
                                Catch
                                    Try
                                        Form1.InsertBlock(Application.StartupPath & "\Файлы\Шаблон файла ВЛ.dwg", 0)
                                        newBlock = Form1.Activdoc.ModelSpace.InsertBlock(Pt, "Блок_ЛЭП_ПРО_Опора2023", 1, 1, 1, 0)
                                    Catch
                                        MsgBox("Нет доступа к шаблону блоков, вставьте блок в файл вручную!!!", vbCritical + vbSystemModal, "Ошибка")
                                        Try
                                            Form1.Activdoc.Layers.Item("Блок_атрибут").Lock = True
                                        Catch
                                        End Try
                                        Timer1.Start()
                                        GoTo Zavershenie
                                    End Try
                                End Try
                            End Try

                            ' Only on the first pass is the unlock repeated, now after the first
                            ' insert and any template loading it needed.
                            If i = 1 Then
                                Try
                                    Form1.Activdoc.Layers.item("Блок_атрибут").Lock = False
                                Catch ex As Exception

                                End Try
                            End If

                            ' The block stays hidden until its record is saved. If anything throws
                            ' before then, the catch after the loop deletes it and the old block
                            ' is left in place.
                            newBlock.Visible = False
                            tekushiiBlock = newBlock

                            ' From here on, attributes and properties are addressed by fixed
                            ' positions in these arrays, and the old block's arrays are indexed
                            ' the same way.
                            varAttributes = newBlock.GetAttributes
                            vardynamicblockproperties = newBlock.GetDynamicBlockProperties
                            Dim VvodT As String = Form1.vardynamicblockpropertiesBlPAM(23).value

                            ' KONEC runs before Dlina is computed, so Dlina uses Ptt as it stands
                            ' after that call.
                            Form1.KONEC(Ptt, Pt, vardynamicblockproperties)
                            ' Planar distance from Pt to Ptt: Pt (0, 0) and Ptt (3, 4) give 5. It
                            ' is used only for the subscriber-branch label offset below.
                            Dim Dlina As Double = Math.Sqrt((Ptt(0) - Pt(0)) * (Ptt(0) - Pt(0)) + (Ptt(1) - Pt(1)) * (Ptt(1) - Pt(1)))
                            Try
                                ' If column 10 names a layer that cannot be assigned, the failure
                                ' is ignored and the block keeps the layer it was inserted on.
                                newBlock.Layer = masBLOCK2023(Form1.kolBLOK, 10)
                            Catch ex As Exception

                            End Try
                            Try
                                ' NanoCAD copies the old block's Color, other hosts its TrueColor.
                                ' A failure leaves the insert's default colour.
                                If Form1.progIDstr = "NanoCAD.Application" Then
                                    newBlock.Color = Form1.BlockPAM.Color
                                Else
                                    newBlock.TrueColor = Form1.BlockPAM.TrueColor
                                End If
                            Catch ex As Exception
                            End Try

                            'Нумерация опор
                            Try
                                ' The number text is column 0 plus column 1, e.g. "ОП" and "12"
                                ' give "ОП12". With nastr(0) = "1" attribute 6 shows it, and with
                                ' nastr(2) = "1" as well, attribute 1 shows it instead; otherwise
                                ' attribute 6 gets the text but is hidden. The whole section
                                ' shares one Try, so an exception, for instance from a nastr with
                                ' fewer than seven entries, skips the steps after it.
                                If nastr(0) = "1" Then
                                    varAttributes(6).TextString = masBLOCK2023(Form1.kolBLOK, 0) + masBLOCK2023(Form1.kolBLOK, 1)
                                    varAttributes(6).Height = Form1.varAttributesBlPAM(1).Height
                                    If nastr(2) = "1" Then
                                        varAttributes(6).invisible = True
                                        varAttributes(1).invisible = False
                                        varAttributes(1).TextString = masBLOCK2023(Form1.kolBLOK, 0) + masBLOCK2023(Form1.kolBLOK, 1)
                                        varAttributes(1).Height = Form1.varAttributesBlPAM(1).Height
                                    End If
                                Else
                                    varAttributes(6).TextString = masBLOCK2023(Form1.kolBLOK, 0) + masBLOCK2023(Form1.kolBLOK, 1)
                                    varAttributes(6).Height = Form1.varAttributesBlPAM(1).Height
                                    varAttributes(6).invisible = True
                                End If

                                'опора
                                If nastr(3) = "1" Then
                                    ' Same pattern for column 2, controlled by nastr(3) and
                                    ' nastr(5) and using attributes 5 and 0. The visible attribute
                                    ' 5 takes its height from nastr(4) through CDbl, which throws
                                    ' on text that is not a number in the current culture.
                                    varAttributes(5).TextString = masBLOCK2023(Form1.kolBLOK, 2)
                                    varAttributes(5).Height = CDbl(nastr(4))
                                    If nastr(5) = "1" Then
                                        varAttributes(5).invisible = True
                                        varAttributes(0).invisible = False
                                        varAttributes(0).TextString = masBLOCK2023(Form1.kolBLOK, 2)
                                        varAttributes(0).Height = Form1.varAttributesBlPAM(1).Height
                                    End If
                                Else
                                    varAttributes(5).TextString = masBLOCK2023(Form1.kolBLOK, 2)
                                    varAttributes(5).Height = Form1.varAttributesBlPAM(1).Height
                                    varAttributes(5).invisible = True
                                End If
                                ' With both texts on, VINOSKAOP handles them. Otherwise at most
                                ' one of the two settings is "1", and property 56 becomes twice
                                ' the horizontal gap between that attribute's insertion and
                                ' alignment points: x 10 and x 13 give 6.
                                If nastr(0) = "1" And nastr(3) = "1" Then
                                    Form1.VINOSKAOP(varAttributes, vardynamicblockproperties)
                                Else
                                    If nastr(0) = "1" Then
                                        Try
                                            Dim detla As Double = Math.Abs(varAttributes(6).InsertionPoint(0) - varAttributes(6).TextAlignmentPoint(0))
                                            vardynamicblockproperties(56).value = detla * 2
                                        Catch ex As Exception

                                        End Try
                                    End If
                                    If nastr(3) = "1" Then
                                        Try
                                            Dim detla As Double = Math.Abs(varAttributes(5).InsertionPoint(0) - varAttributes(5).TextAlignmentPoint(0))
                                            vardynamicblockproperties(56).value = detla * 2
                                        Catch ex As Exception

                                        End Try
                                    End If
                                End If

                                'ПУМ
                                If nastr(6) = "1" Then
                                    ' Properties 54 and 55 copy the old block's 19 and 20.
                                    ' Property 60 is set to 1 only when the copied 54 is negative;
                                    ' this method does not set it back to 0.
                                    vardynamicblockproperties(54).value = Form1.vardynamicblockpropertiesBlPAM(19).value
                                    vardynamicblockproperties(55).value = Form1.vardynamicblockpropertiesBlPAM(20).value
                                    If vardynamicblockproperties(54).value < 0 Then
                                        vardynamicblockproperties(60).value = CShort(1)
                                    End If
                                End If
                            Catch ex As Exception

                            End Try

                            '---------------------------------------------------
                            Try
                                vardynamicblockproperties(51).value = masBLOCK2023(Form1.kolBLOK, 9)
                            Catch ex As Exception

                            End Try

                            Try
                                ' Column 4 text goes to attributes 7, 2 and 3. Attribute 4 gets
                                ' only a height. All four heights come from the old block's
                                ' attribute 0.
                                varAttributes(7).TextString = masBLOCK2023(Form1.kolBLOK, 4)
                                varAttributes(2).TextString = masBLOCK2023(Form1.kolBLOK, 4)
                                varAttributes(3).TextString = masBLOCK2023(Form1.kolBLOK, 4)
                                varAttributes(7).Height = Form1.varAttributesBlPAM(0).Height
                                varAttributes(2).Height = Form1.varAttributesBlPAM(0).Height
                                varAttributes(3).Height = Form1.varAttributesBlPAM(0).Height
                                varAttributes(4).Height = Form1.varAttributesBlPAM(0).Height
                                vardynamicblockproperties(34).value = Form1.vardynamicblockpropertiesBlPAM(3).value
                                vardynamicblockproperties(35).value = Form1.vardynamicblockpropertiesBlPAM(4).value
                                vardynamicblockproperties(33).value = Form1.vardynamicblockpropertiesBlPAM(6).value
                                ' Property 32 receives old property 5 in both branches. Only
                                ' property 38 depends on old property 24: it is 1 when that is 0,
                                ' and 0 otherwise.
                                If Form1.vardynamicblockpropertiesBlPAM(24).value = 0 Then
                                    vardynamicblockproperties(38).value = CShort(1)
                                    vardynamicblockproperties(32).value = Form1.vardynamicblockpropertiesBlPAM(5).value
                                Else
                                    vardynamicblockproperties(38).value = CShort(0)

                                    vardynamicblockproperties(32).value = Form1.vardynamicblockpropertiesBlPAM(5).value
                                End If
                                Dim angleATr As Double = 0
                                ' angleATr is the direction from Pt to Ptt measured from the X
                                ' axis. NanoCAD reads it from a temporary line that is deleted at
                                ' once; if that fails, the angle stays 0.
                                If Form1.progIDstr = "NanoCAD.Application" Then
                                    Dim Line1 As Object

                                    Try

                                        Line1 = Form1.Activdoc.ModelSpace.AddLine(Pt, Ptt)
                                        angleATr = Line1.Angle
                                        Line1.delete
                                    Catch ex As Exception

                                    End Try
                                Else
                                    angleATr = Form1.Activdoc.Utility.AngleFromXAxis(Pt, Ptt)
                                End If

                                '-------------------------------

                                Try

                                    ' Attributes 2 and 7 follow the line direction. Directions
                                    ' above π/2 up to 3π/2 are turned back by π so the text is not
                                    ' upside down: 3π/4 becomes -π/4, while π/2 itself is kept.
                                    varAttributes(2).Rotation = angleATr
                                    varAttributes(7).Rotation = angleATr
                                    If angleATr > Math.PI / 2 And angleATr <= Math.PI * 3 / 2 Then
                                        varAttributes(2).Rotation = varAttributes(2).Rotation - Math.PI
                                        varAttributes(7).Rotation = varAttributes(7).Rotation - Math.PI
                                    End If

                                Catch ex As Exception
                                End Try
                            Catch ex As Exception

                            End Try

                            Try
                                ' Applies only to rows whose column 32 is "Абонентское
                                ' ответвление". With nastr(19) = "1", attribute 8 shows "аб.№"
                                ' plus column 25 at height nastr(20).
                                If masBLOCK2023(Form1.kolBLOK, 32) = "Абонентское ответвление" Then

                                    If nastr(19) = "1" Then
                                        varAttributes(8).TextString = "аб.№" + masBLOCK2023(Form1.kolBLOK, 25)
                                        varAttributes(8).Height = CDbl(nastr(20))

                                        Dim Ptbb(2) As Double
                                        ' Ptbb lies 5 units past Ptt on the line from Pt. Example:
                                        ' Pt (0, 0), Ptt (3, 4) and Dlina 5 give a factor of 2 and
                                        ' Ptbb (6, 8), so properties 65 and 66 get 6 and 8. If Pt
                                        ' and Ptt coincide, the Double division gives NaN instead
                                        ' of throwing.
                                        Ptbb(0) = Pt(0) + (Ptt(0) - Pt(0)) * (Dlina + 5) / (Dlina)
                                        Ptbb(1) = Pt(1) + (Ptt(1) - Pt(1)) * (Dlina + 5) / (Dlina)
                                        vardynamicblockproperties(65).value = Ptbb(0) - Pt(0)
                                        vardynamicblockproperties(66).value = Ptbb(1) - Pt(1)
                                    Else
                                        ' Without the label, properties 65 and 66 are the vector
                                        ' from Ptt back to Pt: Ptt (3, 4) and Pt (0, 0) give -3
                                        ' and -4.
                                        vardynamicblockproperties(65).value = Pt(0) - Ptt(0)
                                        vardynamicblockproperties(66).value = Pt(1) - Ptt(1)
                                    End If
                                End If
                            Catch ex As Exception

                            End Try

                            ' These defaults are what non-main-route rows keep: Stoika becomes "4.
                            ' Ответвление" below, both shapes stay empty, k1 and k2 stay 1 and
                            ' toolp stays 0.0001.
                            Dim Stoika As String = "1. Стойка"
                            Dim Ugol1fz As Double = 0 '---Устанавливаем угол по умолчанию 0 (если не указаны - будем считать, что не нужны)
                            Dim Ugol2fz As Double = 0 '---Устанавливаем угол по умолчанию 0 (если не указаны - будем считать, что не нужны)
                            Dim Form12 As String = "" '---Убираем начальные установки
                            Dim Form22 As String = "" '---Убираем начальные установки
                            Dim k1 As Double = 1 '---Убираем установку по умолчанию
                            Dim k2 As Double = 1 '---Убираем установку по умолчанию
                            Dim toolp As Double = 0.0001 '---Убираем установку по умолчанию

                            Try
                                ' For any other route type, property 5 is the only property this
                                ' section writes.
                                If masBLOCK2023(Form1.kolBLOK, 32) = "Основная трасса" Then
                                    '---Эти значения мы находим исходя из расположения угловых опор, но если надо ориентироваться по расчету - удаляем строки ниже
                                    Ugol1fz = Form1.vardynamicblockpropertiesBlPAM(15).value 'это угол в основной трассе для 1 стойки (УГОЛ от начала трубы)
                                    Ugol2fz = Form1.vardynamicblockpropertiesBlPAM(13).value 'это угол в основной трассе для 2 стойки (УГОЛ к короткой стороне скалы)

                                    ' toolp, Ugol1fz and Ugol2fz are each zeroed when value ×
                                    ' Form1.MASHTAB × 1000 is below 300. With MASHTAB 1, 0.25
                                    ' gives 250 and is dropped, while 0.4 gives 400 and is kept.
                                    toolp = Form1.vardynamicblockpropertiesBlPAM(50).value

                                    '-----------------------
                                    If Ugol1fz * Form1.MASHTAB * 1000 < 300 Then
                                        Ugol1fz = 0
                                    End If
                                    If Ugol2fz * Form1.MASHTAB * 1000 < 300 Then
                                        Ugol2fz = 0
                                    End If
                                    If toolp * Form1.MASHTAB * 1000 < 300 Then
                                        toolp = 0
                                    End If

                                    Try
                                        ' Old properties 33, 48 and 58 are tested in turn against
                                        ' 0.149. A later match overwrites an earlier one, so
                                        ' "Треугольник" beats "Круг", which beats "Прямоугольник".
                                        ' If none qualifies, Form12 stays empty and k1 stays 1.
                                        If CDbl(Form1.vardynamicblockpropertiesBlPAM(33).value) >= 0.149 Then
                                            Form12 = "Прямоугольник"
                                            ' k1 is twice the property divided by Form1.MASHTAB,
                                            ' formatted as text with '.' turned into ','. For
                                            ' example, 0.25 with MASHTAB 1 gives "0,5". Assigning
                                            ' the text to k1 converts it back under the current
                                            ' culture.
                                            Dim weqr As String = CStr(Form1.vardynamicblockpropertiesBlPAM(33).value * 2 / Form1.MASHTAB).Replace(".", ",")
                                            ' A formatted value that contains "99999" or "0000",
                                            ' such as a rounding tail, is replaced by the TextBox5
                                            ' number of Корректировка_новая_геометрия rounded to
                                            ' one decimal.
                                            If weqr.Contains("99999") Or weqr.Contains("0000") Then weqr = Math.Round(CDbl(Корректировка_новая_геометрия.TextBox5.Text), 1)
                                            k1 = weqr
                                        End If
                                        If CDbl(Form1.vardynamicblockpropertiesBlPAM(48).value) >= 0.149 Then
                                            Form12 = "Круг"
                                            Dim weqr As String = CStr(Form1.vardynamicblockpropertiesBlPAM(48).value * 2 / Form1.MASHTAB).Replace(".", ",") 'это диаметр круга
                                            If weqr.Contains("99999") Or weqr.Contains("0000") Then weqr = Math.Round(CDbl(Корректировка_новая_геометрия.TextBox5.Text), 1)
                                            k1 = weqr
                                        End If
                                        If CDbl(Form1.vardynamicblockpropertiesBlPAM(58).value) >= 0.149 Then
                                            Form12 = "Треугольник"
                                            Dim weqr As String = CStr(Form1.vardynamicblockpropertiesBlPAM(58).value * 2 / Form1.MASHTAB).Replace(".", ",")
                                            If weqr.Contains("99999") Or weqr.Contains("0000") Then weqr = Math.Round(CDbl(Корректировка_новая_геометрия.TextBox5.Text), 1)
                                            k1 = weqr
                                        End If
                                    Catch ex As Exception

                                    End Try

                                    ' Form22 and k2 use the threshold 0.15. If both angles are 0,
                                    ' nothing is looked up. A non-zero Ugol1fz reads old
                                    ' properties 35 and 46; otherwise old properties 31 and 44 are
                                    ' read. In each case "Круг" overrides "Прямоугольник".
                                    Try
                                        If Ugol1fz = 0 And Ugol2fz = 0 Then '---Если обе величины нулевые - будем считать, что подкос не нужен и маштаб сам определяется по меньшей стороне трансформатора (ширина или длина)

                                        ElseIf Not Ugol1fz = 0 Then '---Ёслиа 1 подкос есть, значит его основные размеры принимаем за основные размеры подкоса и трансформатора (т.е. сторону трансформатора на расстоянии от стойки до подкоса считаем выступающей его частью)
                                            If CDbl(Form1.vardynamicblockpropertiesBlPAM(35).value) >= 0.15 Then
                                                Form22 = "Прямоугольник"
                                                Dim weqr As String = CStr(Form1.vardynamicblockpropertiesBlPAM(35).value * 2 / Form1.MASHTAB).Replace(".", ",")
                                                If weqr.Contains("99999") Or weqr.Contains("0000") Then weqr = Math.Round(CDbl(Корректировка_новая_геометрия.TextBox5.Text), 1)
                                                k2 = weqr
                                            End If
                                            If CDbl(Form1.vardynamicblockpropertiesBlPAM(46).value) >= 0.15 Then
                                                Form22 = "Круг"
                                                Dim weqr As String = CStr(Form1.vardynamicblockpropertiesBlPAM(46).value * 2 / Form1.MASHTAB).Replace(".", ",")
                                                If weqr.Contains("99999") Or weqr.Contains("0000") Then weqr = Math.Round(CDbl(Корректировка_новая_геометрия.TextBox5.Text), 1)
                                                k2 = weqr
                                            End If
                                        Else '---А если подкоса нет - размер трансформатора не учитываем, а считаем основным размером тот, который максимальный (если меньши - выносной элемент
                                            If CDbl(Form1.vardynamicblockpropertiesBlPAM(31).value) >= 0.15 Then
                                                Form22 = "Прямоугольник"
                                                Dim weqr As String = CStr(Form1.vardynamicblockpropertiesBlPAM(31).value * 2 / Form1.MASHTAB).Replace(".", ",")
                                                If weqr.Contains("99999") Or weqr.Contains("0000") Then weqr = Math.Round(CDbl(Корректировка_новая_геометрия.TextBox5.Text), 1)
                                                k2 = weqr
                                            End If
                                            If CDbl(Form1.vardynamicblockpropertiesBlPAM(44).value) >= 0.15 Then
                                                Form22 = "Круг"
                                                Dim weqr As String = CStr(Form1.vardynamicblockpropertiesBlPAM(44).value * 2 / Form1.MASHTAB).Replace(".", ",") 'это диаметр круга
                                                If weqr.Contains("99999") Or weqr.Contains("0000") Then weqr = Math.Round(CDbl(Корректировка_новая_геометрия.TextBox5.Text), 1)
                                                k2 = weqr
                                            End If
                                        End If
                                    Catch ex As Exception

                                    End Try

                                    Try
                                        ' The shape names are written even when empty. Sizes are
                                        ' written only when k × MASHTAB is not exactly 1, which
                                        ' skips the default k of 1 when MASHTAB is 1. Example: k1
                                        ' 0.5, MASHTAB 1 and "Круг" put 0.25 into property 8.
                                        vardynamicblockproperties(12).value = Form12
                                        vardynamicblockproperties(17).value = Form22
                                        If Not k1 * MASHTAB = 1 Then
                                            If Form12 = "Прямоугольник" Then
                                                vardynamicblockproperties(6).value = k1 * MASHTAB / 2
                                            End If
                                            If Form12 = "Круг" Then
                                                vardynamicblockproperties(8).value = k1 * MASHTAB / 2
                                            End If
                                            If Form12 = "Треугольник" Then
                                                vardynamicblockproperties(10).value = k1 * MASHTAB / 2
                                            End If
                                        End If
                                        If Not k2 * MASHTAB = 1 Then
                                            If Form22 = "Прямоугольник" Then
                                                ' A rectangle as the second shape sets properties 13
                                                ' and 20 to the same half size, and a circle sets 15
                                                ' and 22. Form22 is never "Треугольник".
                                                vardynamicblockproperties(13).value = k2 * MASHTAB / 2
                                                vardynamicblockproperties(20).value = k2 * MASHTAB / 2
                                            End If
                                            If Form22 = "Круг" Then
                                                vardynamicblockproperties(15).value = k2 * MASHTAB / 2
                                                vardynamicblockproperties(22).value = k2 * MASHTAB / 2
                                            End If
                                        End If
                                    Catch ex As Exception

                                    End Try

                                    Try
                                        If Ugol1fz = 0 And Ugol2fz = 0 Then
                                            Stoika = "1. Стойка"
                                        Else
                                            ' Old properties 52 (detla) and 54 (LenPadk) decide
                                            ' between one and two braces when the first test
                                            ' passes.
                                            Dim detla As Double = Form1.vardynamicblockpropertiesBlPAM(52).value
                                            Dim LenPadk As Double = Form1.vardynamicblockpropertiesBlPAM(54).value
                                            ' Example: Ugol1fz 0.5, property 52 at 1.0 and
                                            ' property 54 at 1.05. Then 1.1 ≥ 1.0, and the gap of
                                            ' 0.05 is below 0.1, so the result is "2. Стойка + 1
                                            ' подкос". With Ugol1fz 0 the test only needs property
                                            ' 52 ≥ -0.1.
                                            If Form1.vardynamicblockpropertiesBlPAM(52).value + 0.1 >= 2 * Ugol1fz Then
                                                If Math.Abs(detla - LenPadk) < 0.1 Then
                                                    Stoika = "2. Стойка + 1 подкос"
                                                Else
                                                    Stoika = "3. Стойка + 2 подкоса"
                                                End If

                                                vardynamicblockproperties(18).value = Ugol1fz
                                                vardynamicblockproperties(24).value = Ugol2fz
                                                vardynamicblockproperties(52).value = Ugol1fz * 2

                                                ' Ugol1fz is doubled after property 52 receives it,
                                                ' so column 38 later stores the doubled value: 0.5
                                                ' becomes 1.0, stored as "1000".
                                                Ugol1fz = Ugol1fz * 2
                                            ElseIf Ugol1fz <> 0 And Ugol2fz <> 0 Then
                                                ' Reached when both angles are non-zero but the test
                                                ' above fails; both angles are written unchanged.
                                                vardynamicblockproperties(18).value = Ugol1fz
                                                vardynamicblockproperties(24).value = Ugol2fz

                                                Stoika = "3. Стойка + 2 подкоса"
                                            Else
                                                ' Exactly one angle is non-zero here. Property 18
                                                ' gets Ugol1fz, and property 24 gets 0.0001 instead
                                                ' of Ugol2fz.
                                                vardynamicblockproperties(18).value = Ugol1fz
                                                vardynamicblockproperties(24).value = 0.0001

                                                Stoika = "2. Стойка + 1 подкос"
                                            End If
                                        End If
                                    Catch ex As Exception

                                    End Try

                                    ' Property 41 is not written as 0 here. A toolp zeroed by the
                                    ' 300 test becomes 0.0001.
                                    If toolp = 0 Then
                                        vardynamicblockproperties(41).value = 0.0001
                                    Else
                                        vardynamicblockproperties(41).value = toolp
                                    End If

                                    ' Properties 28 and 26 copy old properties 17 and 56, for
                                    ' main-route rows only.
                                    vardynamicblockproperties(28).value = Form1.vardynamicblockpropertiesBlPAM(17).value
                                    vardynamicblockproperties(26).value = Form1.vardynamicblockpropertiesBlPAM(56).value
                                Else
                                    Stoika = "4. Ответвление"
                                End If

                                ' Unused angles are cleared so that columns 38 and 39 store 0 for
                                ' them. This happens after properties 18 and 24 were written, so
                                ' those keep their earlier values.
                                If Stoika = "1. Стойка" Then
                                    Ugol1fz = 0
                                    Ugol2fz = 0
                                End If

                                If Stoika = "2. Стойка + 1 подкос" Then
                                    Ugol2fz = 0
                                End If

                                ' Column 26 values "2. Только опора" and "8. Дополнительно" map 1
                                ' or 8 to 5, 2 or 9 to 6, and 3 or 10 to 7. This step runs before
                                ' the column 13 step, so both can apply: "2. Стойка + 1 подкос"
                                ' becomes "6. …" and then "19. Существующая стойка + 1 подкос
                                ' (только опора)".
                                If masBLOCK2023(Form1.kolBLOK, 26) = "2. Только опора" Or masBLOCK2023(Form1.kolBLOK, 26) = "8. Дополнительно" Then
                                    If Stoika = "1. Стойка" Or Stoika = "8. Стойка (выноска)" Then
                                        Stoika = "5. Стойка (только опора)"
                                    ElseIf Stoika = "2. Стойка + 1 подкос" Or Stoika = "9. Стойка + 1 подкос (выноска)" Then
                                        Stoika = "6. Стойка + 1 подкос (только опора)"
                                    ElseIf Stoika = "3. Стойка + 2 подкоса" Or Stoika = "10. Стойка + 2 подкоса (выноска)" Then
                                        Stoika = "7. Стойка + 2 подкоса (только опора)"
                                    End If
                                End If

                                ' Column 13 = "1" maps each variant to its "Существующая"
                                ' counterpart, 12 to 20. "4. Ответвление" has none and stays
                                ' unchanged.
                                If masBLOCK2023(Form1.kolBLOK, 13) = "1" Then
                                    If Stoika = "1. Стойка" Then
                                        Stoika = "12. Существующая стойка"
                                    ElseIf Stoika = "2. Стойка + 1 подкос" Then
                                        Stoika = "13. Существующая стойка + 1 подкос"
                                    ElseIf Stoika = "3. Стойка + 2 подкоса" Then
                                        Stoika = "14. Существующая стойка + 2 подкоса"
                                    ElseIf Stoika = "8. Стойка (выноска)" Then
                                        Stoika = "15. Существующая стойка (выноска)"
                                    ElseIf Stoika = "9. Стойка + 1 подкос (выноска)" Then
                                        Stoika = "16. Существующая стойка + 1 подкос (выноска)"
                                    ElseIf Stoika = "10. Стойка + 2 подкоса (выноска)" Then
                                        Stoika = "17. Существующая стойка + 2 подкоса (выноска)"
                                    ElseIf Stoika = "5. Стойка (только опора)" Then
                                        Stoika = "18. Существующая стойка (только опора)"
                                    ElseIf Stoika = "6. Стойка + 1 подкос (только опора)" Then
                                        Stoika = "19. Существующая стойка + 1 подкос (только опора)"
                                    ElseIf Stoika = "7. Стойка + 2 подкоса (только опора)" Then
                                        Stoika = "20. Существующая стойка + 2 подкоса (только опора)"
                                    End If

                                End If

                                ' An exception earlier in this Try skips this write, but column 26
                                ' still stores Stoika as far as it got.
                                vardynamicblockproperties(5).value = Stoika
                            Catch ex As Exception

                            End Try

                            'Данные для массива masBLOCK2023
                            Dim newblockHANDL As String = newBlock.Handle
                            ' The first handle starts the list and later ones follow a '^', so the
                            ' list has no leading separator.
                            If MASIV100 = "" Then
                                MASIV100 = newblockHANDL
                            Else
                                MASIV100 = MASIV100 + Chr(94) + newblockHANDL
                            End If

                            Dim name As String = masBLOCK2023(Form1.kolBLOK, 0) + masBLOCK2023(Form1.kolBLOK, 1)
                            ' The name (column 0 + column 1) is split back into prefix and number
                            ' at its first digit run. Examples: "ОП12" gives "ОП" and "12";
                            ' "ОП1/2" gives "ОП" and "1/2"; "12/3" starts with a digit, so column
                            ' 1 keeps the whole name. A name with no digits makes search(0) throw,
                            ' and the outer Catch then deletes the hidden new block, tells the user
                            ' and ends the whole loop.
                            Dim pattern As String = "[0-9]+(\[0-9]+)?"
                            Dim matches = Regex.Matches(name, pattern).Cast(Of Match)().Select(Function(M) M.Value)
                            Dim search As String() = matches.ToArray

                            If search.Length = 1 Then
                                ' With a single digit run, column 0 is the name with that run
                                ' removed wherever it occurs, so "А5Б" gives "АБ" and "5".
                                masBLOCK2023(501, 0) = name.Replace(search(0), "")
                                masBLOCK2023(501, 1) = search(0)
                            Else
                                ' With several runs, column 0 is the text before the first run.
                                ' Replace removes every copy of that prefix for column 1, so
                                ' "А1А2" gives "А" and "12".
                                masBLOCK2023(501, 0) = name.Substring(0, name.IndexOf(search(0)))
                                If Not name.IndexOf(search(0)) = 0 Then
                                    masBLOCK2023(501, 1) = name.Replace(name.Substring(0, name.IndexOf(search(0))), "")
                                Else
                                    masBLOCK2023(501, 1) = name
                                End If
                            End If

                            ' Row 501 is the new block's record. Columns are copied from the
                            ' current row except 8, 11, 26 to 31, 33 to 36, 38, 39 and 42, which
                            ' are set here.
                            masBLOCK2023(501, 2) = masBLOCK2023(Form1.kolBLOK, 2)
                            masBLOCK2023(501, 3) = masBLOCK2023(Form1.kolBLOK, 3)
                            masBLOCK2023(501, 4) = masBLOCK2023(Form1.kolBLOK, 4)
                            masBLOCK2023(501, 5) = masBLOCK2023(Form1.kolBLOK, 5)
                            masBLOCK2023(501, 6) = masBLOCK2023(Form1.kolBLOK, 6)
                            masBLOCK2023(501, 7) = masBLOCK2023(Form1.kolBLOK, 7)
                            ' Neighbour rows are matched on column 8 in the loops below. Row
                            ' kolBLOK keeps the old handle in that column.
                            masBLOCK2023(501, 8) = newblockHANDL
                            masBLOCK2023(501, 9) = masBLOCK2023(Form1.kolBLOK, 9)
                            masBLOCK2023(501, 10) = masBLOCK2023(Form1.kolBLOK, 10)
                            masBLOCK2023(501, 11) = ""
                            masBLOCK2023(501, 12) = masBLOCK2023(Form1.kolBLOK, 12)
                            masBLOCK2023(501, 13) = masBLOCK2023(Form1.kolBLOK, 13)
                            masBLOCK2023(501, 14) = masBLOCK2023(Form1.kolBLOK, 14)
                            masBLOCK2023(501, 15) = masBLOCK2023(Form1.kolBLOK, 15)
                            masBLOCK2023(501, 16) = masBLOCK2023(Form1.kolBLOK, 16)
                            masBLOCK2023(501, 17) = masBLOCK2023(Form1.kolBLOK, 17)
                            masBLOCK2023(501, 18) = masBLOCK2023(Form1.kolBLOK, 18)
                            masBLOCK2023(501, 19) = masBLOCK2023(Form1.kolBLOK, 19)
                            masBLOCK2023(501, 20) = masBLOCK2023(Form1.kolBLOK, 20)
                            masBLOCK2023(501, 21) = masBLOCK2023(Form1.kolBLOK, 21)

                            Try
                                ' The entity in column 21 is updated. For "Основная трасса" and
                                ' "Кабельное освещение" rows the new handle goes to xdata slot 2
                                ' or column 22. For other types it is swapped into the '^' list in
                                ' slot 3 or column 23.
                                If Not masBLOCK2023(501, 21) = "" Then
                                    If masBLOCK2023(Form1.kolBLOK, 32) = "Основная трасса" Or masBLOCK2023(Form1.kolBLOK, 32) = "Кабельное освещение" Then
                                        ' HandleToObject throws for a handle not in the drawing,
                                        ' and the outer Try then skips the rest of the column 21
                                        ' update.
                                        Dim ent As Object = Form1.Activdoc.HandleToObject(masBLOCK2023(501, 21))

                                        If ent.ObjectName = "AcDbBlockReference" Then
                                            Dim blockName As String = ent.EffectiveName
                                            If blockName = "Блок_Опора_Нилед" Then
                                                ' The xdata is rewritten whole: group code 1001 for
                                                ' the application name, then five 1000 strings. The
                                                ' current values are read first so that only one
                                                ' slot changes; this needs at least six existing
                                                ' KVL_proekt values.
                                                Dim xRegCode() As Short = {1001, 1000, 1000, 1000, 1000, 1000}
                                                Dim xRegValue(5)

                                                Dim eType2 As Object = Nothing
                                                Dim eData2 As Object = Nothing
                                                ent.GetXData("KVL_proekt", eType2, eData2)

                                                xRegValue(0) = "KVL_proekt"
                                                xRegValue(1) = eData2(1)
                                                xRegValue(2) = newblockHANDL
                                                xRegValue(3) = eData2(3)
                                                xRegValue(4) = eData2(4)
                                                xRegValue(5) = eData2(5)

                                                ent.SetXData(xRegCode, xRegValue)
                                                ent.Update()
                                            Else
                                                Try
                                                    ' Other block references go through row 500:
                                                    ' InfoBLOCK2023 is called for ent, one column of row
                                                    ' 500 is set to the new handle and SOHRAN2023 is
                                                    ' called with ent and row 500. A failing
                                                    ' InfoBLOCK2023 is ignored.
                                                    InfoBLOCK2023(ent, 500)
                                                Catch ex As Exception

                                                End Try
                                                masBLOCK2023(500, 22) = newblockHANDL
                                                SOHRAN2023(ent, 500)
                                            End If

                                            Try
                                                ' The first row among 1 to Kolvl whose column 8
                                                ' equals the neighbour handle gets the new handle in
                                                ' column 22, so later passes that read that row see
                                                ' it.
                                                For j As Integer = 1 To Kolvl
                                                    If masBLOCK2023(501, 21) = masBLOCK2023(j, 8) Then
                                                        masBLOCK2023(j, 22) = newblockHANDL
                                                        Exit For
                                                    End If
                                                Next
                                            Catch ex As Exception

                                            End Try
                                        End If
                                    Else
                                        ' For other route types, the old handle from column 8 of
                                        ' the current row is swapped by ZamenitHandle into xdata
                                        ' slot 3 or column 23.
                                        Dim ent As Object = Form1.Activdoc.HandleToObject(masBLOCK2023(501, 21))
                                        If ent.ObjectName = "AcDbBlockReference" Then
                                            Dim blockName As String = ent.EffectiveName
                                            If blockName = "Блок_Опора_Нилед" Then
                                                Dim xRegCode() As Short = {1001, 1000, 1000, 1000, 1000, 1000}
                                                Dim xRegValue(5)

                                                Dim eType2 As Object = Nothing
                                                Dim eData2 As Object = Nothing
                                                ent.GetXData("KVL_proekt", eType2, eData2)

                                                xRegValue(0) = "KVL_proekt"
                                                xRegValue(1) = eData2(1)
                                                xRegValue(2) = eData2(2)
                                                ' Only a whole entry of the '^' list equal to the old
                                                ' handle is swapped.
                                                xRegValue(3) = ZamenitHandle(eData2(3).ToString, masBLOCK2023(Form1.kolBLOK, 8), newblockHANDL)
                                                xRegValue(4) = eData2(4)
                                                xRegValue(5) = eData2(5)

                                                ent.SetXData(xRegCode, xRegValue)
                                                ent.Update()
                                            Else
                                                Try
                                                    InfoBLOCK2023(ent, 500)
                                                Catch ex As Exception

                                                End Try
                                                masBLOCK2023(500, 23) = ZamenitHandle(masBLOCK2023(500, 23), masBLOCK2023(Form1.kolBLOK, 8), newblockHANDL)
                                                SOHRAN2023(ent, 500)
                                            End If
                                        End If

                                        Try
                                            ' Unlike the main-route branch, this table patch runs
                                            ' whatever the entity type.
                                            For j As Integer = 1 To Kolvl
                                                If masBLOCK2023(501, 21) = masBLOCK2023(j, 8) Then
                                                    masBLOCK2023(j, 23) = ZamenitHandle(masBLOCK2023(j, 23), masBLOCK2023(Form1.kolBLOK, 8), newblockHANDL)
                                                    Exit For
                                                End If
                                            Next
                                        Catch ex As Exception

                                        End Try
                                    End If
                                End If
                            Catch ex As Exception

                            End Try

                            ' The entity named in column 22 gets the new handle in xdata slot 1
                            ' or, through row 500, in column 21. The matching table row's column
                            ' 21 is updated too.
                            masBLOCK2023(501, 22) = masBLOCK2023(Form1.kolBLOK, 22)
                            Try
                                If Not masBLOCK2023(501, 22) = "" Then
                                    Dim ent As Object = Form1.Activdoc.HandleToObject(masBLOCK2023(501, 22))

                                    If ent.ObjectName = "AcDbBlockReference" Then
                                        Dim blockName As String = ent.EffectiveName
                                        If blockName = "Блок_Опора_Нилед" Then
                                            Dim xRegCode() As Short = {1001, 1000, 1000, 1000, 1000, 1000}
                                            Dim xRegValue(5)

                                            Dim eType2 As Object = Nothing
                                            Dim eData2 As Object = Nothing
                                            ent.GetXData("KVL_proekt", eType2, eData2)

                                            xRegValue(0) = "KVL_proekt"
                                            xRegValue(1) = newblockHANDL
                                            xRegValue(2) = eData2(2)
                                            xRegValue(3) = eData2(3)
                                            xRegValue(4) = eData2(4)
                                            xRegValue(5) = eData2(5)

                                            ent.SetXData(xRegCode, xRegValue)
                                            ent.Update()
                                        Else
                                            Try
                                                InfoBLOCK2023(ent, 500)
                                            Catch ex As Exception

                                            End Try
                                            masBLOCK2023(500, 21) = newblockHANDL
                                            SOHRAN2023(ent, 500)
                                        End If

                                        Try
                                            For j As Integer = 1 To Kolvl
                                                If masBLOCK2023(501, 22) = masBLOCK2023(j, 8) Then
                                                    masBLOCK2023(j, 21) = newblockHANDL
                                                    Exit For
                                                End If
                                            Next
                                        Catch ex As Exception

                                        End Try
                                    End If
                                End If
                            Catch ex As Exception

                            End Try

                            masBLOCK2023(501, 23) = masBLOCK2023(Form1.kolBLOK, 23)
                            Try
                                If Not masBLOCK2023(501, 23) = "" Then
                                    ' Each '^' entry is handled like column 22. Each has its own
                                    ' Try, so an unresolvable handle is skipped and the rest still
                                    ' run.
                                    Dim massiiv() As String = masBLOCK2023(501, 23).Split("^")

                                    Try
                                        For i2 As Integer = 0 To massiiv.Length - 1
                                            Try
                                                Dim ent As Object = Form1.Activdoc.HandleToObject(massiiv(i2))

                                                If ent.ObjectName = "AcDbBlockReference" Then
                                                    Dim blockName As String = ent.EffectiveName
                                                    If blockName = "Блок_Опора_Нилед" Then
                                                        Dim xRegCode() As Short = {1001, 1000, 1000, 1000, 1000, 1000}
                                                        Dim xRegValue(5)

                                                        Dim eType2 As Object = Nothing
                                                        Dim eData2 As Object = Nothing
                                                        ent.GetXData("KVL_proekt", eType2, eData2)

                                                        xRegValue(0) = "KVL_proekt"
                                                        xRegValue(1) = newblockHANDL
                                                        xRegValue(2) = eData2(2)
                                                        xRegValue(3) = eData2(3)
                                                        xRegValue(4) = eData2(4)
                                                        xRegValue(5) = eData2(5)

                                                        ent.SetXData(xRegCode, xRegValue)
                                                        ent.Update()
                                                    Else
                                                        Try
                                                            InfoBLOCK2023(ent, 500)
                                                        Catch ex As Exception

                                                        End Try
                                                        masBLOCK2023(500, 21) = newblockHANDL
                                                        SOHRAN2023(ent, 500)
                                                    End If

                                                    Try
                                                        For j As Integer = 1 To Kolvl
                                                            If massiiv(i2) = masBLOCK2023(j, 8) Then
                                                                masBLOCK2023(j, 21) = newblockHANDL
                                                                Exit For
                                                            End If
                                                        Next
                                                    Catch ex As Exception

                                                    End Try
                                                End If
                                            Catch ex As Exception

                                            End Try
                                        Next
                                    Catch ex As Exception

                                    End Try
                                End If
                            Catch ex As Exception

                            End Try

                            masBLOCK2023(501, 24) = masBLOCK2023(Form1.kolBLOK, 24)
                            masBLOCK2023(501, 25) = masBLOCK2023(Form1.kolBLOK, 25)
                            ' Columns 26 to 31 store the computed construction. toolp is stored ×
                            ' 1000 as text, so 0.4 gives "400", and a branch row's 0.0001 gives
                            ' 0.1 formatted by the current culture.
                            masBLOCK2023(501, 26) = Stoika
                            masBLOCK2023(501, 27) = Form12
                            masBLOCK2023(501, 28) = Form22
                            masBLOCK2023(501, 29) = k1
                            masBLOCK2023(501, 30) = k2
                            masBLOCK2023(501, 31) = CStr(toolp * 1000)

                            masBLOCK2023(501, 32) = masBLOCK2023(Form1.kolBLOK, 32)
                            masBLOCK2023(501, 33) = "1"
                            masBLOCK2023(501, 34) = "1"
                            masBLOCK2023(501, 35) = "1"
                            Try
                                ' If the old block's attribute 0 was hidden, attribute 7 is hidden
                                ' too and column 35 becomes "0".
                                If Form1.varAttributesBlPAM(0).invisible = True Then
                                    varAttributes(7).invisible = True
                                    masBLOCK2023(501, 35) = "0"
                                End If
                            Catch ex As Exception

                            End Try
                            masBLOCK2023(501, 36) = "1"
                            masBLOCK2023(501, 37) = masBLOCK2023(Form1.kolBLOK, 37)
                            ' The angles are stored after doubling and clearing, so a doubled
                            ' Ugol1fz of 1.0 stores "1000".
                            masBLOCK2023(501, 38) = CStr(Ugol1fz * 1000)
                            masBLOCK2023(501, 39) = CStr(Ugol2fz * 1000)
                            masBLOCK2023(501, 40) = masBLOCK2023(Form1.kolBLOK, 40)
                            masBLOCK2023(501, 41) = masBLOCK2023(Form1.kolBLOK, 41)
                            masBLOCK2023(501, 42) = "1"
                            masBLOCK2023(501, 50) = masBLOCK2023(Form1.kolBLOK, 50)

                            ' The record is saved before the block is shown, and the old block is
                            ' deleted last. A failure up to that delete leaves the old block in
                            ' the drawing.
                            SOHRAN2023(newBlock, 501)
                            newBlock.Visible = True
                            ' Cleared once the block is shown, so a later failure, including the
                            ' old block's delete, no longer removes this finished block.
                            tekushiiBlock = Nothing

                            newBlock.Update

                            Form1.BlockPAM.Delete

                        Next
                    Catch ex As Exception
                        Try
                            ' Only a still-hidden new block is deleted, then the message is shown.
                            ' The loop does not resume, so later rows keep their old blocks.
                            If tekushiiBlock IsNot Nothing Then tekushiiBlock.Delete()
                        Catch
                        End Try
                        MsgBox("Замена опор прервана: " & ex.Message, vbCritical + vbSystemModal, "Ошибка")
                    End Try
                    ' The layer is locked again after every support is processed. The jump to
                    ' Zavershenie skips this and relocks the layer before it jumps.
                    Try
                        Form1.Activdoc.Layers.Item("Блок_атрибут").Lock = True
                    Catch ex As Exception

                    End Try
                    ProgressBar1.Visible = False
                    ProgressBar1.Value = 0

                    Try
                        ' Each handle becomes a "(handent …)" line ending in a carriage return,
                        ' and the extra return after the list ends _SELECT. NanoCAD skips the
                        ' selection.
                        Dim spisokHandl() As String = MASIV100.Split(Chr(94))
                        Dim newZapros As String = ""
                        For i1 As Integer = 0 To spisokHandl.Length - 1
                            newZapros = newZapros + "(handent " & Chr(34) & spisokHandl(i1) & Chr(34) & ")" + vbCr
                        Next
                        If Form1.progIDstr <> "NanoCAD.Application" Then
                            Try
                                ' PICKADD is set to 2 when it differs, so each entity is added to
                                ' the selection. The old value is not restored.
                                Dim pick As Object = Form1.Activdoc.GetVariable("PICKADD")
                                If pick <> CShort(2) Then Form1.Activdoc.SetVariable("PICKADD", CShort(2))
                            Catch ex As Exception

                            End Try
                            Form1.Activdoc.SendCommand("_SELECT" + vbCr + newZapros + vbCr)
                        End If
                        ' Reset after the selection step, on NanoCAD as well.
                        Form1.KOLObhandle = 0
                    Catch ex As Exception

                    End Try
                    ' Also reached after the loop's catch, because that catch does not leave this
                    ' branch.
                    Timer1.Start()
                    Try
                        ' Random.Next with equal bounds returns that bound, so 2000 and a height
                        ' of 100 are used each time.
                        Dim uiib As New ToastForm(rng.Next(2000, 2000), "Команда выполнена УСПЕШНО!!!")
                        uiib.Height = rng.Next(100, 100)
                        uiib.Show()
                    Catch ex As Exception
                    End Try
                End If
            Catch ef As Exception
                ' Catches errors in this branch outside the loop's own Try; it restarts Timer1 and
                ' resets the bar.
                Timer1.Start()
                ProgressBar1.Visible = False
                ProgressBar1.Value = 0
            End Try

        Catch ex As Exception
            ' Last fallback; Timer1 is not restarted here.
            ProgressBar1.Visible = False
            ProgressBar1.Value = 0
        End Try
Zavershenie:
        ' Both the normal path and the GoTo on template failure end here.
        ProgressBar1.Visible = False
        ProgressBar1.Value = 0
    End Sub

    ''' <summary>
    ''' Example: "1A^2B^1A2" with stary "1A" and novy "3C" gives "3C^2B^1A2", because "1A2" is not
    ''' an exact match. Every equal entry is replaced and order is kept. A list without stary comes
    ''' back unchanged. An empty list splits into one empty entry, so an empty stary turns "" into
    ''' novy. A Nothing list throws on Split, which the callers' Try blocks absorb.
    ''' </summary>
    Private Function ZamenitHandle(spisok As String, stary As String, novy As String) As String
        Dim chasti() As String = spisok.Split(Chr(94))
        For n As Integer = 0 To chasti.Length - 1
            If chasti(n) = stary Then chasti(n) = novy
        Next
        Return String.Join(Chr(94), chasti)
    End Function

End Class

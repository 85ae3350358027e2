' Polls the running CAD application on each tick and refreshes this properties form from the
' document's pickfirst selection. It first attaches by Form1.progIDstr and checks that the
' application is idle. A single selected object is then loaded through FunctionKABEL,
' FunctionTRUBA, FunctionGNB, FunctionVOZDUH, FunctionVOZDUH23 or FunctionPMLINE, chosen by its
' type. A still-selected support block only has its leader brought back in step, and a larger
' selection is classified, totalled and sorted. State carried between ticks lives in Form1 fields
' (Obhandle, Obhandle100, KOLObhandle, KOLSelHandles, koffBL, kolBLOK, BlockPAM) and in form
' fields such as koff, Kolvl, vinX, vinY and the length totals, and every path ends at PASS2.
Imports System.Runtime.InteropServices
Imports System.Text.RegularExpressions

Partial Public Class Корректировка_новая
    Inherits Form

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick

        ' Everything sits in this Try with an empty Catch, so any COM or conversion error ends the
        ' tick silently. The next tick starts again from the attachment below, and only the PASS2
        ' reset after the Try is reached in all cases.
        Try
            ' koff is 1 for the whole tick and returns to 0 near the end. The text-box writes
            ' further down also set it to 1 before and 0 after, so any code reading koff sees 1
            ' while this handler is filling fields.
            koff = 1

            Try


                ' Each of the four ProgIDs is handled the same way. Marshal.GetActiveObject takes
                ' the running instance registered under the ProgID, and its ActiveDocument becomes
                ' Form1.Activdoc. If no instance is running or no document can be read, the jump
                ' to PASS2 skips the tick. When progIDstr matches none of the four, the Activdoc
                ' from earlier ticks is used unchanged.
                If Form1.progIDstr = "AutoCAD.Application" Then
                    Try
                        Form1.AcadApp = Marshal.GetActiveObject(Form1.progIDstr)
                        Form1.Activdoc = Form1.AcadApp.ActiveDocument
                    Catch ex As Exception
                        GoTo PASS2
                    End Try
                    Try
                        ' A CAD that is not quiescent is busy, for example inside a command, so
                        ' the tick is skipped rather than reading a selection that is still
                        ' changing. If the state query itself throws, the empty Catch lets
                        ' processing go on.
                        If Form1.AcadApp.GetAcadState.IsQuiescent = False Then
                            GoTo PASS2
                        End If
                    Catch ex As Exception

                    End Try
                End If
                If Form1.progIDstr = "NanoCAD.Application" Then
                    Try
                        Form1.AcadApp = Marshal.GetActiveObject(Form1.progIDstr)
                        Form1.Activdoc = Form1.AcadApp.ActiveDocument
                    Catch ex As Exception
                        GoTo PASS2
                    End Try
                    Try
                        ' NanoCAD exposes the idle state through GetState rather than
                        ' GetAcadState; the rest of the check is identical.
                        If Form1.AcadApp.GetState.IsQuiescent = False Then
                            GoTo PASS2
                        End If
                    Catch ex As Exception

                    End Try
                End If
                If Form1.progIDstr = "BricscadApp.AcadApplication" Then
                    Try
                        Form1.AcadApp = Marshal.GetActiveObject(Form1.progIDstr)
                        Form1.Activdoc = Form1.AcadApp.ActiveDocument
                    Catch ex As Exception
                        GoTo PASS2
                    End Try
                    Try
                        If Form1.AcadApp.GetAcadState.IsQuiescent = False Then
                            GoTo PASS2
                        End If
                    Catch ex As Exception

                    End Try
                End If
                If Form1.progIDstr = "ZWCAD.Application" Then
                    Try
                        Form1.AcadApp = Marshal.GetActiveObject(Form1.progIDstr)
                        Form1.Activdoc = Form1.AcadApp.ActiveDocument
                    Catch ex As Exception
                        GoTo PASS2
                    End Try
                    Try
                        If Form1.AcadApp.GetAcadState.IsQuiescent = False Then
                            GoTo PASS2
                        End If
                    Catch ex As Exception

                    End Try
                End If

            Catch ex As Exception
            End Try

' MET is also the restart point used from inside the multi-selection loop when the selection count
' changes while it is being read.
MET:
            ' Three cases follow: exactly one selected object, more than one, and none (the final
            ' Else). The count is read from the live pickfirst set on each tick that reaches MET.
            If Form1.Activdoc.PickfirstSelectionSet.Count = 1 Then
                Me.Text = "СВОЙСТВА"
                ' Form1.Obhandle holds the handle string last loaded, so a single object is loaded
                ' only when its handle differs. While the same object stays selected, the Else
                ' below only keeps the leader of a support block in step with the drawing.
                If Form1.Activdoc.PickfirstSelectionSet.Item(0).Handle <> Form1.Obhandle Then
                    SplitContainer1.Visible = False
                    CHISTKA()
                    ToolStripButton1.Visible = False
                    Dim ent As Object
                    Dim itemNames As String
                    ent = Form1.Activdoc.PickfirstSelectionSet.Item(0) 'объект, на который указывает object 

                    ' BlockPAM keeps the selected entity for later ticks; the same-object branch
                    ' below reads its InsertionPoint and calls its Update.
                    Form1.BlockPAM = ent
                    ' EffectiveName gives the block definition's name even when a dynamic
                    ' reference carries an anonymous name, so each known block name picks its
                    ' routine. koffBL records the kind loaded (1 cable line, 2 coupling, 4 pipe, 3
                    ' GNB, 5 and 50 the two support blocks), and kolBLOK 1 marks a single-object
                    ' load. A block with any other name loads no routine.
                    If ent.ObjectName = "AcDbBlockReference" Then 'если это вставка блока, то...
                        itemNames = ent.EffectiveName
                        If itemNames = "Кабельная линия" Then
                            Form1.koffBL = 1
                            Form1.kolBLOK = 1
                            FunctionKABEL(ent)
                            ToolStripSplitButton8.Visible = True
                            TabControl2.SelectedIndex = 0
                        End If
                        If itemNames = "Муфта" Then
                            Form1.koffBL = 2
                            Form1.kolBLOK = 1
                            FunctionKABEL(ent)
                            ToolStripSplitButton8.Visible = True
                            TabControl2.SelectedIndex = 0
                        End If
                        If itemNames = "Труба" Then
                            Form1.koffBL = 4
                            Form1.kolBLOK = 1
                            FunctionTRUBA(ent)
                            ToolStripSplitButton8.Visible = False
                            ToolStripSplitButton8T.Visible = True
                            TabControl2.SelectedIndex = 0
                        End If
                        If itemNames = "ГНБ" Then
                            Form1.koffBL = 3
                            Form1.kolBLOK = 1
                            FunctionGNB(ent)
                            ToolStripSplitButton8.Visible = False
                            ToolStripSplitButton8T.Visible = True
                            TabControl2.SelectedIndex = 0
                        End If
                        If itemNames = "Блок_Опора_Нилед" Then
                            Form1.koffBL = 5
                            Form1.kolBLOK = 1
                            FunctionVOZDUH(ent)
                            ' The two support kinds switch to tab 1 and show ToolStripButton4,
                            ' while the cable, pipe and GNB kinds use tab 0.
                            TabControl2.SelectedIndex = 1
                            ToolStripButton4.Visible = True
                        End If
                        If itemNames = "Блок_ЛЭП_ПРО_Опора2023" Then
                            Form1.koffBL = 50
                            Form1.kolBLOK = 1
                            FunctionVOZDUH23(ent)
                            TabControl2.SelectedIndex = 1
                            ToolStripButton4.Visible = True
                        End If
                    Else
                        TabControl2.SelectedIndex = 0
                        ' Polylines and multilines share FunctionPMLINE. Any other entity type
                        ' hides the panel, puts the prompt into the dropdown and sets Form1.koff1
                        ' to 1.
                        If ent.ObjectName = "AcDbPolyline" Or ent.ObjectName = "AcDbMline" Then 'если полилиния, то...
                            Form1.kolBLOK = 1
                            FunctionPMLINE(ent)
                            ToolStripSplitButton8.Visible = True
                        Else
                            SplitContainer1.Visible = False
                            ToolStripDropDownButton1.DropDown.Items.Clear()
                            ToolStripDropDownButton1.Text = "Выберите элемент КВЛ на трассе!"
                            Form1.koff1 = 1
                        End If
                    End If

                Else
                    ' For a loaded koffBL 5 support, dynamic property 0 is the leader length. When
                    ' Label32 already shows a value that no longer matches it, the label is
                    ' refreshed and the leader rebuilt. The "0.0" format is followed by swapping
                    ' any point for a comma, so 12.34 shows as "L=12,3". An empty Label32 skips
                    ' the comparison entirely.
                    If Form1.koffBL = 5 Then
                        If Label32.Text <> "" Then
                            If Label32.Text <> "L=" + Format(Form1.vardynamicblockpropertiesBlPAM.Item(0).value, "0.0").Replace(".", ",") Then
                                Label32.Text = "L=" + Format(Form1.vardynamicblockpropertiesBlPAM.Item(0).value, "0.0").Replace(".", ",")


                                Try
                                    ' FunLvinoska rebuilds the leader from the attribute array,
                                    ' dynamic property array and block reference kept in Form1.
                                    Form1.FunLvinoska(Form1.varAttributesBlPAM, Form1.vardynamicblockpropertiesBlPAM, Form1.BlockPAM, 1, "")
                                    If Form1.progIDstr = "AutoCAD.Application" Then
                                        Dim stroka As String = My.Settings.Выноскадлины
                                        ' With the Выноскадлины setting at 0 under AutoCAD, the
                                        ' object whose handle is in Obhandle100 is selected again
                                        ' by sending _SELECT with a (handent "...") expression. A
                                        ' setting that is not a number makes CDbl throw, and the
                                        ' Catch then skips the Update as well.
                                        If CDbl(stroka) = 0 Then
                                            Try
                                                Dim stro = "(handent " + Chr(34) + Form1.Obhandle100 + Chr(34) + ")" + Chr(13)
                                                Form1.Activdoc.SendCommand("_SELECT" + Chr(13) + stro + Chr(13))
                                            Catch ex As Exception

                                            End Try
                                        End If
                                    End If

                                    Form1.BlockPAM.Update() 'обновление вставленного объекта, чтобы отображались изменения
                                Catch ex As Exception

                                End Try


                                'поворот выноски
                                Try
                                    ' The leader's second node is the insertion point moved by
                                    ' length property 0 along angle property 1, in radians. For
                                    ' example, a length of 10 at angle π/2 from insertion (5, 5)
                                    ' gives (5, 15). Only X and Y are set, so the end point's Z
                                    ' stays 0.
                                    Dim vstinsentDQD(2) As Double
                                    Dim vstinsentPQD(2) As Double
                                    vstinsentPQD = Form1.BlockPAM.InsertionPoint ' вставка точка блока
                                    vstinsentDQD(0) = vstinsentPQD(0) + Form1.vardynamicblockpropertiesBlPAM.Item(0).value * Math.Cos(Form1.vardynamicblockpropertiesBlPAM.Item(1).value)
                                    vstinsentDQD(1) = vstinsentPQD(1) + Form1.vardynamicblockpropertiesBlPAM.Item(0).value * Math.Sin(Form1.vardynamicblockpropertiesBlPAM.Item(1).value)
                                    ' определяем второй узел выноски
                                    Dim alfa As Double = 0

                                    ' NanoCAD takes the angle from a temporary line drawn between
                                    ' the two points, read and then deleted; the other CADs use
                                    ' Utility.AngleFromXAxis. Either way alfa is the leader
                                    ' direction measured from the X axis, and it stays 0 if the
                                    ' NanoCAD line cannot be made.
                                    If Form1.progIDstr = "NanoCAD.Application" Then
                                        Try
                                            Dim objElement As Object = Form1.Activdoc.ModelSpace.AddLine(vstinsentPQD, vstinsentDQD)
                                            alfa = objElement.Angle
                                            objElement.delete()
                                        Catch ex As Exception

                                        End Try
                                    Else
                                        alfa = Form1.Activdoc.Utility.AngleFromXAxis(vstinsentPQD, vstinsentDQD)
                                    End If
                                    ' Property 17 receives that direction plus the form field
                                    ' deltaUg, so the rotation follows the leader.
                                    Form1.vardynamicblockpropertiesBlPAM.Item(17).value = deltaUg + alfa

                                Catch ex As Exception

                                End Try

                            End If
                        End If
                    End If

                    ' For a koffBL 50 support the leader is updated only when column 26 of its
                    ' masBLOCK2023 row (row kolBLOK, which is 1 here) does not contain "только
                    ' опора". The vinX/vinY check after this If runs in both cases.
                    If Form1.koffBL = 50 Then
                        If masBLOCK2023(Form1.kolBLOK, 26).Contains("только опора") = False Then


                            If Label32.Text <> "L=" + Format(Form1.vardynamicblockpropertiesBlPAM.Item(0).value, "0.0").Replace(".", ",") Then
                                Label32.Text = "L=" + Format(Form1.vardynamicblockpropertiesBlPAM.Item(0).value, "0.0").Replace(".", ",")


                                'поворот выноски от угла линии
                                Dim vstinsentDQD(2) As Double
                                Dim vstinsentPQD(2) As Double
                                ' Here the second node is the insertion point plus the offsets
                                ' held in properties 61 and 62. For example, insertion (100, 50)
                                ' with offsets (3, -4) gives (103, 46).
                                vstinsentPQD = Form1.BlockPAM.InsertionPoint ' вставка точка блока
                                vstinsentDQD(0) = Form1.vardynamicblockpropertiesBlPAM.Item(61).value + vstinsentPQD(0)
                                vstinsentDQD(1) = Form1.vardynamicblockpropertiesBlPAM.Item(62).value + vstinsentPQD(1)
                                ' определяем второй узел выноски
                                Dim alfa As Double = 0

                                If Form1.progIDstr = "NanoCAD.Application" Then
                                    Try
                                        Dim objElement As Object = Form1.Activdoc.ModelSpace.AddLine(vstinsentPQD, vstinsentDQD)
                                        alfa = objElement.Angle
                                        objElement.delete()
                                    Catch ex As Exception

                                    End Try
                                Else
                                    alfa = Form1.Activdoc.Utility.AngleFromXAxis(vstinsentPQD, vstinsentDQD)
                                End If

                                ' With a non-zero Выноскадлины, the "Блок_атрибут" layer is
                                ' unlocked for the FunLvinoska2023 call and locked again
                                ' afterwards. With 0, the layer is left as it is, and under
                                ' AutoCAD the object in Obhandle100 is selected again instead.
                                Try
                                    Dim stroka As String = My.Settings.Выноскадлины
                                    If CDbl(stroka) <> 0 Then
                                        Form1.Activdoc.Layers.item("Блок_атрибут").Lock = False
                                    End If


                                    Form1.FunLvinoska2023(Form1.varAttributesBlPAM, Form1.vardynamicblockpropertiesBlPAM, Form1.BlockPAM, 1, "")
                                    If CDbl(stroka) <> 0 Then
                                        Form1.Activdoc.Layers.item("Блок_атрибут").Lock = True
                                    End If


                                    If Form1.progIDstr = "AutoCAD.Application" Then
                                        If CDbl(stroka) = 0 Then
                                            Try
                                                Dim stro = "(handent " + Chr(34) + Form1.Obhandle100 + Chr(34) + ")" + Chr(13)
                                                Form1.Activdoc.SendCommand("_SELECT" + Chr(13) + stro + Chr(13))
                                            Catch ex As Exception

                                            End Try
                                        End If
                                    End If

                                    Form1.BlockPAM.Update() 'обновление вставленного объекта, чтобы отображались изменения
                                Catch ex As Exception

                                End Try

                                ' Attributes 2 and 7 are turned to the leader direction with the
                                ' "Блок_атрибут" layer unlocked. The layer is then locked,
                                ' whatever the Выноскадлины setting is.
                                Try

                                    Try
                                        Form1.Activdoc.Layers.item("Блок_атрибут").Lock = False
                                    Catch ex As Exception

                                    End Try

                                    Try
                                        Form1.varAttributesBlPAM(2).Rotation = alfa
                                        Form1.varAttributesBlPAM(7).Rotation = alfa

                                        ' Directions above π/2 and up to 3π/2 are turned back by π
                                        ' so the text does not read upside down. For alfa = 3.49
                                        ' (about 200°) the rotation becomes 0.35 (about 20°).
                                        If alfa > Math.PI / 2 And alfa <= 3 * Math.PI / 2 Then
                                            Form1.varAttributesBlPAM(2).Rotation = Form1.varAttributesBlPAM(2).Rotation - Math.PI
                                            Form1.varAttributesBlPAM(7).Rotation = Form1.varAttributesBlPAM(7).Rotation - Math.PI
                                        End If
                                    Catch ex As Exception

                                    End Try

                                    Try
                                        Form1.Activdoc.Layers.item("Блок_атрибут").Lock = True
                                    Catch ex As Exception

                                    End Try

                                Catch ex As Exception

                                End Try

                                Try
                                    ' Property 28 gets deltaUg plus the direction in its own Try,
                                    ' so a failure here does not undo the attribute rotation.
                                    Form1.vardynamicblockpropertiesBlPAM.Item(28).value = deltaUg + alfa
                                Catch ex As Exception

                                End Try

                            End If


                        End If
                        Try


                            ' vinX and vinY cache properties 54 and 55 from an earlier tick. Only
                            ' when one of them changes is property 60 rewritten, as a Short: 0 for
                            ' a positive property 54, and 1 for zero or negative, so -2,5 gives 1.
                            If vinX <> Form1.vardynamicblockpropertiesBlPAM.Item(54).value Or vinY <> Form1.vardynamicblockpropertiesBlPAM.Item(55).value Then

                                If Form1.vardynamicblockpropertiesBlPAM.Item(54).value > 0 Then
                                    Form1.vardynamicblockpropertiesBlPAM.Item(60).value = CShort(0)

                                Else
                                    Form1.vardynamicblockpropertiesBlPAM.Item(60).value = CShort(1)
                                End If

                                vinX = Form1.vardynamicblockpropertiesBlPAM.Item(54).value
                                vinY = Form1.vardynamicblockpropertiesBlPAM.Item(55).value

                            End If
                        Catch ex As Exception

                        End Try

                    End If
                End If

            Else

                ' kolBLOK 2 marks that the selection is not a single object, both for several
                ' objects and for none.
                Form1.kolBLOK = 2

                ' Only a selection of two or more objects is processed here; an empty one falls to
                ' the final Else.
                If Form1.Activdoc.PickfirstSelectionSet.Count() > 1 Then
                    Label6V.Text = Label6V.Text
                    ' The selection is reprocessed only when its size or its handles differ from
                    ' the last one handled.
                    If Form1.KOLObhandle <> Form1.Activdoc.PickfirstSelectionSet.Count Or Form1.KOLSelHandles <> Form1.PickfirstHandles() Then

                        ' Once the selection differs, Kolvl restarts at 0 because the loop counts
                        ' supports again. The three dependent forms are closed before the new
                        ' selection is read.
                        Kolvl = 0
                        Спецификация.Close()
                        Корректировка_новая_геометрия.Close()
                        Корректировка_новая_Выбор.Close()

                        Form1.FunMASHTAB(Form1.Activdoc)

                        SplitContainer1.Visible = False
                        ToolStripDropDownButton1.DropDown.Items.Clear()
                        ToolStripDropDownButton1.Text = ""
                        ' Obhandle is emptied so that, after the loop, any non-empty handle list
                        ' built here counts as new at the check before the panels are filled.
                        Form1.Obhandle = ""
                        Dim kol As Integer = 0

                        Me.Text = "ИДЁТ ОБРАБОТКА ФАЙЛА КВЛ...!!!"

                        ' Count and handle list are stored before the loop. The loop compares the
                        ' live count against the stored one on each item, and later ticks compare
                        ' both to decide whether to process again.
                        Form1.KOLObhandle = Form1.Activdoc.PickfirstSelectionSet.Count
                        Form1.KOLSelHandles = Form1.PickfirstHandles()
                        ToolStripButton1.Visible = False
                        Dim obHandle As String = ""
                        CHISTKA()
                        Form1.SvoistvIZM = 1
                        DataGridView100.ReadOnly = True

                        Dim Lvse As Double = 0

                        Lvseplan = 0
                        Lvseust = 0

                        HtochkiKL = ""

                        ProgressBar1.Visible = True
                        ProgressBar1.Minimum = 0
                        ' The bar's maximum is the selection count and PerformStep adds one per
                        ' item, so the bar is full when the last item has been read.
                        ProgressBar1.Maximum = Form1.Activdoc.PickfirstSelectionSet.Count
                        ProgressBar1.Value = 0
                        ProgressBar1.Step = 1

                        Dim ent As Object
                        Dim itemNames As String
                        Dim JJK As Object
                        Try
                            For JJK = 0 To Form1.Activdoc.PickfirstSelectionSet.Count - 1
                                ProgressBar1.PerformStep() 'увеличение на единицу шкалы индикатора
                                Try
                                    ' The pickfirst count is read again for each item. If it no
                                    ' longer equals the stored count, the bar is reset and control
                                    ' jumps back to MET, which starts over with the current
                                    ' selection.
                                    If Form1.KOLObhandle <> Form1.Activdoc.PickfirstSelectionSet.Count Then
                                        ProgressBar1.Visible = False
                                        ProgressBar1.Value = 0
                                        GoTo MET
                                    End If
                                Catch ex As Exception

                                End Try

                                ent = Form1.Activdoc.PickfirstSelectionSet.Item(JJK) 'объект, на который указывает object 


                                ' Each recognised kind adds 1 to kol and appends its handle to
                                ' obHandle with "^" between handles, so "2A1" then "2B4" gives
                                ' "2A1^2B4". The dropdown text works as a running type. Empty text
                                ' takes the kind's label and loads the entity through its routine,
                                ' and the same label loads it again. Any other label becomes
                                ' "РАЗНЫЕ!", and once the selection is mixed each kind's label is
                                ' only added to the list if absent.
                                If ent.ObjectName = "AcDbBlockReference" Then 'если это вставка блока, то...
                                    itemNames = ent.EffectiveName
                                    If itemNames = "Кабельная линия" Then
                                        Form1.koffBL = 1
                                        kol = kol + 1
                                        If obHandle = "" Then
                                            obHandle = ent.Handle
                                        Else
                                            obHandle = obHandle + "^" + ent.Handle
                                        End If
                                        If ToolStripDropDownButton1.Text <> "РАЗНЫЕ!" Then
                                            If ToolStripDropDownButton1.Text = "" Then
                                                ToolStripDropDownButton1.Text = "Кабельная линия"
                                                ToolStripDropDownButton1.DropDown.Items.Add("Кабельная линия")

                                                FunctionKABEL(ent)
                                            Else
                                                ' Cable lines and couplings count as one kind:
                                                ' either label leaves the text unmixed, a coupling
                                                ' label is switched to "Кабельная линия", and
                                                ' FunctionKABEL loads the entity. A coupling
                                                ' followed by a line therefore shows "Кабельная
                                                ' линия", and a line followed by a coupling keeps
                                                ' it.
                                                If ToolStripDropDownButton1.Text <> "Кабельная линия" And ToolStripDropDownButton1.Text <> "Кабельная муфта" Then
                                                    ToolStripDropDownButton1.Text = "РАЗНЫЕ!"

                                                    Try
                                                        Dim YKYS As Integer = 0
                                                        ' A linear search of the dropdown list keeps each
                                                        ' label to one entry while the selection is mixed;
                                                        ' the same search repeats for every kind below.
                                                        For i As Integer = 0 To ToolStripDropDownButton1.DropDown.Items.Count - 1 'перебор элементов с текстом XXX
                                                            If ToolStripDropDownButton1.DropDown.Items(i).Text = "Кабельная линия" Then 'если найден пункт из списка с указанным именем
                                                                YKYS = 1
                                                                Exit For ' нашли и хватит
                                                            End If
                                                        Next

                                                        If YKYS = 0 Then
                                                            ToolStripDropDownButton1.DropDown.Items.Add("Кабельная линия")
                                                        End If


                                                    Catch ex As Exception

                                                    End Try
                                                Else

                                                    If ToolStripDropDownButton1.Text = "Кабельная муфта" Then
                                                        ToolStripDropDownButton1.Text = "Кабельная линия"
                                                    End If
                                                    FunctionKABEL(ent)
                                                End If
                                            End If
                                        Else
                                            Try
                                                Dim YKYS As Integer = 0
                                                For i As Integer = 0 To ToolStripDropDownButton1.DropDown.Items.Count - 1 'перебор элементов с текстом XXX
                                                    If ToolStripDropDownButton1.DropDown.Items(i).Text = "Кабельная линия" Then 'если найден пункт из списка с указанным именем
                                                        YKYS = 1
                                                        Exit For ' нашли и хватит
                                                    End If
                                                Next

                                                If YKYS = 0 Then
                                                    ToolStripDropDownButton1.DropDown.Items.Add("Кабельная линия")
                                                End If


                                            Catch ex As Exception

                                            End Try
                                        End If

                                    End If
                                    If itemNames = "Муфта" Then
                                        Form1.koffBL = 2
                                        kol = kol + 1
                                        If obHandle = "" Then
                                            obHandle = ent.Handle
                                        Else
                                            obHandle = obHandle + "^" + ent.Handle
                                        End If
                                        If ToolStripDropDownButton1.Text <> "РАЗНЫЕ!" Then
                                            If ToolStripDropDownButton1.Text = "" Then
                                                ToolStripDropDownButton1.Text = "Кабельная муфта"
                                                ToolStripDropDownButton1.DropDown.Items.Add("Кабельная муфта")

                                                FunctionKABEL(ent)
                                            Else
                                                ' A coupling keeps whichever cable label is already
                                                ' showing and is also loaded through FunctionKABEL.
                                                If ToolStripDropDownButton1.Text <> "Кабельная линия" And ToolStripDropDownButton1.Text <> "Кабельная муфта" Then
                                                    ToolStripDropDownButton1.Text = "РАЗНЫЕ!"

                                                    Try
                                                        Dim YKYS As Integer = 0
                                                        For i As Integer = 0 To ToolStripDropDownButton1.DropDown.Items.Count - 1 'перебор элементов с текстом XXX
                                                            If ToolStripDropDownButton1.DropDown.Items(i).Text = "Кабельная муфта" Then 'если найден пункт из списка с указанным именем
                                                                YKYS = 1
                                                                Exit For ' нашли и хватит
                                                            End If
                                                        Next

                                                        If YKYS = 0 Then
                                                            ToolStripDropDownButton1.DropDown.Items.Add("Кабельная муфта")
                                                        End If


                                                    Catch ex As Exception

                                                    End Try
                                                Else
                                                    FunctionKABEL(ent)
                                                End If
                                            End If
                                        Else
                                            Try
                                                Dim YKYS As Integer = 0
                                                For i As Integer = 0 To ToolStripDropDownButton1.DropDown.Items.Count - 1 'перебор элементов с текстом XXX
                                                    If ToolStripDropDownButton1.DropDown.Items(i).Text = "Кабельная муфта" Then 'если найден пункт из списка с указанным именем
                                                        YKYS = 1
                                                        Exit For ' нашли и хватит
                                                    End If
                                                Next

                                                If YKYS = 0 Then
                                                    ToolStripDropDownButton1.DropDown.Items.Add("Кабельная муфта")
                                                End If


                                            Catch ex As Exception

                                            End Try
                                        End If

                                    End If
                                    If itemNames = "Труба" Then
                                        ' koffBL is set to 2 for a pipe in a selection; it becomes
                                        ' 4 after the loop when the whole selection shares one
                                        ' pipe label.
                                        Form1.koffBL = 2
                                        kol = kol + 1
                                        If obHandle = "" Then
                                            obHandle = ent.Handle
                                        Else
                                            obHandle = obHandle + "^" + ent.Handle
                                        End If
                                        ' The pipe subtype comes from dynamic property 5. The
                                        ' three "Под дорогой" values give "Труба для автодороги",
                                        ' "4) С футляром d710" gives "Труба с футляром", and every
                                        ' other value gives "Трубный блок".
                                        Dim dynProps As Object = ent.GetDynamicBlockProperties
                                        Dim DDD As String = dynProps(5).value
                                        Dim TR As String = "Трубный блок"
                                        If DDD = "6) Под дорогой 1 Линия" Or DDD = "7) Под дорогой 2 Линии" Or DDD = "8) Под дорогой 3 Линии" Then
                                            TR = "Труба для автодороги"
                                        End If
                                        If DDD = "4) С футляром d710" Then
                                            TR = "Труба с футляром"
                                        End If

                                        ' Pipes compare the subtype label itself, so pipes of
                                        ' different subtypes make the selection "РАЗНЫЕ!".
                                        If ToolStripDropDownButton1.Text <> "РАЗНЫЕ!" Then
                                            If ToolStripDropDownButton1.Text = "" Then
                                                ToolStripDropDownButton1.Text = TR
                                                ToolStripDropDownButton1.DropDown.Items.Add(TR)

                                                FunctionTRUBA(ent)
                                            Else
                                                If ToolStripDropDownButton1.Text <> TR Then
                                                    ToolStripDropDownButton1.Text = "РАЗНЫЕ!"

                                                    Try
                                                        Dim YKYS As Integer = 0
                                                        For i As Integer = 0 To ToolStripDropDownButton1.DropDown.Items.Count - 1 'перебор элементов с текстом XXX
                                                            If ToolStripDropDownButton1.DropDown.Items(i).Text = TR Then 'если найден пункт из списка с указанным именем
                                                                YKYS = 1
                                                                Exit For ' нашли и хватит
                                                            End If
                                                        Next

                                                        If YKYS = 0 Then
                                                            ToolStripDropDownButton1.DropDown.Items.Add(TR)
                                                        End If


                                                    Catch ex As Exception

                                                    End Try
                                                Else
                                                    FunctionTRUBA(ent)
                                                End If
                                            End If
                                        Else
                                            Try
                                                Dim YKYS As Integer = 0
                                                For i As Integer = 0 To ToolStripDropDownButton1.DropDown.Items.Count - 1 'перебор элементов с текстом XXX
                                                    If ToolStripDropDownButton1.DropDown.Items(i).Text = TR Then 'если найден пункт из списка с указанным именем
                                                        YKYS = 1
                                                        Exit For ' нашли и хватит
                                                    End If
                                                Next

                                                If YKYS = 0 Then
                                                    ToolStripDropDownButton1.DropDown.Items.Add(TR)
                                                End If


                                            Catch ex As Exception

                                            End Try
                                        End If

                                    End If
                                    ' GNB blocks appear under the label "Закрытый переход", with
                                    ' koffBL 3.
                                    If itemNames = "ГНБ" Then
                                        Form1.koffBL = 3
                                        kol = kol + 1
                                        If obHandle = "" Then
                                            obHandle = ent.Handle
                                        Else
                                            obHandle = obHandle + "^" + ent.Handle
                                        End If
                                        If ToolStripDropDownButton1.Text <> "РАЗНЫЕ!" Then
                                            If ToolStripDropDownButton1.Text = "" Then
                                                ToolStripDropDownButton1.Text = "Закрытый переход"
                                                ToolStripDropDownButton1.DropDown.Items.Add("Закрытый переход")

                                                FunctionGNB(ent)
                                            Else
                                                If ToolStripDropDownButton1.Text <> "Закрытый переход" Then
                                                    ToolStripDropDownButton1.Text = "РАЗНЫЕ!"

                                                    Try
                                                        Dim YKYS As Integer = 0
                                                        For i As Integer = 0 To ToolStripDropDownButton1.DropDown.Items.Count - 1 'перебор элементов с текстом XXX
                                                            If ToolStripDropDownButton1.DropDown.Items(i).Text = "Закрытый переход" Then 'если найден пункт из списка с указанным именем
                                                                YKYS = 1
                                                                Exit For ' нашли и хватит
                                                            End If
                                                        Next

                                                        If YKYS = 0 Then
                                                            ToolStripDropDownButton1.DropDown.Items.Add("Закрытый переход")
                                                        End If


                                                    Catch ex As Exception

                                                    End Try
                                                Else
                                                    FunctionGNB(ent)
                                                End If
                                            End If
                                        Else
                                            Try
                                                Dim YKYS As Integer = 0
                                                For i As Integer = 0 To ToolStripDropDownButton1.DropDown.Items.Count - 1 'перебор элементов с текстом XXX
                                                    If ToolStripDropDownButton1.DropDown.Items(i).Text = "Закрытый переход" Then 'если найден пункт из списка с указанным именем
                                                        YKYS = 1
                                                        Exit For ' нашли и хватит
                                                    End If
                                                Next

                                                If YKYS = 0 Then
                                                    ToolStripDropDownButton1.DropDown.Items.Add("Закрытый переход")
                                                End If


                                            Catch ex As Exception

                                            End Try
                                        End If

                                    End If

                                    ' Both support kinds also add 1 to Kolvl, the number of
                                    ' masBLOCK2023 rows the sort after the loop works through. The
                                    ' two kinds carry different labels, so mixing them makes the
                                    ' selection "РАЗНЫЕ!".
                                    If itemNames = "Блок_ЛЭП_ПРО_Опора2023" Then
                                        Form1.koffBL = 50
                                        kol = kol + 1
                                        Kolvl += 1
                                        If obHandle = "" Then
                                            obHandle = ent.Handle
                                        Else
                                            obHandle = obHandle + "^" + ent.Handle
                                        End If
                                        If ToolStripDropDownButton1.Text <> "РАЗНЫЕ!" Then
                                            If ToolStripDropDownButton1.Text = "" Then
                                                ToolStripDropDownButton1.Text = "Воздушная линия 2025"
                                                ToolStripDropDownButton1.DropDown.Items.Add("Воздушная линия 2025")

                                                FunctionVOZDUH23(ent)
                                            Else
                                                If ToolStripDropDownButton1.Text <> "Воздушная линия 2025" Then
                                                    ToolStripDropDownButton1.Text = "РАЗНЫЕ!"

                                                    Try
                                                        Dim YKYS As Integer = 0
                                                        For i As Integer = 0 To ToolStripDropDownButton1.DropDown.Items.Count - 1 'перебор элементов с текстом XXX
                                                            If ToolStripDropDownButton1.DropDown.Items(i).Text = "Воздушная линия 2025" Then 'если найден пункт из списка с указанным именем
                                                                YKYS = 1
                                                                Exit For ' нашли и хватит
                                                            End If
                                                        Next

                                                        If YKYS = 0 Then
                                                            ToolStripDropDownButton1.DropDown.Items.Add("Воздушная линия 2025")
                                                        End If


                                                    Catch ex As Exception

                                                    End Try
                                                Else
                                                    FunctionVOZDUH23(ent)
                                                End If
                                            End If
                                        Else
                                            Try
                                                Dim YKYS As Integer = 0
                                                For i As Integer = 0 To ToolStripDropDownButton1.DropDown.Items.Count - 1 'перебор элементов с текстом XXX
                                                    If ToolStripDropDownButton1.DropDown.Items(i).Text = "Воздушная линия 2025" Then 'если найден пункт из списка с указанным именем
                                                        YKYS = 1
                                                        Exit For ' нашли и хватит
                                                    End If
                                                Next

                                                If YKYS = 0 Then
                                                    ToolStripDropDownButton1.DropDown.Items.Add("Воздушная линия 2025")
                                                End If


                                            Catch ex As Exception

                                            End Try
                                        End If

                                    End If

                                    ' The other support block records koffBL 5, is labelled
                                    ' "Воздушная линия" and is loaded by FunctionVOZDUH.
                                    If itemNames = "Блок_Опора_Нилед" Then
                                        Form1.koffBL = 5
                                        kol = kol + 1
                                        Kolvl += 1
                                        If obHandle = "" Then
                                            obHandle = ent.Handle
                                        Else
                                            obHandle = obHandle + "^" + ent.Handle
                                        End If
                                        If ToolStripDropDownButton1.Text <> "РАЗНЫЕ!" Then
                                            If ToolStripDropDownButton1.Text = "" Then
                                                ToolStripDropDownButton1.Text = "Воздушная линия"
                                                ToolStripDropDownButton1.DropDown.Items.Add("Воздушная линия")

                                                FunctionVOZDUH(ent)
                                            Else
                                                If ToolStripDropDownButton1.Text <> "Воздушная линия" Then
                                                    ToolStripDropDownButton1.Text = "РАЗНЫЕ!"

                                                    Try
                                                        Dim YKYS As Integer = 0
                                                        For i As Integer = 0 To ToolStripDropDownButton1.DropDown.Items.Count - 1 'перебор элементов с текстом XXX
                                                            If ToolStripDropDownButton1.DropDown.Items(i).Text = "Воздушная линия" Then 'если найден пункт из списка с указанным именем
                                                                YKYS = 1
                                                                Exit For ' нашли и хватит
                                                            End If
                                                        Next

                                                        If YKYS = 0 Then
                                                            ToolStripDropDownButton1.DropDown.Items.Add("Воздушная линия")
                                                        End If


                                                    Catch ex As Exception

                                                    End Try
                                                Else
                                                    FunctionVOZDUH(ent)
                                                End If
                                            End If
                                        Else
                                            Try
                                                Dim YKYS As Integer = 0
                                                For i As Integer = 0 To ToolStripDropDownButton1.DropDown.Items.Count - 1 'перебор элементов с текстом XXX
                                                    If ToolStripDropDownButton1.DropDown.Items(i).Text = "Воздушная линия" Then 'если найден пункт из списка с указанным именем
                                                        YKYS = 1
                                                        Exit For ' нашли и хватит
                                                    End If
                                                Next

                                                If YKYS = 0 Then
                                                    ToolStripDropDownButton1.DropDown.Items.Add("Воздушная линия")
                                                End If


                                            Catch ex As Exception

                                            End Try
                                        End If

                                    End If

                                Else
                                    ' A polyline's extra values come from its "KVL_proekt" XData.
                                    ' pc(3) is read before kol is increased, so if that read
                                    ' throws, the Catch drops the entity without counting it or
                                    ' adding its handle.
                                    If ent.ObjectName = "AcDbPolyline" Then 'если полилиния, то...
                                        Try
                                            Dim pc As Object = Nothing
                                            Dim pcLayer As Object = Nothing
                                            ent.GetXData("KVL_proekt", pcLayer, pc)
                                            If pc(3) <> "" And pc(3) <> "0" Then
                                            End If
                                            kol = kol + 1
                                            If obHandle = "" Then
                                                obHandle = ent.Handle
                                            Else
                                                obHandle = obHandle + "^" + ent.Handle
                                            End If
                                            ' Polylines use the label "Кабельная полилиния", and
                                            ' the first one also sets the caption of Label9P.
                                            If ToolStripDropDownButton1.Text <> "РАЗНЫЕ!" Then
                                                If ToolStripDropDownButton1.Text = "" Then
                                                    ToolStripDropDownButton1.Text = "Кабельная полилиния"
                                                    Label9P.Text = "Имя кабельной полилинии:"
                                                    ToolStripDropDownButton1.DropDown.Items.Add("Кабельная полилиния")
                                                    FunctionPMLINE(ent)
                                                    ' Lvse totals the plan length: ent.Length for
                                                    ' polylines, and the vertex-to-vertex length
                                                    ' computed below for multilines.
                                                    Lvse = Lvse + ent.Length
                                                Else
                                                    If ToolStripDropDownButton1.Text <> "Кабельная полилиния" Then
                                                        ToolStripDropDownButton1.Text = "РАЗНЫЕ!"

                                                        Try
                                                            Dim YKYS As Integer = 0
                                                            For i As Integer = 0 To ToolStripDropDownButton1.DropDown.Items.Count - 1 'перебор элементов с текстом XXX
                                                                If ToolStripDropDownButton1.DropDown.Items(i).Text = "Кабельная полилиния" Then 'если найден пункт из списка с указанным именем
                                                                    YKYS = 1
                                                                    Exit For ' нашли и хватит
                                                                End If
                                                            Next

                                                            If YKYS = 0 Then
                                                                ToolStripDropDownButton1.DropDown.Items.Add("Кабельная полилиния")
                                                            End If


                                                        Catch ex As Exception

                                                        End Try
                                                    Else
                                                        FunctionPMLINE(ent)
                                                        Lvse = Lvse + ent.Length
                                                    End If
                                                End If

                                                ' The installation length is added to Lvseust. A
                                                ' non-empty, non-"0" pc(3) is added as it stands.
                                                ' Otherwise a pc(2) of the form "a*b" adds a ×
                                                ' length + b, so "2*5" with length 100 adds 205, and
                                                ' with no such pc(2) the plain length is added. A
                                                ' pc(2) that does not split into exactly two parts
                                                ' adds nothing. This runs whenever the selection was
                                                ' not yet mixed on entry, including for the polyline
                                                ' that makes it mixed.
                                                Try
                                                    If pc(3) = "" Or pc(3) = "0" Then
                                                        If pc(2) <> "" And pc(2) <> "0" Then
                                                            Dim Stroka As String = pc(2).ToString
                                                            Dim mas As String() = Stroka.Split("*") 'разбив текста по разделителю
                                                            'Если количество элементов массива равно двум
                                                            If mas.Length = 2 Then
                                                                Lvseust = Lvseust + (CDbl(mas(0)) * ent.Length) + CDbl(mas(1))
                                                            End If
                                                        Else
                                                            Lvseust = Lvseust + ent.Length
                                                        End If
                                                    Else
                                                        Lvseust = Lvseust + CDbl(pc(3))
                                                    End If

                                                Catch ex As Exception

                                                End Try

                                            Else

                                                Try
                                                    Dim YKYS As Integer = 0
                                                    For i As Integer = 0 To ToolStripDropDownButton1.DropDown.Items.Count - 1 'перебор элементов с текстом XXX
                                                        If ToolStripDropDownButton1.DropDown.Items(i).Text = "Кабельная полилиния" Then 'если найден пункт из списка с указанным именем
                                                            YKYS = 1
                                                            Exit For ' нашли и хватит
                                                        End If
                                                    Next

                                                    If YKYS = 0 Then
                                                        ToolStripDropDownButton1.DropDown.Items.Add("Кабельная полилиния")
                                                    End If


                                                Catch ex As Exception

                                                End Try

                                            End If
                                        Catch ex As Exception

                                        End Try
                                    End If

                                    ' Multilines follow the same XData rule as polylines. The
                                    ' first one also shows TableLayoutPanel22 and fills ComboBox14
                                    ' with multiline style names.
                                    If ent.ObjectName = "AcDbMline" Then
                                        Try
                                            Dim pc As Object = Nothing
                                            Dim pcLayer As Object = Nothing
                                            ent.GetXData("KVL_proekt", pcLayer, pc)
                                            If pc(3) <> "" And pc(3) <> "0" Then
                                            End If
                                            kol = kol + 1
                                            If obHandle = "" Then
                                                obHandle = ent.Handle
                                            Else
                                                obHandle = obHandle + "^" + ent.Handle
                                            End If
                                            If ToolStripDropDownButton1.Text <> "РАЗНЫЕ!" Then
                                                If ToolStripDropDownButton1.Text = "" Then
                                                    ToolStripDropDownButton1.Text = "Кабельная мультилиния"
                                                    Label9P.Text = "Имя кабельной мультилинии:"
                                                    ToolStripDropDownButton1.DropDown.Items.Add("Кабельная мультилиния")
                                                    TableLayoutPanel22.Visible = True
                                                    Try
                                                        ComboBox14.Items.Clear()
                                                        Dim dctions
                                                        dctions = Nothing
                                                        ' AutoCAD fetches the ACAD_MLINESTYLE dictionary by
                                                        ' name and reads each entry's name through GetName.
                                                        ' CADs other than AutoCAD and NanoCAD leave
                                                        ' ComboBox14 empty.
                                                        If Form1.progIDstr = "AutoCAD.Application" Then
                                                            dctions = Form1.Activdoc.Dictionaries.Item("ACAD_MLINESTYLE")
                                                            For u = 0 To dctions.Count - 1
                                                                ComboBox14.Items.Add(dctions.GetName(dctions.Item(u)))

                                                            Next
                                                        End If

                                                        ' The multiline styles are taken from the dictionary
                                                        ' named ACAD_MLINESTYLE among the document's
                                                        ' Dictionaries, whatever its position.
                                                        If Form1.progIDstr = "NanoCAD.Application" Then
                                                            For ii = 0 To Form1.Activdoc.Dictionaries.Count - 1
                                                                If Form1.Activdoc.Dictionaries.Item(ii).Name = "ACAD_MLINESTYLE" Then
                                                                    dctions = Form1.Activdoc.Dictionaries.Item(ii)
                                                                    For u = 0 To dctions.Count() - 1
                                                                        ComboBox14.Items.Add(dctions.Item(u).Name)
                                                                    Next
                                                                End If

                                                            Next
                                                        End If

                                                    Catch ex As Exception

                                                    End Try
                                                    FunctionPMLINE(ent)
                                                    Try



                                                        Dim pol As Double
                                                        Dim KK As Double

                                                        Dim Point1(2) As Double
                                                        Dim Point2(2) As Double
                                                        Dim Koordinat() As Double
                                                        ' Coordinates holds three doubles per vertex, so
                                                        ' kolvo / 3 is the vertex count. The loop sums the
                                                        ' XY distance of each consecutive pair and ignores
                                                        ' Z. Example: (0,0,0), (3,4,0), (3,10,0) gives kolvo
                                                        ' 9, i from 0 to 1, and 5 + 6 = 11. A single vertex
                                                        ' gives a bound of -1, so there are no passes and
                                                        ' the length is 0.
                                                        Koordinat = ent.Coordinates
                                                        Dim kolvo As Double

                                                        kolvo = ent.Coordinates.Length
                                                        KK = 0
                                                        pol = 0


                                                        For i = 0 To kolvo / 3 - 2 'перебор элементов с текстом YYY
                                                            Point1(0) = Koordinat((i * 3))
                                                            Point1(1) = Koordinat((i * 3) + 1)
                                                            Point1(2) = Koordinat((i * 3) + 2)
                                                            Point2(0) = Koordinat((i * 3) + 3)
                                                            Point2(1) = Koordinat((i * 3) + 4)
                                                            Point2(2) = Koordinat((i * 3) + 5)


                                                            KK = Math.Sqrt((Point1(0) - Point2(0)) ^ 2 + (Point1(1) - Point2(1)) ^ 2)
                                                            pol = pol + KK

                                                        Next

                                                        Lvse = Lvse + pol

                                                        Try
                                                            ' The polyline installation rule is applied to the
                                                            ' computed length pol. Here it runs only for the
                                                            ' first multiline or one matching the label, not for
                                                            ' a multiline that makes the selection mixed.
                                                            If pc(3) = "" Or pc(3) = "0" Then
                                                                If pc(2) <> "" And pc(2) <> "0" Then
                                                                    Dim Stroka As String = pc(2).ToString
                                                                    Dim mas As String() = Stroka.Split("*") 'разбив текста по разделителю
                                                                    'Если количество элементов массива равно двум
                                                                    If mas.Length = 2 Then
                                                                        Lvseust = Lvseust + CDbl(mas(0)) * pol + CDbl(mas(1))
                                                                    End If
                                                                Else
                                                                    Lvseust = Lvseust + pol
                                                                End If
                                                            Else
                                                                Lvseust = Lvseust + CDbl(pc(3))
                                                            End If

                                                        Catch ex As Exception

                                                        End Try

                                                    Catch ex As Exception

                                                    End Try

                                                Else
                                                    If ToolStripDropDownButton1.Text <> "Кабельная мультилиния" Then
                                                        ToolStripDropDownButton1.Text = "РАЗНЫЕ!"

                                                        Try
                                                            Dim YKYS As Integer = 0
                                                            For i As Integer = 0 To ToolStripDropDownButton1.DropDown.Items.Count - 1 'перебор элементов с текстом XXX
                                                                If ToolStripDropDownButton1.DropDown.Items(i).Text = "Кабельная мультилиния" Then 'если найден пункт из списка с указанным именем
                                                                    YKYS = 1
                                                                    Exit For ' нашли и хватит
                                                                End If
                                                            Next

                                                            If YKYS = 0 Then
                                                                ToolStripDropDownButton1.DropDown.Items.Add("Кабельная мультилиния")
                                                            End If


                                                        Catch ex As Exception

                                                        End Try
                                                    Else
                                                        ' A later multiline with the same label is loaded,
                                                        ' measured and added to both totals exactly like the
                                                        ' first.
                                                        FunctionPMLINE(ent)
                                                        Try

                                                            Dim pol As Double
                                                            Dim KK As Double

                                                            Dim Point1(2) As Double
                                                            Dim Point2(2) As Double
                                                            Dim Koordinat() As Double
                                                            Koordinat = ent.Coordinates
                                                            Dim kolvo As Double

                                                            kolvo = ent.Coordinates.Length
                                                            KK = 0
                                                            pol = 0


                                                            For i = 0 To kolvo / 3 - 2 'перебор элементов с текстом YYY
                                                                Point1(0) = Koordinat((i * 3))
                                                                Point1(1) = Koordinat((i * 3) + 1)
                                                                Point1(2) = Koordinat((i * 3) + 2)
                                                                Point2(0) = Koordinat((i * 3) + 3)
                                                                Point2(1) = Koordinat((i * 3) + 4)
                                                                Point2(2) = Koordinat((i * 3) + 5)


                                                                KK = Math.Sqrt((Point1(0) - Point2(0)) ^ 2 + (Point1(1) - Point2(1)) ^ 2)
                                                                pol = pol + KK

                                                            Next

                                                            Lvse = Lvse + pol

                                                            Try
                                                                If pc(3) = "" Or pc(3) = "0" Then
                                                                    If pc(2) <> "" And pc(2) <> "0" Then
                                                                        Dim Stroka As String = pc(2).ToString
                                                                        Dim mas As String() = Stroka.Split("*") 'разбив текста по разделителю
                                                                        'Если количество элементов массива равно двум
                                                                        If mas.Length = 2 Then
                                                                            Lvseust = Lvseust + CDbl(mas(0)) * pol + CDbl(mas(1))
                                                                        End If
                                                                    Else
                                                                        Lvseust = Lvseust + pol
                                                                    End If
                                                                Else
                                                                    Lvseust = Lvseust + CDbl(pc(3))
                                                                End If

                                                            Catch ex As Exception

                                                            End Try

                                                        Catch ex As Exception

                                                        End Try
                                                    End If
                                                End If
                                            Else

                                                Try
                                                    Dim YKYS As Integer = 0
                                                    For i As Integer = 0 To ToolStripDropDownButton1.DropDown.Items.Count - 1 'перебор элементов с текстом XXX
                                                        If ToolStripDropDownButton1.DropDown.Items(i).Text = "Кабельная мультилиния" Then 'если найден пункт из списка с указанным именем
                                                            YKYS = 1
                                                            Exit For ' нашли и хватит
                                                        End If
                                                    Next

                                                    If YKYS = 0 Then
                                                        ToolStripDropDownButton1.DropDown.Items.Add("Кабельная мультилиния")
                                                    End If


                                                Catch ex As Exception

                                                End Try

                                            End If
                                        Catch ex As Exception

                                        End Try


                                    End If
                                End If

                            Next


                        Catch ex As Exception

                        End Try


                        ' koff returns to 0 once the loop is done, before the panels are filled.
                        koff = 0
                        ProgressBar1.Visible = False
                        ProgressBar1.Value = 0
                        ' Exactly one recognised element was found among several selected objects.
                        ' The selection is narrowed to it, so the next tick takes the
                        ' single-object branch.
                        If kol = 1 Then

                            Try
                                Dim keccc As Object
                                Dim cccKKK As String
                                Try
                                    ' Any existing set named "Sokol" is deleted first, because
                                    ' SelectionSets.Add fails on a name already in use. The set is
                                    ' then rebuilt with DXF filters 0 = "insert" and 8 = layer
                                    ' TextBox10.Text, using Select mode 5, which takes all
                                    ' matching objects in the drawing.
                                    keccc = Form1.Activdoc.SelectionSets
                                    For Each sSet As Object In keccc
                                        If sSet.Name = "Sokol" Then
                                            sSet.Delete()
                                            Exit For
                                        End If
                                    Next sSet
                                    ' Create the selection set
                                    Dim FilterType2(1) As Short
                                    Dim FilterData2(1) As Object
                                    FilterType2(0) = 0
                                    FilterData2(0) = "insert"
                                    FilterType2(1) = 8
                                    FilterData2(1) = TextBox10.Text
                                    Dim dd2
                                    dd2 = Form1.Activdoc.SelectionSets.Add("Sokol")
                                    dd2.Select(5, , , FilterType2, FilterData2)



                                Catch ex As Exception

                                End Try



                                ' With kol = 1, obHandle is a single handle, so the (handent
                                ' "...") expression sent with _SELECT names exactly that object.
                                ' PICKADD is set to 2 first if it differs, so picked objects are
                                ' added to the selection and stay selected.
                                cccKKK = "(handent " + Chr(34) + obHandle + Chr(34) + ")" + Chr(13)
                                Try
                                    Dim stroka = Form1.Activdoc.GetVariable("PICKADD")
                                    If stroka <> CShort(2) Then
                                        Form1.Activdoc.SetVariable("PICKADD", CShort(2))
                                    End If

                                Catch ex As Exception

                                End Try
                                Form1.Activdoc.SendCommand("_SELECT" + Chr(13) + cccKKK + Chr(13))
                                ' Obhandle is emptied and the rest of the tick skipped, so the
                                ' next tick finds a handle that differs from Obhandle and loads
                                ' the element as new.
                                Form1.Obhandle = ""
                                GoTo PASS2
                            Catch ex As Exception

                            End Try
                        End If
                        ' This branch is reached with several recognised elements. The handle list
                        ' goes into Obhandle and Obhandle100, and the title shows the count, so
                        ' three elements give "СВОЙСТВА - 3 шт.". A mixed selection hides the
                        ' panel; otherwise the fields of the shared kind are filled from the
                        ' totals.
                        If obHandle <> Form1.Obhandle And obHandle <> "" Then
                            Form1.Obhandle = obHandle
                            Form1.Obhandle100 = Form1.Obhandle
                            Me.Text = "СВОЙСТВА" + " - " + CStr(kol) + " шт."
                            If ToolStripDropDownButton1.Text = "РАЗНЫЕ!" Then
                                SplitContainer1.Visible = False

                                ToolStripButton4.Visible = False

                            Else
                                SplitContainer1.Visible = True
                                ' For polylines and multilines, TextBox13P shows the plan total
                                ' Lvse and TextBox14P the installation total Lvseust.
                                If ToolStripDropDownButton1.Text = "Кабельная полилиния" Or ToolStripDropDownButton1.Text = "Кабельная мультилиния" Then
                                    ToolStripSplitButton8.Visible = True
                                    TextBox13P.Text = Format(Lvse, "0.00")
                                    koff = 1
                                    Try
                                        TextBox14P.Text = Format(Lvseust, "0.00").Replace(".", ",")
                                    Catch ex As Exception

                                    End Try
                                    koff = 0

                                    ' "Разн!" in either factor field marks a value that differs
                                    ' across the selection, so no planned total is computed.
                                    If TextBox520.Text = "Разн!" Or TextBox530.Text = "Разн!" Then


                                        Label77.Text = "..."
                                    Else
                                        ' Planned total = TextBox520 × plan length + number of
                                        ' elements × TextBox530. Example: 1,05 × 200 + 3 × 2 =
                                        ' 216,00. Any other non-numeric text shows "..." instead.
                                        Try
                                            Label77.Text = "= " + Format(CDbl(TextBox520.Text) * CDbl(TextBox13P.Text) + CDbl(kol * TextBox530.Text), "0.00")
                                        Catch ex As Exception
                                            Label77.Text = "..."
                                        End Try

                                    End If

                                End If

                                ' Cable lines and couplings show the Lvseplan and Lvseust totals;
                                ' a coupling selection also shows Button2.
                                If ToolStripDropDownButton1.Text = "Кабельная линия" Or ToolStripDropDownButton1.Text = "Кабельная муфта" Then
                                    ToolStripSplitButton8.Visible = True
                                    koff = 1
                                    Try
                                        TextBox13.Text = Format(Lvseplan, "0.00").Replace(".", ",")
                                        TextBox14.Text = Format(Lvseust, "0.00").Replace(".", ",")
                                    Catch ex As Exception

                                    End Try
                                    koff = 0
                                End If
                                If ToolStripDropDownButton1.Text = "Кабельная муфта" Then
                                    Button2.Visible = True
                                End If
                                ' For pipes, koffBL becomes 4 and the plan and installation totals
                                ' are shown. The road and case subtypes also show a second pair,
                                ' Lvseplan1 and Lvseust1, under a caption naming the road or case
                                ' length. The dropdown is then replaced by the three pipe
                                ' subtypes.
                                If ToolStripDropDownButton1.Text = "Трубный блок" Or ToolStripDropDownButton1.Text = "Труба для автодороги" Or ToolStripDropDownButton1.Text = "Труба с футляром" Then
                                    koff = 1
                                    Form1.koffBL = 4
                                    Try
                                        TextBox13T.Text = Format(Lvseplan, "0.00").Replace(".", ",")
                                        TextBox14T.Text = Format(Lvseust, "0.00").Replace(".", ",")
                                        If ToolStripDropDownButton1.Text = "Труба для автодороги" Then
                                            TableLayoutPanel32.Visible = True
                                            TableLayoutPanel33.Visible = True
                                            Label21.Text = "Длина дороги по плану, м"
                                            TextBox41.Text = Format(Lvseplan1, "0.00").Replace(".", ",")
                                            TextBox42.Text = Format(Lvseust1, "0.00").Replace(".", ",")
                                        End If
                                        If ToolStripDropDownButton1.Text = "Труба с футляром" Then
                                            TableLayoutPanel32.Visible = True
                                            TableLayoutPanel33.Visible = True
                                            Label21.Text = "Длина футляра по плану, м"
                                            TextBox41.Text = Format(Lvseplan1, "0.00").Replace(".", ",")
                                            TextBox42.Text = Format(Lvseust1, "0.00").Replace(".", ",")
                                        End If
                                    Catch ex As Exception

                                    End Try
                                    ToolStripDropDownButton1.DropDown.Items.Clear()
                                    ToolStripDropDownButton1.DropDown.Items.Add("Трубный блок")
                                    ToolStripDropDownButton1.DropDown.Items.Add("Труба для автодороги")
                                    ToolStripDropDownButton1.DropDown.Items.Add("Труба с футляром")
                                    ToolStripSplitButton8T.Visible = True
                                    koff = 0
                                End If
                                ' GNB sets koffBL to 3 and shows its totals in the G text boxes.
                                If ToolStripDropDownButton1.Text = "Закрытый переход" Then
                                    Form1.koffBL = 3
                                    koff = 1
                                    Try
                                        TextBox13G.Text = Format(Lvseplan, "0.00").Replace(".", ",")
                                        TextBox14G.Text = Format(Lvseust, "0.00").Replace(".", ",")
                                    Catch ex As Exception

                                    End Try
                                    ToolStripSplitButton8T.Visible = True
                                    koff = 0
                                End If

                            End If
                        Else
                            ' An empty obHandle means no selected object was recognised.
                            ' ToolStripButton1 stays visible only while Obhandle100 holds an
                            ' earlier handle list. CHISTKA runs only when koff1 is 1, after which
                            ' koff1 returns to 0, and Obhandle and Otmetka are emptied.
                            If obHandle = "" Then
                                SplitContainer1.Visible = False

                                If Form1.Obhandle100 = "" Then
                                    ToolStripButton1.Visible = False
                                Else
                                    ToolStripButton1.Visible = True

                                End If

                                If Form1.Activdoc.PickfirstSelectionSet.Count() = 0 Then
                                    Form1.koff1 = 1
                                End If
                                ToolStripDropDownButton1.DropDown.Items.Clear()
                                ToolStripDropDownButton1.Text = "Выбраны НЕ элементы ВЛ!!!"
                                If Form1.koff1 = 1 Then
                                    CHISTKA()
                                    Form1.koff1 = 0
                                End If
                                Form1.Obhandle = ""
                                Form1.Otmetka = ""

                            End If

                        End If
                        ' For cable kinds the dropdown is rebuilt with the three cable
                        ' alternatives, plus the coupling when the label is the coupling one.
                        If ToolStripDropDownButton1.Text = "Кабельная полилиния" Or ToolStripDropDownButton1.Text = "Кабельная мультилиния" Or ToolStripDropDownButton1.Text = "Кабельная линия" Then
                            ToolStripDropDownButton1.DropDown.Items.Clear()
                            ToolStripDropDownButton1.DropDown.Items.Add("Кабельная линия")
                            ToolStripDropDownButton1.DropDown.Items.Add("Кабельная полилиния")
                            ToolStripDropDownButton1.DropDown.Items.Add("Кабельная мультилиния")
                        End If
                        If ToolStripDropDownButton1.Text = "Кабельная муфта" Then
                            ToolStripDropDownButton1.DropDown.Items.Clear()
                            ToolStripDropDownButton1.DropDown.Items.Add("Кабельная линия")
                            ToolStripDropDownButton1.DropDown.Items.Add("Кабельная полилиния")
                            ToolStripDropDownButton1.DropDown.Items.Add("Кабельная мультилиния")
                            ToolStripDropDownButton1.DropDown.Items.Add("Кабельная муфта")
                        End If


                        ' Support selections switch to tab 1. Nothing else below runs unless more
                        ' than one support was counted.
                        If ToolStripDropDownButton1.Text = "Воздушная линия 2025" Or ToolStripDropDownButton1.Text = "Воздушная линия" Then
                            TabControl2.SelectedIndex = 1
                            ' With several supports, the group editor and ToolStripButton4 are
                            ' shown. Label32 shows the plan total and the read-only TextBox4V the
                            ' installation total, both with the "0." format, which leaves no
                            ' fractional digits.
                            If Kolvl > 1 Then
                                GroupBox1.Visible = True
                                ToolStripButton4.Visible = True

                                Label7V.Text = "Префикс:"
                                TableLayoutPanel53.Visible = False
                                Label32.Text = "L=" + Format(Lvseplan, "0.")
                                TextBox4V.Text = Format(Lvseust, "0.")
                                TextBox4V.ReadOnly = True
                                ToolStripSeparator1.Visible = False
                                ToolStripButton25.Visible = False
                                ToolStripSeparator2.Visible = False
                                ToolStripButton3.Visible = False
                                ' With PEREKL 0, the form goes to tab 2 and rebuilds the option
                                ' list of the combo cell in DataGridView1 row 0, column 0, unless
                                ' ComboBox17V shows "*РАЗНЫЕ*".
                                If Form1.PEREKL = 0 Then '0 воздушная линия
                                    ComboBox3V.Enabled = False
                                    ComboBox4V.Enabled = False
                                    TabControl2.SelectedIndex = 2
                                    Button7V.Visible = False
                                    Try


                                        If ComboBox17V.Text <> "*РАЗНЫЕ*" Then
                                            Dim K183 As String = DataGridView1.Item(0, 0).Value
                                            Dim cmb As DataGridViewComboBoxCell = CType(DataGridView1(0, 0), DataGridViewComboBoxCell)
                                            cmb.Items.Clear()
                                            ' Options come from each row of
                                            ' Первоначальная_База.DataGridView1 whose column 1
                                            ' equals ComboBox3V.Text, all added to the same cell
                                            ' list.
                                            For i As Integer = 0 To Первоначальная_База.DataGridView1.Rows.Count - 1
                                                If Первоначальная_База.DataGridView1.Item(1, i).Value = ComboBox3V.Text Then
                                                    ' An empty column 8 means the fixed TELREVAN-4 list:
                                                    ' four-core sizes for "3-фазное", two-core sizes
                                                    ' otherwise.
                                                    If Первоначальная_База.DataGridView1.Item(8, i).Value = "" Then

                                                        If ComboBox17V.Text = "3-фазное" Then
                                                            cmb.Items.Add("TELREVAN-4 4х16")
                                                            cmb.Items.Add("TELREVAN-4 4х25")
                                                            cmb.Items.Add("TELREVAN-4 4х35")

                                                        Else
                                                            cmb.Items.Add("TELREVAN-4 2х16")
                                                            cmb.Items.Add("TELREVAN-4 2х25")
                                                            cmb.Items.Add("TELREVAN-4 2х35")
                                                        End If


                                                    Else
                                                        ' A non-empty column 8 holds two "^"-separated key
                                                        ' lists joined by "#": the part after "#" serves
                                                        ' "3-фазное", and the part before serves the rest.
                                                        ' Each key is matched against DataGridView5 columns
                                                        ' 1, 2 and 7 joined by spaces, and the first
                                                        ' matching row adds "column1 column2", so the key "P
                                                        ' 16 X" matches a row holding P, 16 and X and adds
                                                        ' "P 16". Without a "#" there is no second part, so
                                                        ' the 3-phase lookup throws and the Catch ends the
                                                        ' rebuild.
                                                        Dim str() As String = Первоначальная_База.DataGridView1.Item(8, i).Value.ToString.Split("#")

                                                        If ComboBox17V.Text = "3-фазное" Then
                                                            Dim str1() As String = str(1).Split("^")
                                                            For k As Integer = 0 To str1.Length - 1
                                                                For j As Integer = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1

                                                                    If Первоначальная_База.DataGridView5.Item(1, j).Value + " " + Первоначальная_База.DataGridView5.Item(2, j).Value + " " + Первоначальная_База.DataGridView5.Item(7, j).Value = str1(k) Then
                                                                        cmb.Items.Add(Первоначальная_База.DataGridView5.Item(1, j).Value + " " + Первоначальная_База.DataGridView5.Item(2, j).Value)
                                                                        Exit For
                                                                    End If
                                                                Next

                                                            Next
                                                        Else
                                                            Dim str0() As String = str(0).Split("^")
                                                            For k As Integer = 0 To str0.Length - 1
                                                                For j As Integer = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1

                                                                    If Первоначальная_База.DataGridView5.Item(1, j).Value + " " + Первоначальная_База.DataGridView5.Item(2, j).Value + " " + Первоначальная_База.DataGridView5.Item(7, j).Value = str0(k) Then
                                                                        cmb.Items.Add(Первоначальная_База.DataGridView5.Item(1, j).Value + " " + Первоначальная_База.DataGridView5.Item(2, j).Value)
                                                                        Exit For
                                                                    End If
                                                                Next

                                                            Next
                                                        End If
                                                    End If

                                                End If

                                            Next

                                            ' The cell's current value K183 ends up in the list in
                                            ' every case. A mixed value is simply added. A wire
                                            ' that is not among the options is added, and column 2
                                            ' of row 0 turns red with the tooltip; otherwise
                                            ' column 2 is set white.
                                            If K183 = "*РАЗНЫЕ*" Then
                                                cmb.Items.Add(K183)
                                            Else
                                                If Not cmb.Items.Contains(K183) Then
                                                    cmb.Items.Add(K183)
                                                    DataGridView1.Item(2, 0).Style.BackColor = Color.Red
                                                    DataGridView1.Item(2, 0).ToolTipText = "Провод не соответствует нагрузке!"
                                                Else
                                                    DataGridView1.Item(2, 0).Style.BackColor = Color.White
                                                End If

                                            End If

                                        End If

                                    Catch ex As Exception

                                    End Try

                                    Label1000.Text = "Марка провода:"


                                    ToolStripSeparator3.Visible = False
                                    ToolStripButton2.Visible = False
                                    ToolStripButton5.Visible = False


                                End If

                                If Form1.PEREKL = 1 Then '1 кабель в лотке
                                    ComboBox4V.Enabled = True
                                    GroupBox2.Visible = False
                                    Button7V.Visible = False
                                End If
                                If Form1.PEREKL = 3 Then '3 кабель в лотке
                                    ComboBox4V.Enabled = True
                                    GroupBox2.Visible = False
                                    Button7V.Visible = False
                                End If

                                If Form1.PEREKL = 2 Then '2 подвесной кабель
                                    ComboBox4V.Enabled = True
                                    GroupBox2.Visible = False
                                End If
                                ' When PEREKL equals DISTANCE, the wire grid and its tools are
                                ' hidden and ComboBox3V and ComboBox4V are disabled.
                                If Form1.PEREKL = DISTANCE Then 'дистанционно
                                    ComboBox4V.Enabled = False
                                    GroupBox2.Visible = False

                                    Label1000.Text = ""
                                    ' DataGridView1's rows are cleared as well as hidden, and
                                    ' SplitContainer2.Panel1 is collapsed.
                                    DataGridView1.Visible = False
                                    DataGridView1.Rows.Clear()
                                    ComboBox1.Visible = False
                                    CheckBox1.Visible = False
                                    ToolStripSeparator3.Visible = False
                                    ToolStripButton2.Visible = False
                                    ToolStripButton24.Visible = False
                                    SplitContainer2.Panel1Collapsed = True
                                    ComboBox3V.Enabled = False
                                End If
                                ' A branch line hides ComboBox1 and CheckBox1, and a mixed
                                ' ComboBox4V hides ToolStripSeparator3, ToolStripButton2 and
                                ' ToolStripButton24.
                                If ComboBox9V.Text = "Ответвительная линия" Then
                                    ComboBox1.Visible = False
                                    CheckBox1.Visible = False
                                End If

                                If ComboBox4V.Text = "*РАЗНЫЕ*" Then
                                    ToolStripSeparator3.Visible = False
                                    ToolStripButton2.Visible = False
                                    ToolStripButton24.Visible = False
                                End If


                                ' Proverca runs only for PEREKL 2 on a "Магистральная линия" with
                                ' the first ComboBox5V entry selected.
                                If Form1.PEREKL = 2 And ComboBox9V.Text = "Магистральная линия" And ComboBox5V.SelectedIndex = 0 Then
                                    Proverca()
                                End If

                                If ToolStripDropDownButton1.Text = "РАЗНЫЕ!" Then
                                    ToolStripButton4.Visible = False


                                End If
                                ' A selection of the other support kind also gets "Воздушная линия
                                ' 2025" in the dropdown.
                                If ToolStripDropDownButton1.Text = "Воздушная линия" Then
                                    ToolStripDropDownButton1.DropDown.Items.Add("Воздушная линия 2025")
                                End If


                                Try

                                    ' masBLOCK gives each of the Kolvl support rows of
                                    ' masBLOCK2023, counted from row 1, a numeric sort key in
                                    ' column 0 and a done flag in column 1. Its rows run from 0 to
                                    ' 501.
                                    Dim masBLOCK(501, 1) As Double

                                    Dim Poiskminn As Double
                                    Dim Poiskminnnom As Integer

                                    For i As Integer = 1 To Kolvl

                                        ' The key is built from columns 0 and 1 of the row joined
                                        ' together, with the digit runs found taken in order into
                                        ' KEN.
                                        Dim KENQ As String = masBLOCK2023(i, 0) + masBLOCK2023(i, 1)

                                        Dim myNumbers = From M As Match In Regex.Matches(KENQ, "[0-9]+(\[0-9]+)?")
                                                        Select M.Groups(0).Value
                                        Dim KEN() As String = myNumbers.ToArray

                                        Try
                                            ' Runs are weighted by position. One run n gives n ×
                                            ' 100000; two give a × 100000 + b; three give a ×
                                            ' 100000 + b × 1000 + c; four to six add d/1000,
                                            ' e/100000 and f/10000000. Example: "12" and "3-4"
                                            ' give 12, 3 and 4, so 1200000 + 3000 + 4 = 1203004.
                                            ' No digits or more than six runs give the key 1. A
                                            ' run too large for CInt, or an Integer product that
                                            ' overflows (a first run of 21475 or more), throws,
                                            ' and the Catch leaves that row's key at 0.
                                            If KEN.Length = 1 Then
                                                masBLOCK(i, 0) = CInt(KEN(0)) * 100000
                                            End If


                                            If KEN.Length = 2 Then
                                                masBLOCK(i, 0) = CInt(KEN(0)) * 100000 + CInt(KEN(1))
                                            End If
                                            If KEN.Length = 3 Then
                                                masBLOCK(i, 0) = CInt(KEN(0)) * 100000 + CInt(KEN(1)) * 1000 + CInt(KEN(2))
                                            End If
                                            If KEN.Length = 4 Then
                                                masBLOCK(i, 0) = CInt(KEN(0)) * 100000 + CInt(KEN(1)) * 1000 + CInt(KEN(2)) + CInt(KEN(3)) / 1000

                                            End If
                                            If KEN.Length = 5 Then

                                                masBLOCK(i, 0) = CInt(KEN(0)) * 100000 + CInt(KEN(1)) * 1000 + CInt(KEN(2)) + CInt(KEN(3)) / 1000 + CInt(KEN(4)) / 100000

                                            End If
                                            If KEN.Length = 6 Then

                                                masBLOCK(i, 0) = CInt(KEN(0)) * 100000 + CInt(KEN(1)) * 1000 + CInt(KEN(2)) + CInt(KEN(3)) / 1000 + CInt(KEN(4)) / 100000 + CInt(KEN(5)) / 10000000

                                            End If

                                            If KEN.Length <> 1 And KEN.Length <> 2 And KEN.Length <> 3 And KEN.Length <> 4 And KEN.Length <> 5 And KEN.Length <> 6 Then
                                                masBLOCK(i, 0) = 1
                                            End If

                                            ' Flag 0 marks the row as not yet placed by the sort.
                                            masBLOCK(i, 1) = 0
                                        Catch ex As Exception

                                        End Try


                                    Next

                                    ' Selection sort over rows 1 to Kolvl. Each pass finds the
                                    ' smallest key among unflagged rows, flags row i, and, if the
                                    ' minimum lies elsewhere, swaps the two masBLOCK2023 rows and
                                    ' moves row i's key into the minimum's slot. Keys 300, 100,
                                    ' 200 are sorted by swapping rows 1 and 2, then rows 2 and 3,
                                    ' giving 100, 200, 300.
                                    For i As Integer = 1 To Kolvl - 1

                                        ' The search starts from 99999999, so a key at or above it
                                        ' is never picked. If no unflagged key lies below it,
                                        ' Poiskminnnom stays 0 and the exchange is made with row
                                        ' 0.
                                        Poiskminn = 99999999

                                        Poiskminnnom = 0

                                        For ii As Integer = 1 To Kolvl

                                            If masBLOCK(ii, 0) < Poiskminn And masBLOCK(ii, 1) <> 1 Then
                                                Poiskminn = masBLOCK(ii, 0)
                                                Poiskminnnom = ii

                                            End If


                                        Next

                                        ' Row i is flagged before the exchange. Its key column is
                                        ' not refreshed, but the flag keeps it out of later
                                        ' searches.
                                        masBLOCK(i, 1) = 1
                                        If Poiskminnnom <> i Then
                                            masBLOCK(Poiskminnnom, 0) = masBLOCK(i, 0)


                                            ' ttret holds row i's 56 columns (0 to 55) while row i
                                            ' is overwritten, so both rows keep all their values
                                            ' through the exchange.
                                            Dim ttret(55) As Object
                                            For ic As Integer = 0 To 55
                                                ttret(ic) = masBLOCK2023(i, ic)
                                            Next


                                            For ic As Integer = 0 To 55
                                                masBLOCK2023(i, ic) = masBLOCK2023(Poiskminnnom, ic)
                                            Next

                                            For ic As Integer = 0 To 55
                                                masBLOCK2023(Poiskminnnom, ic) = ttret(ic)
                                            Next

                                        End If


                                    Next
                                Catch ex As Exception

                                End Try
                            End If

                        End If


                    End If
                Else

                    ' With nothing selected, the form returns to its prompt state, and KOLObhandle
                    ' 0 makes the next multi-object selection always count as new. Obhandle and
                    ' Otmetka are emptied, and ToolStripButton1 stays visible only while
                    ' Obhandle100 holds a handle list. Спецификация is closed only when visible,
                    ' while the two other dependent forms are closed in any case.
                    Me.Text = "СВОЙСТВА"

                    SplitContainer1.Visible = False
                    ToolStripButton4.Visible = False
                    ToolStripDropDownButton1.DropDown.Items.Clear()
                    ToolStripDropDownButton1.Text = "Выберите элемент ВЛ на трассе!"

                    Form1.Obhandle = ""
                    Form1.Otmetka = ""
                    Form1.KOLObhandle = 0
                    If Form1.Obhandle100 = "" Then
                        ToolStripButton1.Visible = False
                    Else
                        ToolStripButton1.Visible = True

                    End If
                    ToolStripButton27.Visible = False
                    ToolStripButton28.Visible = False
                    ToolStripSplitButton8.Visible = False
                    If Спецификация.Visible = True Then
                        Спецификация.Close()

                    End If
                    Корректировка_новая_геометрия.Close()
                    Корректировка_новая_Выбор.Close()


                End If

            End If

            ' Only the normal path resets koff here. The early jumps to PASS2 and a caught
            ' exception leave koff at the value it had when they happened.
            koff = 0
        Catch ex As Exception

        End Try
' PASS2 is the common exit for skipped ticks, the single-element reselect and the normal end; it
' hides the progress bar and sets its value to 0.
PASS2:
        ProgressBar1.Visible = False
        ProgressBar1.Value = 0
    End Sub

End Class

' Breaks a "Профиль ВЛ" drawing, reached through FORM1's AutoCAD connection, into plain geometry
' and text when the menu item is clicked and confirmed. The click handler makes two passes over
' the drawing's block references. The first pass explodes references with listed block names and
' rebuilds their visible attribute values as separate Text or MText. The second pass deletes the
' original references, which the first pass left in place. Between the passes every MText in the
' drawing is exploded through a command-line call built from object handles. ЗначениеАтрибута
' supplies tag values when "Выноска" blocks are rebuilt, and Form4's progress bar spans both
' passes.
Partial Public Class Экспресс_панель
    Inherits System.Windows.Forms.Form

    Private Sub ToolStripMenuItem75_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem75.Click
        Dim title As String = "Вы уверены, что хотите РАЗБИТЬ профиль ВЛ???"
        Dim defaultValue As String = "Сообщение"
        Dim style As MsgBoxStyle = MsgBoxStyle.YesNoCancel
        Dim response As MsgBoxResult = MsgBox(title, style + vbQuestion + TopMostMsg, defaultValue)
        ' With YesNoCancel buttons, only Yes gets past this check: No and Cancel are rejected, and
        ' this box cannot return Abort or Ignore.
        If response = MsgBoxResult.No Or response = MsgBoxResult.Cancel Or response = MsgBoxResult.Abort Or response = MsgBoxResult.Ignore Then
        Else
            Dim doc = Nothing
            Dim answer = 0
            ' Everything after this uses doc as the drawing handed back through this call. An
            ' answer of 1 means there is no drawing to work on, so the handler only shows a toast.
            FORM1.FunCAD(answer, FORM1.AcadApp, doc)
            If answer = 1 Then
                Try
                    ' rng.Next(2000, 2000) always returns 2000, because Random.Next returns the
                    ' lower bound when both bounds are equal. The height expression likewise
                    ' always gives 100.
                    Dim toastform = New ToastForm(rng.Next(2000, 2000), "Откройте файл с профилем ВЛ!!!") With {
                    .Height = rng.Next(100, 100)
                    }
                    toastform.Show()
                Catch
                End Try
            Else
                Try
                    ' Only a drawing whose Subject is one of these two strings is processed; any
                    ' error not handled below ends the command with a message.
                    If doc.SummaryInfo.Subject = "Профиль ВЛ полный" Or doc.SummaryInfo.Subject = "Профиль ВЛ" Then

                        ' Removes unused named objects before the passes start. It runs again
                        ' between the MText explode and the deletion pass, and once more at the
                        ' end.
                        doc.PurgeAll()

                        ' points is later assigned whole arrays from Insertionpoint, so its
                        ' initial three-element size only matters until the first assignment.
                        Dim points(2) As Double
                        Dim fcode(1) As Short
                        Dim data(1) As Object
                        Dim S As Object

                        ' SelectionSets.Add raises an error when a set with that name already
                        ' exists, so any leftover set is deleted first. The same pattern guards
                        ' "Brirolio100" and "Brirolio999" below.
                        For Each S In doc.SelectionSets
                            If S.Name = "Brirolio99" Then
                                S.Delete()
                                Exit For
                            End If

                        Next
                        ' These are late-bound Object variables, so every AutoCAD member used
                        ' below is resolved at run time. A wrong member name only fails when its
                        ' line runs.
                        Dim j, j1, j2, i, i1, Axov, Axo, At As Object
                        j = 0
                        ' This builds a one-pair filter: group code 0 (the object type) equal to
                        ' "insert", which limits the set to block references. The same filter
                        ' shape is rebuilt later for "MText" and again for "insert".
                        ReDim fcode(0)
                        ReDim data(0)
                        fcode(0) = 0
                        data(0) = "insert"

                        S = doc.SelectionSets.Add("Brirolio99")
                        S.Select(5, , , fcode, data)

                        Form4.Show()
                        Form4.ProgressBar1.Minimum = 0
                        Form4.ProgressBar1.Value = 0 'Zero the positions and steps
                        Form4.ProgressBar1.Step = 1             ''  1 step
                        ' Maximum is twice the first count because the bar steps once per insert
                        ' here and once per insert in the deletion pass. The second pass can see a
                        ' different count, since explodes may expose nested references. The extra
                        ' steps at the end push the bar to its maximum either way.
                        Form4.ProgressBar1.Maximum = S.Count * 2

                        For Each Axov In S

                            Form4.ProgressBar1.PerformStep()
                            ' EffectiveName is used so that dynamic block references, whose own
                            ' Name can be an anonymous block name, still match by the name they
                            ' were defined with.
                            Dim entname As String = Axov.EffectiveName
                            If entname = "Пересечение №1" Or entname = "Опора ВЛ" Or entname = "Обозначение" Or entname = "Отметка земли" Or entname = "Граница листа" Or entname = "Замощение" Or entname = "Коммуникация" Or entname = "Скважина ГНБ" Or entname = "точка ГНБ" Or entname = "ШКАЛА" Or entname = "Рамка" Or entname = "Для точки" Or entname = "Кабель" Or entname = "Коммуникация" Or entname = "Муфта_профиль" Or entname = "Невидимая область" Or entname = "Точка" Then
                                ' j counts the "Рамка" references met so far and serves below as
                                ' the index into doc.Layouts. The first frame sends its text to
                                ' Layouts.Item(1), the second to Item(2), so each frame is tied to
                                ' a layout by the order the selection set returns them.
                                If entname = "Рамка" Then
                                    j = j + 1
                                End If
                                ' Attribute values are read from the reference before Explode,
                                ' because exploding turns each attribute into a definition that no
                                ' longer carries the value typed into this insert. AtRef(0) is
                                ' read only when the block has attributes; a block without them
                                ' is exploded with no text copied.
                                Dim AtRef = Axov.GetAttributes
                                If AtRef.Length > 0 Then
                                    Dim str = AtRef(0).Textstring
                                    Dim Move = AtRef(0).verticalAlignment
                                    Dim angle = AtRef(0).Rotation
                                    Dim text = AtRef(0).Insertionpoint
                                End If

                                ' Explode returns an array of the new pieces and leaves the
                                ' reference itself in the drawing. The reference is removed in the
                                ' second pass.
                                Axo = Axov.Explode

                                For i = 0 To Axo.length - 1
                                    Try
                                        ' For the support block, each rotated dimension's text
                                        ' override is cleared and then written back with the same
                                        ' string. Any error here is swallowed so the remaining
                                        ' pieces are still handled.
                                        If entname = "Опора ВЛ" Then
                                            If Axo(i).ObjectName = "AcDbRotatedDimension" Then
                                                Dim str55 As String = Axo(i).TextOverride
                                                Axo(i).TextOverride = ""
                                                Axo(i).TextOverride = str55
                                            End If

                                        End If
                                    Catch ex As Exception
                                    End Try

                                    ' Only visible attribute definitions among the pieces become
                                    ' text. Invisible ones fall through and are deleted with the
                                    ' rest after this loop.
                                    If Axo(i).ObjectName = "AcDbAttributeDefinition" Then
                                        If Axo(i).Invisible = True Or Axo(i).visible = False Then
                                        Else
                                            ' Each definition is matched to the reference's
                                            ' attribute with the same tag, so the text shown is
                                            ' the value typed into this insert rather than the
                                            ' definition's default. With no attributes the upper
                                            ' bound is -1 and the loop body never runs.
                                            For j1 = 0 To AtRef.length - 1
                                                If AtRef(j1).tagstring = Axo(i).tagstring Then
                                                    If entname = "Рамка" Or entname = "Выноска" Or entname = "Опора ВЛ" Then
                                                        If entname = "Рамка" Or entname = "Выноска" Then
                                                            ' With more than two layouts the text goes into the
                                                            ' block of layout j; otherwise it goes into the
                                                            ' active paper space. The Layouts collection
                                                            ' includes the Model layout, so a count of two means
                                                            ' model space plus one sheet.
                                                            If doc.Layouts.Count > 2 Then
                                                                ' The three title tags become MText, so the stored
                                                                ' boundary width wraps them, placed 2.5 units above
                                                                ' the attribute's insertion point. For example, a
                                                                ' point of (100, 50) gives MText at (100, 52.5).
                                                                ' Every other tag becomes single-line Text at the
                                                                ' unchanged insertion point.
                                                                If Axo(i).tagstring = "НАИМЕНОВАНИЕ" Or Axo(i).tagstring = "НАЗВАНИЕ1" Or Axo(i).tagstring = "НАЗВАНИЕ2" Then
                                                                    points = AtRef(j1).Insertionpoint
                                                                    points(1) = points(1) + 2.5
                                                                    ' The placeholder string and the size of 1 passed on
                                                                    ' creation are overwritten straight away by the
                                                                    ' matched value and the definition's layer, style
                                                                    ' and height.
                                                                    At = doc.Layouts.Item(j).Block.AddMText(points, 1, "Труба")
                                                                    At.layer = Axo(i).layer
                                                                    At.color = Axo(i).color
                                                                    At.Linetype = Axo(i).Linetype
                                                                    At.Lineweight = Axo(i).Lineweight
                                                                    ' \W0.8000; is an MText width-factor format code. It
                                                                    ' is stripped from every copied value so the new
                                                                    ' text carries no width override.
                                                                    At.Textstring = AtRef(j1).Textstring.Replace("\W0.8000;", "")
                                                                    At.Stylename = Axo(i).Stylename
                                                                    At.Height = Axo(i).Height
                                                                    At.width = AtRef(j1).MTextBoundarywidth
                                                                    At.Rotation = AtRef(j1).Rotation

                                                                Else
                                                                    At = doc.Layouts.Item(j).Block.AddText("Труба", AtRef(j1).Insertionpoint, 1)
                                                                    At.layer = Axo(i).layer
                                                                    At.color = Axo(i).color
                                                                    At.Linetype = Axo(i).Linetype
                                                                    At.Lineweight = Axo(i).Lineweight
                                                                    At.Textstring = AtRef(j1).Textstring.Replace("\W0.8000;", "")
                                                                    At.Stylename = Axo(i).Stylename
                                                                    At.Height = Axo(i).Height
                                                                    At.Scalefactor = Axo(i).Scalefactor
                                                                    At.Rotation = AtRef(j1).Rotation
                                                                End If
                                                            Else
                                                                If Axo(i).tagstring = "НАИМЕНОВАНИЕ" Or Axo(i).tagstring = "НАЗВАНИЕ1" Or Axo(i).tagstring = "НАЗВАНИЕ2" Then
                                                                    points = AtRef(j1).Insertionpoint
                                                                    points(1) = points(1) + 2.5
                                                                    At = doc.PaperSpace.AddMText(points, 1, "Труба")
                                                                    At.layer = Axo(i).layer
                                                                    At.color = Axo(i).color
                                                                    At.Linetype = Axo(i).Linetype
                                                                    At.Lineweight = Axo(i).Lineweight
                                                                    At.Textstring = AtRef(j1).Textstring.Replace("\W0.8000;", "")
                                                                    At.Stylename = Axo(i).Stylename
                                                                    At.Height = Axo(i).Height
                                                                    At.width = AtRef(j1).MTextBoundarywidth
                                                                    At.Rotation = AtRef(j1).Rotation

                                                                Else
                                                                    At = doc.PaperSpace.AddText("Труба", AtRef(j1).Insertionpoint, 1)
                                                                    At.layer = Axo(i).layer
                                                                    At.color = Axo(i).color
                                                                    At.Linetype = Axo(i).Linetype
                                                                    At.Lineweight = Axo(i).Lineweight
                                                                    At.Textstring = AtRef(j1).Textstring.Replace("\W0.8000;", "")
                                                                    At.Stylename = Axo(i).Stylename
                                                                    At.Height = Axo(i).Height
                                                                    At.Scalefactor = Axo(i).Scalefactor
                                                                    At.Rotation = AtRef(j1).Rotation

                                                                End If
                                                            End If
                                                        Else
                                                            ' For the support block only the "Опора" tag is
                                                            ' copied, as MText 0.5 units above the insertion
                                                            ' point with AttachmentPoint set to 5. Its other
                                                            ' visible attributes produce no text.
                                                            If Axo(i).tagstring = "Опора" Then
                                                                points = AtRef(j1).Insertionpoint
                                                                points(1) = points(1) + 0.5
                                                                At = doc.ModelSpace.AddMText(points, 1, "Труба")
                                                                At.layer = Axo(i).layer
                                                                At.color = Axo(i).color
                                                                At.Linetype = Axo(i).Linetype
                                                                At.Lineweight = Axo(i).Lineweight
                                                                At.Textstring = AtRef(j1).Textstring.Replace("\W0.8000;", "")
                                                                At.Stylename = Axo(i).Stylename
                                                                At.Height = Axo(i).Height
                                                                At.width = AtRef(j1).MTextBoundarywidth
                                                                At.Rotation = AtRef(j1).Rotation
                                                                At.AttachmentPoint = 5
                                                            End If
                                                        End If
                                                    Else
                                                        ' Every other listed block name copies each matched
                                                        ' visible attribute as single-line Text into model
                                                        ' space, at the attribute's own insertion point and
                                                        ' rotation.
                                                        At = doc.ModelSpace.AddText("Труба", AtRef(j1).Insertionpoint, 1)
                                                        At.layer = Axo(i).layer
                                                        At.color = Axo(i).color
                                                        At.Linetype = Axo(i).Linetype
                                                        At.Lineweight = Axo(i).Lineweight
                                                        At.Textstring = AtRef(j1).Textstring.Replace("\W0.8000;", "")
                                                        At.Stylename = Axo(i).Stylename
                                                        At.Height = Axo(i).Height
                                                        At.Scalefactor = Axo(i).Scalefactor
                                                        At.Rotation = AtRef(j1).Rotation
                                                    End If
                                                    ' Setting the loop variable to its last value makes
                                                    ' Next end the loop after the first tag match, so a
                                                    ' duplicated tag yields one text, not several.
                                                    j1 = AtRef.length - 1
                                                End If
                                            Next j1
                                            ' A "Т.О." definition is also written into model space
                                            ' from its own default text and position. This runs
                                            ' whether or not a reference attribute matched above,
                                            ' so a matched "Т.О." yields two texts.
                                            If Axo(i).tagstring = "Т.О." Then
                                                At = doc.ModelSpace.AddText("Труба", Axo(i).Insertionpoint, 1)
                                                At.layer = Axo(i).layer
                                                At.color = Axo(i).color
                                                At.Linetype = Axo(i).Linetype
                                                At.Lineweight = Axo(i).Lineweight
                                                At.Textstring = Axo(i).Textstring.Replace("\W0.8000;", "")
                                                At.Stylename = Axo(i).Stylename
                                                At.Height = Axo(i).Height
                                                At.Scalefactor = Axo(i).Scalefactor
                                                At.Rotation = Axo(i).Rotation
                                            End If
                                        End If
                                    End If
                                Next

                                ' Deletes every attribute definition left by the explode, visible
                                ' or not, so only the texts created above remain in their place.
                                For j2 = 0 To Axo.length - 1
                                    If Axo(j2).ObjectName = "AcDbAttributeDefinition" Then
                                        Axo(j2).Delete()
                                    End If
                                Next
                            End If
                            ' These names are exploded with no attribute handling. The pieces stay
                            ' in the drawing, and the return value is discarded.
                            If entname = "Штампы ОПС (2015)" Or entname = "Футляр" Or entname = "Сетка" Or entname = "Штампы ОПС" Or entname = "Разрез скважины" Or entname = "Сетка" Or entname = "Шкала" Or entname = "ЗВЕЗДА" Or entname = "Забор №1" Or entname = "Забор №2" Or entname = "Рельс" Then
                                Dim doc1 = Axov.database.layouts

                                Axov.Explode()

                            End If


                            ' A "Выноска" reference has its visible attributes stacked as MText.
                            ' AtRef(0) is read without a length check, so a reference with no
                            ' attributes raises an error. The outer Catch reports it, and the
                            ' command ends partway.
                            If entname = "Выноска" Then

                                Dim AtRef = Axov.GetAttributes
                                Dim str = AtRef(0).Textstring.Replace("\W0.8000;", "")
                                Dim MTextBoundarywidth = AtRef(0).MTextBoundarywidth
                                Dim angle = AtRef(0).Rotation
                                ' text starts as the first attribute's insertion point and is
                                ' changed in place for each visible attribute, so the offsets
                                ' accumulate from one attribute to the next.
                                Dim text = AtRef(0).Insertionpoint

                                Axo = Axov.Explode()

                                For i1 = 0 To Axo.length - 1
                                    If Axo(i1).ObjectName = "AcDbAttributeDefinition" Then
                                        ' Invisible definitions are deleted outright; visible ones
                                        ' are copied first and then deleted too.
                                        If Axo(i1).Invisible = True Or Axo(i1).visible = False Then
                                            Axo(i1).Delete()
                                        ElseIf Axov.Layer <> "0" Then
                                            ' Each visible attribute moves the point by its height
                                            ' plus 0.5, at 90 degrees from the first attribute's
                                            ' rotation. With rotation 0 and height 2.5, cos gives
                                            ' 0 and sin gives 1, so Y rises by 3.0. A second
                                            ' attribute of the same height lands 6.0 above the
                                            ' start.
                                            text(0) = text(0) + ((Axo(i1).Height + 0.5) * Math.Cos(AtRef(0).Rotation + (Math.PI / 2)))
                                            text(1) = text(1) + ((Axo(i1).Height + 0.5) * Math.Sin(AtRef(0).Rotation + (Math.PI / 2)))
                                            At = doc.ModelSpace.AddMText(text, 1, "Труба")
                                            At.layer = Axo(i1).layer
                                            At.color = Axo(i1).color
                                            At.Linetype = Axo(i1).Linetype
                                            At.Lineweight = Axo(i1).Lineweight
                                            ' The value comes from the reference attribute with
                                            ' the same tag. If no tag matches, it falls back to
                                            ' the first attribute's text, held in str.
                                            At.Textstring = ЗначениеАтрибута(AtRef, Axo(i1).tagstring, str)
                                            At.Stylename = Axo(i1).Stylename
                                            At.Height = Axo(i1).Height
                                            At.Width = MTextBoundarywidth
                                            At.Rotation = angle
                                            Axo(i1).Delete()
                                        Else
                                            text(0) = text(0) + ((Axo(i1).Height + 0.5) * Math.Cos(AtRef(0).Rotation + (Math.PI / 2)))
                                            text(1) = text(1) + ((Axo(i1).Height + 0.5) * Math.Sin(AtRef(0).Rotation + (Math.PI / 2)))

                                            At = doc.ActiveLayout.Block.AddMText(text, 1, "Труба")
                                            At.layer = Axo(i1).layer
                                            At.color = Axo(i1).color
                                            At.Linetype = Axo(i1).Linetype
                                            At.Lineweight = Axo(i1).Lineweight
                                            At.Textstring = ЗначениеАтрибута(AtRef, Axo(i1).tagstring, str)
                                            At.Stylename = Axo(i1).Stylename
                                            At.Height = Axo(i1).Height
                                            At.Width = MTextBoundarywidth
                                            At.Rotation = angle
                                            Axo(i1).Delete()
                                        End If
                                    End If
                                Next
                            End If
                        Next

                        ' Errors anywhere in this block are swallowed, so a failed MText explode
                        ' does not stop the purge and deletion pass that follow.
                        Try
                            FORM1.AcadApp.Update()
                            Dim v As String = ""
                            Dim m As Object
                            For Each m In doc.SelectionSets
                                If m.Name = "Brirolio100" Then
                                    m.Delete()
                                    Exit For
                                End If
                            Next
                            ReDim fcode(0)
                            ReDim data(0)
                            fcode(0) = 0
                            data(0) = "MText"
                            m = doc.SelectionSets.Add("Brirolio100")
                            m.Select(5, , , fcode, data)
                            ' Collects every MText in the drawing, not only the pieces created
                            ' above. For a handle such as 2A3 the line added is (handent "2A3")
                            ' followed by a carriage return, which AutoLISP evaluates to that
                            ' object when the command asks for objects.
                            For Each mm In m
                                If mm.ObjectName = "AcDbMText" Then
                                    v = v & "(handent " & Chr(34) & mm.Handle & Chr(34) & ")" & vbCr
                                End If
                            Next
                            ' The _explode command receives the handle expressions as its object
                            ' picks, and the first empty return ends object selection.
                            doc.SendCommand("_explode" + vbCr + v + vbCr + vbCr)
                        Catch ex As Exception
                        End Try
                        FORM1.AcadApp.Update()
                        doc.PurgeAll()

                        For Each S In doc.SelectionSets
                            If S.Name = "Brirolio999" Then
                                S.Delete()
                                Exit For
                            End If
                        Next

                        ReDim fcode(0)
                        ReDim data(0)
                        fcode(0) = 0
                        data(0) = "insert"

                        S = doc.SelectionSets.Add("Brirolio999")
                        S.Select(5, , , fcode, data)


                        ' The second pass deletes every insert with a listed name, which removes
                        ' the originals the first pass exploded but kept. Names such as "Плита" or
                        ' "Машина ГНБ" appear only in this list, so those references are deleted
                        ' without being exploded. Listed nested references exposed by an explode
                        ' are deleted as well.
                        For Each Axov In S
                            Form4.ProgressBar1.PerformStep()
                            If Axov.EffectiveName = "Пересечение №1" Or Axov.EffectiveName = "Опора ВЛ" Or Axov.EffectiveName = "Обозначение" Or Axov.EffectiveName = "Отметка земли" Or Axov.EffectiveName = "Обозначение" Or Axov.EffectiveName = "Штампы ОПС (2015)" Or Axov.EffectiveName = "Футляр" Or Axov.EffectiveName = "Плита" Or Axov.EffectiveName = "Машина ГНБ" Or Axov.EffectiveName = "Граница листа" Or Axov.EffectiveName = "Замощение" Or Axov.EffectiveName = "Коммуникация" Or Axov.EffectiveName = "Скважина ГНБ" Or Axov.EffectiveName = "точка ГНБ" Or Axov.EffectiveName = "Сетка ГНБ" Or Axov.EffectiveName = "ШКАЛА" Or Axov.EffectiveName = "Подписи (только!!!)" Or Axov.EffectiveName = "Штампы ОПС" Or Axov.EffectiveName = "Разрез скважины" Or Axov.EffectiveName = "Рамка" Or Axov.EffectiveName = "Для точки" Or Axov.EffectiveName = "Кабель" Or Axov.EffectiveName = "Коммуникация" Or Axov.EffectiveName = "Муфта_профиль" Or Axov.EffectiveName = "Невидимая область" Or Axov.EffectiveName = "Точка" Or Axov.EffectiveName = "Сетка" Or Axov.EffectiveName = "Шкала" Or Axov.EffectiveName = "ЗВЕЗДА" Or Axov.EffectiveName = "Выноска" Or Axov.EffectiveName = "Забор №1" Or Axov.EffectiveName = "Забор №2" Or Axov.EffectiveName = "Рельс" Then
                                Axov.Delete()
                            End If

                        Next

                        Try
                        Catch ex As Exception
                        End Try
                        FORM1.AcadApp.Update()
                        doc.PurgeAll()

                        ' 201 steps are enough to fill the bar. ProgressBar caps Value at Maximum,
                        ' so any surplus steps have no effect.
                        For k As Integer = 0 To 200
                            Form4.ProgressBar1.PerformStep()
                        Next

                        Try
                            Form4.Close()
                        Catch ex As Exception
                        End Try

                        Try
                            Dim toastform = New ToastForm(rng.Next(2000, 2000), "Команда выполнена УСПЕШНО!!!") With {
                            .Height = rng.Next(100, 100)
                            }
                            toastform.Show()
                        Catch ex As Exception
                        End Try

                    Else
                        ' A drawing whose Subject does not match only gets a toast, and nothing in
                        ' it is changed.
                        Try
                            Dim toastform = New ToastForm(rng.Next(2000, 2000), "Активный файл не профиль ВЛ!!!") With {
                    .Height = rng.Next(100, 100)
                }
                            toastform.Show()
                        Catch ex As Exception
                        End Try
                        Exit Try
                    End If
                Catch ex As Exception
                    ' Any error not swallowed inside the branch ends the command here, with the
                    ' exception text shown in a system-modal box. Objects already created or
                    ' deleted stay as they are.
                    MsgBox("Не удалось РАЗБИТЬ профиль ВЛ: " + ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                End Try
            End If

        End If
        ' Runs after every path that reaches the end of the handler, including a declined
        ' confirmation where Form4 was never shown. Errors from Close are ignored.
        Try
            Form4.Close()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Returns the value of the first attribute in AtRef whose tag equals tag, with the \W0.8000;
    ''' code stripped. If none matches, str is returned unchanged: for attributes tagged "A" and
    ''' "B", asking for "C" gives str.
    ''' </summary>
    Private Function ЗначениеАтрибута(AtRef As Object, tag As String, str As String) As String
        For Each a As Object In AtRef
            If a.tagstring = tag Then
                Return a.Textstring.Replace("\W0.8000;", "")
            End If
        Next
        Return str
    End Function

End Class

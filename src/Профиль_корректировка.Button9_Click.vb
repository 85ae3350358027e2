' Rescales an open AutoCAD profile drawing from the horizontal and vertical scales stored in the
' document's custom properties to the ones picked in ComboBox2 and ComboBox1. It can also lift
' cable-related blocks by a vertical offset and override some of their dynamic parameters. The
' handler checks the form and the running AutoCAD session, asks for confirmation, and reads the
' stored settings. It then walks every model-space entity once: x is moved about the fixed
' abscissa 1, y is divided by the vertical ratio, and block references are dispatched by
' EffectiveName. Cable blocks are recorded in the ms table so that, with CheckBox5 set, a second
' pass can place each "Точка" block on the cable line at the same x. Every exit, early or not,
' jumps to the Finish label, which hides the progress bar and shows Button9 again.
Imports System.Runtime.InteropServices

Partial Public Class Профиль_корректировка
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the whole correction synchronously on the UI thread; any GoTo Finish skips the
    ''' remaining work but still restores the progress bar and the button.
    ''' </summary>
    Private Sub Button9_Click(sender As Object, e As EventArgs) Handles Button9.Click
        Try
            ' The form caption acts as a mode flag: when it holds this text, the open document is
            ' not a profile, so nothing is changed.
            If Me.Text = "НЕ шаблон профиля трассы!!!" Then
                MsgBox("Откорректировать можно только профиль трассы!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo Finish
            End If
        Catch ex As Exception

        End Try
        ' Only for this progID is the running application re-attached and checked; for any other
        ' value the existing AcadApp reference is used as is.
        If Кабель_основная.progIDstr = "AutoCAD.Application" Then
            Try
                ' GetActiveObject attaches to an already running instance and throws when none is
                ' registered, which the Catch reports as "not running".
                AcadApp = Marshal.GetActiveObject(Кабель_основная.progIDstr)
                AcadApp.Visible = True
            Catch
                MsgBox("Не запущен AutoCAD!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo Finish
            End Try
            Try
                ' A non-quiescent state means AutoCAD is busy, for example inside a command;
                ' editing entities then could fail, so the run stops here.
                If AcadApp.GetAcadState.IsQuiescent = False Then
                    MsgBox("AutoCAD занят!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    GoTo Finish
                End If
            Catch ex As Exception

            End Try
        End If
        ' Only a Yes answer lets the correction proceed; No, Cancel and the other results all jump
        ' to Finish.
        Dim result As MsgBoxResult = MsgBox("Вы уверены, что хотите откорректировать ПРОФИЛЬ ТРАССЫ???", MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question + TopMostMsg, "Сообщение")
        If result = vbNo Or result = vbCancel Or result = vbAbort Or result = vbIgnore Then
            GoTo Finish
        End If

        ' Three-element arrays (indices 0..2) used as x, y, z points for ZoomWindow; maximumBlock
        ' is also reused later as the final zoom corner.
        Dim minimumBlock(2), maximumBlock(2) As Double
        Try
            Try
                ' Activating fails when the profile document has been closed since the form
                ' opened, so the form closes instead of editing a dead reference.
                Activdoc0.Activate()
            Catch ex As Exception
                MsgBox("Файл профиля был закрыт, закройте/откройте корректировку!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                Me.Close()
                GoTo Finish
            End Try
            ' Defaults are used when the custom properties are missing: vertical 1:50, horizontal
            ' 1:500, empty project code and fill height 0.1.
            Dim v1 As Double = 50
            Dim v2 As Double = 500
            Dim crd As String = ""
            Dim v3 As Double = 0.1
            ' All four reads share one Try, so the first missing or non-numeric property stops the
            ' rest; later values keep their defaults.
            Try
                Dim costValue As String = ""
                Activdoc0.SummaryInfo.GetCustomByKey("Масштаб вертикальный", costValue)
                v1 = CDbl(costValue)
                Activdoc0.SummaryInfo.GetCustomByKey("Масштаб горизонтальный", costValue)
                v2 = CDbl(costValue)
                Activdoc0.SummaryInfo.GetCustomByKey("Шифр проекта", costValue)
                crd = costValue
                Activdoc0.SummaryInfo.GetCustomByKey("Высота подсыпки", costValue)
                v3 = CDbl(costValue.Replace(".", ","))
            Catch ex As Exception

            End Try
            Try
                If TextBox1.Text = "" Then
                    TextBox1.Text = "0"
                End If
            Catch ex As Exception

            End Try
            ' The project code is written back only when the box differs from the stored value; a
            ' failed write is ignored.
            If TextBox6.Text <> crd Then
                Try
                    Activdoc0.SummaryInfo.SetCustomByKey("Шифр проекта", TextBox6.Text)
                Catch ex As Exception

                End Try
            End If
            If TextBox7.Text <> v3 Then
                Try
                    Activdoc0.SummaryInfo.SetCustomByKey("Высота подсыпки", TextBox7.Text.Replace(",", "."))
                Catch ex As Exception

                End Try
            End If
            ' Each checked override box (CheckBox1–4) needs a numeric value in its paired
            ' TextBox2–5 before any entity is touched.
            If (CheckBox1.Checked = True And Not IsNumeric(TextBox2.Text)) Or (CheckBox2.Checked = True And Not IsNumeric(TextBox3.Text)) Or
                (CheckBox3.Checked = True And Not IsNumeric(TextBox4.Text)) Or (CheckBox4.Checked = True And Not IsNumeric(TextBox5.Text)) Then
                MsgBox("Введите числовое значение!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo Finish
            End If
            ' Cable table filled only when CheckBox5 is set: row k holds the block, its start x
            ' and y (columns 1, 2), its end x and y (3, 4), and a zeroed second end (5, 6). Rows
            ' 0..2000 fit; an index past that throws inside that cable's Try, so the cable is not
            ' recorded.
            Dim ms(2000, 6) As Object
            Dim mindex As Integer = 0
            ' Entities are edited only if something would change: realignment requested, either
            ' scale differs from the stored one, a nonzero offset, or any override box checked.
            If CheckBox5.Checked = True Or ComboBox1.Text.Replace("1:", "") <> CStr(v1) Or ComboBox2.Text.Replace("1:", "") <> CStr(v2) Or
                (TextBox1.Text <> "0" And TextBox1.Text <> "") Or CheckBox1.Checked = True Or CheckBox2.Checked = True Or CheckBox3.Checked = True Or
                CheckBox4.Checked = True Then

                Try
                    ' Zooms to the fixed window (1,30)–(39,43) before editing; a failure is
                    ' ignored.
                    minimumBlock(0) = 1
                    minimumBlock(1) = 30
                    maximumBlock(0) = 39
                    maximumBlock(1) = 43
                    Activdoc0.Application.ZoomWindow(minimumBlock, maximumBlock)
                Catch ex As Exception

                End Try
                ' The progress bar gets one step per model-space entity counted now; Button9 is
                ' hidden so the handler cannot be started again while it runs.
                Dim sel1 = Activdoc0.ModelSpace()
                ProgressBar1.Minimum = 0
                ProgressBar1.Maximum = sel1.Count
                ProgressBar1.Value = 0
                ProgressBar1.Step = 1
                ProgressBar1.Visible = True
                Button9.Visible = False
                ' Abscissa about which horizontal rescaling is done: a point at x keeps its side
                ' of 1 and its distance to 1 is divided by we.
                Dim pi As Object = 1
                ' Ratios of new to old scale denominators, for example horizontal 1:500 → 1:1000
                ' gives we = 2 and vertical 1:50 → 1:100 gives v1New = 2, so every length is
                ' divided by these to shrink the drawing. A non-numeric combo text throws here and
                ' is reported by the outer Catch.
                Dim we As Object = CDbl(ComboBox2.Text.Replace("1:", "")) / v2
                Dim v1New As Object = CDbl(ComboBox1.Text.Replace("1:", "")) / v1
                ' The new scales are stored before the loop, so the document records them even if
                ' later entity edits fail silently.
                Activdoc0.SummaryInfo.SetCustomByKey("Масштаб вертикальный", ComboBox1.Text.Replace("1:", ""))
                Activdoc0.SummaryInfo.SetCustomByKey("Масштаб горизонтальный", ComboBox2.Text.Replace("1:", ""))
                ' The upper bound is fixed when the loop starts, so entities added by AddEllipse
                ' inside the loop are not counted in it.
                For i As Object = 0 To sel1.Count - 1
                    Dim ent1 As Object
                    ProgressBar1.PerformStep()
                    Dim P0(2), P(2) As Double
                    ' Plain lines and ellipses are rescaled only when a scale actually changed;
                    ' the offset and override options do not affect them.
                    If ComboBox1.Text.Replace("1:", "") <> CStr(v1) Or ComboBox2.Text.Replace("1:", "") <> CStr(v2) Then
                        ent1 = sel1.Item(i)
                        If ent1.ObjectName = "AcDbLine" Then
                            Try
                                ent1 = sel1.Item(i)
                                P0 = ent1.StartPoint
                                ent1 = sel1.Item(i)
                                P = ent1.EndPoint
                                ' Lines with any endpoint at x ≤ 0 are left untouched. Example
                                ' with we = 2, v1New = 2: start (101, 40) becomes (51, 20).
                                If P0(0) > 0 And P(0) > 0 Then
                                    If P0(0) > pi And P(0) > pi Then
                                        P0(0) = pi + (P0(0) - pi) / we
                                        P0(1) = P0(1) / v1New
                                        P(0) = pi + (P(0) - pi) / we
                                        P(1) = P(1) / v1New
                                    End If
                                    ' The branches run in sequence on the updated values, but
                                    ' since the transform keeps each endpoint on its side of 1, at
                                    ' most one branch fires. A line with one end below 1 and the
                                    ' other above 1, or with both ends at exactly 1, matches no
                                    ' branch and keeps its geometry.
                                    If (P0(0) > pi And P(0) = pi) Or (P0(0) = pi And P(0) > pi) Then
                                        P0(0) = pi + (P0(0) - pi) / we
                                        P0(1) = P0(1) / v1New
                                        P(0) = pi + (P(0) - pi) / we
                                        P(1) = P(1) / v1New
                                    End If
                                    If P0(0) < pi And P(0) < pi Then
                                        P0(0) = pi - (pi - P0(0)) / we
                                        P0(1) = P0(1) / v1New
                                        P(0) = pi - (pi - P(0)) / we
                                        P(1) = P(1) / v1New
                                    End If
                                    If (P0(0) < pi And P(0) = pi) Or (P0(0) = pi And P(0) < pi) Then
                                        P0(0) = pi - (pi - P0(0)) / we
                                        P0(1) = P0(1) / v1New
                                        P(0) = pi - (pi - P(0)) / we
                                        P(1) = P(1) / v1New
                                    End If
                                    ent1 = sel1.Item(i)
                                    ent1.StartPoint = P0
                                    ent1 = sel1.Item(i)
                                    ent1.EndPoint = P
                                End If
                            Catch ex As Exception

                            End Try
                        End If
                        ent1 = sel1.Item(i)
                        ' The center moves only when its x is positive, but both radii are scaled
                        ' whenever the ellipse is reached: MajorRadius by the vertical ratio and
                        ' MinorRadius by the horizontal ratio.
                        If ent1.ObjectName = "AcDbEllipse" Then
                            Try
                                ent1 = sel1.Item(i)
                                P0 = ent1.Center
                                If P0(0) > 0 Then
                                    P0(0) = pi + (P0(0) - pi) / we
                                    P0(1) = P0(1) / v1New
                                End If
                                ent1 = sel1.Item(i)
                                ent1.Center = P0
                                ent1 = sel1.Item(i)
                                ent1.MajorRadius = ent1.MajorRadius / v1New
                                ent1 = sel1.Item(i)
                                ent1.MinorRadius = ent1.MinorRadius / we
                            Catch ex As Exception

                            End Try
                        End If
                    End If
                    ent1 = sel1.Item(i)
                    ' Blocks are dispatched by EffectiveName, the name that dynamic block
                    ' references keep even when their own name becomes anonymous.
                    If ent1.ObjectName = "AcDbBlockReference" Then
                        Dim BDPier, BDyama As Object
                        ' The blocks in this group are changed only on a scale change; the Кабель
                        ' and later groups below run on every pass.
                        If ComboBox1.Text.Replace("1:", "") <> CStr(v1) Or ComboBox2.Text.Replace("1:", "") <> CStr(v2) Then
                            If sel1.Item(i).EffectiveName = "Коммуникация" Then
                                Try
                                    ent1 = sel1.Item(i)
                                    ' Dynamic properties are addressed by fixed position in the
                                    ' returned array, so the meaning of each index depends on the
                                    ' block definition's property order.
                                    BDPier = ent1.getdynamicblockproperties
                                    ent1 = sel1.Item(i)
                                    P0 = ent1.Insertionpoint
                                    If P0(0) > 0 Then
                                        If P0(0) > pi Then
                                            P0(0) = pi + (P0(0) - pi) / we
                                        End If
                                        P0(1) = P0(1) / v1New
                                        ent1 = sel1.Item(i)
                                        ent1.Insertionpoint = P0
                                        ' BDPier(0) is scaled first, so the ellipse centers below
                                        ' are computed from the already scaled value.
                                        BDPier(0).value = BDPier(0).value / v1New
                                        ' The branch taken depends on the text value of property
                                        ' 8; this type has properties 12 and 14 scaled
                                        ' horizontally and vertically.
                                        If BDPier(8).value = "7) Кабели и телефоны №4" Then
                                            BDPier(12).value = BDPier(12).value / we
                                            BDPier(14).value = BDPier(14).value / v1New
                                        End If
                                        If BDPier(8).value = "1) Труба" Then
                                            ' The type is switched to "8) Пусто" before the Try,
                                            ' so if AddEllipse fails the block stays switched but
                                            ' no ellipse is drawn.
                                            BDPier(8).value = "8) Пусто"
                                            Try
                                                Dim P2(2), P3(2) As Double
                                                P2(0) = P0(0)
                                                ' The ellipse center sits at x of the block and
                                                ' BDPier(0) plus half of BDPier(2) scaled
                                                ' vertically. The major axis is vertical with that
                                                ' same half-length, and the radius ratio is the
                                                ' vertical over the horizontal denominator (1:100
                                                ' and 1:1000 give 0.1).
                                                P2(1) = BDPier(0).value + BDPier(2).value / (2 * v1New)
                                                P2(2) = 0
                                                P3(0) = 0
                                                P3(1) = BDPier(2).value / (2 * v1New)
                                                P3(2) = 0
                                                Dim Zond1 As Object = Activdoc0.ModelSpace.AddEllipse(P2, P3, (CDbl(ComboBox1.Text.Replace("1:", "")) / CDbl(ComboBox2.Text.Replace("1:", ""))))
                                                ' If the layer assignment throws, the ellipse
                                                ' already added stays in model space on its default
                                                ' layer.
                                                Zond1.Layer = "Профиль_Коммуникации"
                                            Catch ex As Exception

                                            End Try
                                        End If
                                        ' This type gets two concentric ellipses on the same
                                        ' center x: one sized from BDPier(2), one from BDPier(6).
                                        If BDPier(8).value = "2) Труба с футляром" Then
                                            BDPier(8).value = "8) Пусто"
                                            Try
                                                Dim P2(2), P3(2) As Double
                                                P2(0) = P0(0)
                                                P2(1) = BDPier(0).value + BDPier(2).value / (2 * v1New)
                                                P2(2) = 0
                                                P3(0) = 0
                                                P3(1) = BDPier(2).value / (2 * v1New)
                                                P3(2) = 0
                                                Dim Zond1 As Object = Activdoc0.ModelSpace.AddEllipse(P2, P3, (CDbl(ComboBox1.Text.Replace("1:", "")) / CDbl(ComboBox2.Text.Replace("1:", ""))))
                                                Zond1.Layer = "Профиль_Коммуникации"
                                            Catch ex As Exception

                                            End Try
                                            Try
                                                Dim P2(2), P3(2) As Double
                                                P2(0) = P0(0)
                                                P2(1) = BDPier(0).value + BDPier(6).value / (2 * v1New)
                                                P2(2) = 0
                                                P3(0) = 0
                                                P3(1) = BDPier(6).value / (2 * v1New)
                                                P3(2) = 0
                                                Dim Zond1 As Object = Activdoc0.ModelSpace.AddEllipse(P2, P3, (CDbl(ComboBox1.Text.Replace("1:", "")) / CDbl(ComboBox2.Text.Replace("1:", ""))))
                                                Zond1.Layer = "Профиль_Коммуникации"
                                            Catch ex As Exception

                                            End Try
                                        End If
                                        ' This type only has its properties 16 and 18 scaled,
                                        ' horizontally and vertically.
                                        If BDPier(8).value = "3) Сооружение" Then
                                            BDPier(16).value = BDPier(16).value / we
                                            BDPier(18).value = BDPier(18).value / v1New
                                        End If
                                    End If
                                Catch ex As Exception

                                End Try
                            End If
                            ' Only x is moved here, and y is not scaled. Property 0 is divided by
                            ' we and property 2 is then set to half of the new property 0.
                            If sel1.Item(i).EffectiveName = "Невидимая область" Then
                                Try
                                    ent1 = sel1.Item(i)
                                    BDPier = ent1.getdynamicblockproperties
                                    ent1 = sel1.Item(i)
                                    P0 = ent1.Insertionpoint
                                    If P0(0) > 0 Then
                                        If P0(0) > pi Then
                                            P0(0) = pi + (P0(0) - pi) / we
                                        End If
                                        ent1 = sel1.Item(i)
                                        ent1.Insertionpoint = P0
                                        BDPier(0).value = BDPier(0).value / we
                                        BDPier(2).value = BDPier(0).value / 2
                                    End If
                                Catch ex As Exception

                                End Try
                            End If
                            ' These blocks only have their insertion point moved; none of their
                            ' dynamic properties are changed.
                            If sel1.Item(i).EffectiveName = "Обозначение" Or sel1.Item(i).EffectiveName = "Забор №1" Or
                                sel1.Item(i).EffectiveName = "Забор №2" Or sel1.Item(i).EffectiveName = "Рельс" Or
                                sel1.Item(i).EffectiveName = "Для точки" Then
                                Try
                                    ent1 = sel1.Item(i)
                                    BDPier = ent1.getdynamicblockproperties
                                    ent1 = sel1.Item(i)
                                    P0 = ent1.Insertionpoint
                                    If P0(0) > 0 Then
                                        If P0(0) > pi Then
                                            P0(0) = pi + (P0(0) - pi) / we
                                        End If
                                        P0(1) = P0(1) / v1New
                                        ent1 = sel1.Item(i)
                                        ent1.Insertionpoint = P0
                                    End If
                                Catch ex As Exception

                                End Try
                            End If
                            If sel1.Item(i).EffectiveName = "Замощение" Then
                                Try
                                    ent1 = sel1.Item(i)
                                    BDPier = ent1.getdynamicblockproperties
                                    ent1 = sel1.Item(i)
                                    P0 = ent1.Insertionpoint
                                    If P0(0) > 0 Then
                                        If P0(0) > pi Then
                                            P0(0) = pi + (P0(0) - pi) / we
                                        End If
                                        ent1 = sel1.Item(i)
                                        ent1.Insertionpoint = P0
                                        ' When property 3 equals 10 the horizontal scale is
                                        ' applied to property 1; otherwise it is applied to
                                        ' property 3.
                                        If BDPier(3).value = 10 Then
                                            BDPier(1).value = BDPier(1).value / we
                                        Else
                                            BDPier(3).value = BDPier(3).value / we
                                        End If
                                    End If
                                Catch ex As Exception

                                End Try
                            End If
                            ' Blocks in this group and the next keep their insertion point; only
                            ' their size properties are scaled.
                            If sel1.Item(i).EffectiveName = "Шкала" Then
                                Try
                                    ent1 = sel1.Item(i)
                                    BDPier = ent1.getdynamicblockproperties
                                    BDPier(1).value = BDPier(1).value / v1New
                                    BDPier(3).value = BDPier(3).value / v1New
                                Catch ex As Exception

                                End Try
                            End If
                            If sel1.Item(i).EffectiveName = "Граница листа" Then
                                Try
                                    ent1 = sel1.Item(i)
                                    BDPier = ent1.getdynamicblockproperties
                                    BDPier(1).value = BDPier(1).value / we
                                    BDPier(2).value = BDPier(2).value / v1New
                                Catch ex As Exception

                                End Try
                            End If
                        End If
                        ' Cables are processed on every pass, so the offset and overrides work
                        ' without a scale change. The offset in drawing units is TextBox1 divided
                        ' by (vertical denominator / 50). For example, 0.5 at 1:100 gives 0.25.
                        If sel1.Item(i).EffectiveName = "Кабель" Then
                            Try
                                ent1 = sel1.Item(i)
                                BDPier = ent1.getdynamicblockproperties
                                Dim flagClearDim As Integer = 0
                                ' A zero property 18 is remembered before scaling so it can be
                                ' forced back to zero at the end.
                                If BDPier(18).value = 0 Then
                                    flagClearDim = 1
                                End If
                                ent1 = sel1.Item(i)
                                P0 = ent1.Insertionpoint
                                If P0(0) > 0 Then
                                    If P0(0) > pi Then
                                        P0(0) = pi + (P0(0) - pi) / we
                                    End If
                                    P0(1) = P0(1) / v1New + (CDbl(TextBox1.Text) / (CDbl(ComboBox1.Text.Replace("1:", "")) / 50))
                                    ent1 = sel1.Item(i)
                                    ent1.Insertionpoint = P0
                                    BDPier(0).value = BDPier(0).value / we
                                    BDPier(1).value = BDPier(1).value / v1New
                                    BDPier(16).value = BDPier(16).value / v1New
                                    If CheckBox1.Checked = True Then
                                        ' A checked override replaces the scaled value with the
                                        ' typed one, converted with the same /(vertical/50) rule
                                        ' as the offset.
                                        BDPier(16).value = CDbl(TextBox2.Text) / (CDbl(ComboBox1.Text.Replace("1:", "")) / 50)
                                    End If
                                    BDPier(20).value = BDPier(20).value / v1New
                                    If CheckBox2.Checked = True Then
                                        BDPier(20).value = CDbl(TextBox3.Text) / (CDbl(ComboBox1.Text.Replace("1:", "")) / 50)
                                    End If
                                    BDPier(2).value = BDPier(2).value / we
                                    BDPier(3).value = BDPier(3).value / v1New
                                    BDPier(7).value = BDPier(7).value / v1New - CDbl(TextBox1.Text) / (CDbl(ComboBox1.Text.Replace("1:", "")) / 50)
                                    BDPier(6).value = BDPier(6).value / v1New
                                    BDPier(4).value = BDPier(4).value / we
                                    BDPier(5).value = BDPier(5).value / v1New
                                    ' A nonzero property 18 that differs from property 16 is
                                    ' recomputed as property 16 minus property 20, using the new
                                    ' values.
                                    If BDPier(18).value <> BDPier(16).value And BDPier(18).value <> 0 Then
                                        BDPier(18).value = 0.0#
                                        BDPier(18).value = BDPier(16).value - BDPier(20).value
                                    End If
                                    If flagClearDim = 1 Then
                                        BDPier(18).value = 0.0#
                                    End If
                                    If CheckBox5.Checked = True Then
                                        ' Records the cable line from the new insertion point to
                                        ' that point plus properties 0 and 1. For type "5). С
                                        ' трубой" the end uses properties 2 and 3 instead.
                                        ms(mindex, 0) = sel1.Item(i)
                                        ms(mindex, 1) = P0(0)
                                        ms(mindex, 2) = P0(1)
                                        ms(mindex, 3) = P0(0) + CDbl(BDPier(0).value)
                                        ms(mindex, 4) = P0(1) + CDbl(BDPier(1).value)
                                        ms(mindex, 5) = 0
                                        ms(mindex, 6) = 0
                                        If BDPier(8).value = "5). С трубой" Then
                                            ms(mindex, 3) = P0(0) + CDbl(BDPier(2).value)
                                            ms(mindex, 4) = P0(1) + CDbl(BDPier(3).value)
                                        End If
                                        mindex += 1
                                    End If
                                End If
                            Catch ex As Exception

                            End Try
                        End If
                        If sel1.Item(i).EffectiveName = "Муфта_профиль" Then
                            Try
                                ent1 = sel1.Item(i)
                                BDPier = ent1.getdynamicblockproperties
                                BDyama = ent1.GetAttributes
                                ent1 = sel1.Item(i)
                                P0 = ent1.Insertionpoint
                                Dim A00 As Double = BDPier(9).value
                                Dim A01 As Double = BDPier(11).value
                                Dim A02 As Double = BDPier(8).value
                                Dim A03 As Double = BDPier(10).value
                                If P0(0) > 0 Then
                                    If P0(0) > pi Then
                                        P0(0) = pi + (P0(0) - pi) / we
                                    End If
                                    P0(1) = P0(1) / v1New
                                    ent1 = sel1.Item(i)
                                    ent1.Insertionpoint = P0
                                    BDPier(4).value = BDPier(4).value / we
                                    BDPier(0).value = BDPier(0).value / v1New
                                    BDPier(2).value = BDPier(2).value / v1New + (CDbl(TextBox1.Text) / (CDbl(ComboBox1.Text.Replace("1:", "")) / 50))
                                    ' P0(1) is already the new insertion y here, so the gap
                                    ' between it and property 21 is divided by v1New, and the
                                    ' offset is added.
                                    BDPier(21).value = P0(1) - (P0(1) - BDPier(21).value) / v1New + (CDbl(TextBox1.Text) / (CDbl(ComboBox1.Text.Replace("1:", "")) / 50))
                                    BDPier(19).value = BDPier(19).value / v1New
                                    BDPier(16).value = BDPier(16).value / v1New
                                    BDPier(27).value = BDPier(27).value / we
                                    BDPier(29).value = BDPier(29).value / v1New
                                    If CheckBox3.Checked = True Then
                                        BDPier(29).value = CDbl(TextBox4.Text) / (CDbl(ComboBox1.Text.Replace("1:", "")) / 50)
                                    End If
                                    ' Although this whole block only runs on a scale change, the
                                    ' inner set of dependent properties is rechecked and adjusted
                                    ' only then too. A failure there leaves the properties already
                                    ' scaled above in place.
                                    If ComboBox1.Text.Replace("1:", "") <> CStr(v1) Or ComboBox2.Text.Replace("1:", "") <> CStr(v2) Then
                                        Try
                                            BDPier(6).value = BDPier(27).value / 2
                                            BDPier(7).value = BDPier(21).value - P0(1) + (BDPier(7).value - BDPier(34).value) / v1New
                                            BDPier(34).value = BDPier(32).value
                                            BDPier(23).value = -BDPier(27).value / 2
                                            BDPier(24).value = BDPier(7).value
                                            BDPier(32).value = BDPier(34).value
                                            BDPier(9).value = A00 / v1New
                                            BDPier(11).value = A01 / v1New
                                            BDPier(8).value = A02 / we
                                            BDPier(10).value = A03 / we
                                        Catch ex As Exception

                                        End Try
                                    End If
                                End If
                            Catch ex As Exception

                            End Try
                        End If
                        If sel1.Item(i).EffectiveName = "Плита" Then
                            Try
                                ent1 = sel1.Item(i)
                                BDPier = ent1.getdynamicblockproperties
                                ent1 = sel1.Item(i)
                                P0 = ent1.Insertionpoint
                                If P0(0) > 0 Then
                                    If P0(0) > pi Then
                                        P0(0) = pi + (P0(0) - pi) / we
                                    End If
                                    ' Same rule as the cable: insertion y is scaled and raised by
                                    ' the offset. Horizontal sizes use we and vertical sizes use
                                    ' v1New.
                                    P0(1) = P0(1) / v1New + (CDbl(TextBox1.Text) / (CDbl(ComboBox1.Text.Replace("1:", "")) / 50))
                                    ent1 = sel1.Item(i)
                                    ent1.Insertionpoint = P0
                                    BDPier(0).value = BDPier(0).value / we
                                    BDPier(1).value = BDPier(1).value / v1New
                                    BDPier(11).value = BDPier(11).value / v1New
                                    BDPier(2).value = BDPier(2).value / we
                                    BDPier(3).value = BDPier(3).value / v1New
                                    BDPier(4).value = BDPier(4).value / we
                                    BDPier(5).value = BDPier(5).value / v1New
                                End If
                            Catch ex As Exception

                            End Try
                        End If
                        If sel1.Item(i).EffectiveName = "Футляр" Then
                            Try
                                ent1 = sel1.Item(i)
                                BDPier = ent1.getdynamicblockproperties
                                ent1 = sel1.Item(i)
                                P0 = ent1.Insertionpoint
                                If P0(0) > 0 Then
                                    If P0(0) > pi Then
                                        P0(0) = pi + (P0(0) - pi) / we
                                    End If
                                    P0(1) = P0(1) / v1New + (CDbl(TextBox1.Text) / (CDbl(ComboBox1.Text.Replace("1:", "")) / 50))
                                    ent1 = sel1.Item(i)
                                    ent1.Insertionpoint = P0
                                    BDPier(0).value = BDPier(0).value / we
                                    BDPier(1).value = BDPier(1).value / v1New
                                    BDPier(4).value = BDPier(4).value / v1New
                                    ' CheckBox4 replaces property 4 with TextBox5 converted by
                                    ' /(vertical/50).
                                    If CheckBox4.Checked = True Then
                                        BDPier(4).value = CDbl(TextBox5.Text) / (CDbl(ComboBox1.Text.Replace("1:", "")) / 50)
                                    End If
                                End If
                            Catch ex As Exception

                            End Try
                        End If
                        If sel1.Item(i).EffectiveName = "Точка" Then
                            Try
                                ent1 = sel1.Item(i)
                                BDPier = ent1.getdynamicblockproperties
                                ent1 = sel1.Item(i)
                                BDyama = ent1.GetAttributes
                                ent1 = sel1.Item(i)
                                P0 = ent1.Insertionpoint
                                If P0(0) > 0 Then
                                    If P0(0) > pi Then
                                        P0(0) = pi + (P0(0) - pi) / we
                                    End If
                                    P0(1) = P0(1) / v1New
                                    ent1 = sel1.Item(i)
                                    ent1.Insertionpoint = P0
                                    BDPier(6).value = BDPier(6).value / we
                                    BDPier(2).value = BDPier(2).value / v1New
                                    ' Property 0 gets the vertical scaling plus the offset, while
                                    ' the insertion y gets only the scaling.
                                    BDPier(0).value = BDPier(0).value / v1New + (CDbl(TextBox1.Text) / (CDbl(ComboBox1.Text.Replace("1:", "")) / 50))
                                    BDPier(22).value = BDPier(22).value / v1New
                                End If
                            Catch ex As Exception

                            End Try
                        End If
                        ' When the scale changes, the grid's width and height are scaled and
                        ' property 4 is set to "Убрать сетку". Its sizes are always copied into
                        ' maximumBlock, so the final zoom covers the grid.
                        If sel1.Item(i).EffectiveName = "Сетка" Then
                            Try
                                ent1 = sel1.Item(i)
                                BDPier = ent1.getdynamicblockproperties
                                If ComboBox1.Text.Replace("1:", "") <> CStr(v1) Or ComboBox2.Text.Replace("1:", "") <> CStr(v2) Then
                                    BDPier(0).value = BDPier(0).value / we
                                    BDPier(2).value = BDPier(2).value / v1New
                                    BDPier(4).value = "Убрать сетку"
                                End If
                                maximumBlock(0) = BDPier(0).value
                                maximumBlock(1) = BDPier(2).value
                            Catch ex As Exception

                            End Try
                        End If
                    End If
                Next

            End If
            Try
                ' The realignment pass runs only with CheckBox5 set and at least one cable
                ' recorded; any failure in it is swallowed.
                If CheckBox5.Checked = True And mindex > 0 Then
                    Dim ss1 = Activdoc0.SelectionSets
                    For Each ss As Object In ss1
                        ' An existing set with this name is deleted first, since adding a
                        ' selection set whose name already exists fails.
                        If ss.Name = "ProfileSet1" Then
                            ss.Delete()
                            Exit For
                        End If
                    Next
                    Dim filterType(1) As Short
                    Dim filterData(1) As Object
                    ' DXF filter: group 0 "insert" keeps block references, and group 2 matches the
                    ' name "Точка" or any anonymous name (`*U*). The anonymous names are where
                    ' modified dynamic blocks live, hence the EffectiveName check below.
                    filterType(0) = 0
                    filterData(0) = "insert"
                    filterType(1) = 2
                    filterData(1) = "Точка,`*U*"
                    Dim ss01 As Object
                    ss01 = Activdoc0.SelectionSets.Add("ProfileSet1")
                    ' Mode 5 selects every matching object in the drawing without user picking.
                    ss01.Select(5, , , filterType, filterData)
                    For Each oEntity As Object In ss01
                        If oEntity.ObjectName = "AcDbBlockReference" Then
                            If oEntity.EffectiveName = "Точка" Then
                                Dim P0(2) As Double
                                Dim NewProperty As Object = oEntity.GetDynamicBlockProperties
                                P0 = oEntity.Insertionpoint
                                If P0(0) > 0 Then
                                    Try
                                        ' Linear interpolation on every recorded cable whose
                                        ' x-range holds the point. Example: a line from (10, 20)
                                        ' to (30, 40) and a point at x = 15 give 20 + 20·5/20 =
                                        ' 25. If several cables match, the last one wins.
                                        For mi As Integer = 0 To mindex - 1
                                            If ms(mi, 3) >= P0(0) And ms(mi, 1) <= P0(0) Then
                                                NewProperty(0).value = ms(mi, 2) + (ms(mi, 4) - ms(mi, 2)) * (P0(0) - ms(mi, 1)) / (ms(mi, 3) - ms(mi, 1))
                                            End If
                                            ' Second-segment interpolation applies only to rows
                                            ' whose column 5 is nonzero.
                                            If ms(mi, 5) <> 0 Then
                                                If ms(mi, 5) >= P0(0) And ms(mi, 3) <= P0(0) Then
                                                    NewProperty(0).value = ms(mi, 4) + (ms(mi, 6) - ms(mi, 4)) * (P0(0) - ms(mi, 3)) / (ms(mi, 5) - ms(mi, 3))
                                                End If
                                            End If
                                        Next
                                    Catch ex As Exception

                                    End Try
                                End If
                            End If
                        End If
                    Next

                End If
            Catch ex As Exception

            End Try

            ' Sends the regeneration command through the command line so the changed dynamic
            ' blocks and geometry are redrawn.
            Dim cmd As String = "РЕГЕН"
            Activdoc0.SendCommand(cmd + vbCr)
            Try
                minimumBlock(0) = 0
                minimumBlock(1) = 0
                ' The zoom corner is the grid size when a grid was found; otherwise it stays
                ' (39,43) from the first zoom. When no entity pass ran, it is still zero and no
                ' zoom is done.
                If maximumBlock(0) <> 0 And maximumBlock(1) <> 0 Then
                    Activdoc0.Application.ZoomWindow(minimumBlock, maximumBlock)
                End If
            Catch ex As Exception

            End Try
            MsgBox("Команда выполнена УСПЕШНО!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
        Catch ex As Exception
            ' Any exception not caught by an inner Try, such as a non-numeric scale in a combo
            ' box, ends the run with its message.
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
        End Try

Finish:
        ' Reached on every path, including early GoTo exits, so the progress bar is always hidden
        ' and reset and Button9 shown again.
        ProgressBar1.Visible = False
        ProgressBar1.Value = 0
        Button9.Visible = True
    End Sub

End Class

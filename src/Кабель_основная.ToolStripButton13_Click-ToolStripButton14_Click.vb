' Lets the user join pairs of cable-line block segments in a running CAD drawing, one pair after
' another. When the target is AutoCAD, the click handler attaches to it, checks that a join type
' is chosen and a radius entered, and hides the form. It then keeps asking for two segments,
' checks that they match and touch, erases arcs already at the joint, and passes both segments to
' SOPR with the radius and KL1's layer. The loop ends only by jumping to Fin, which shows the form
' again. Two other toolbar buttons just forward their clicks.
Imports System.Math
Imports System.Runtime.InteropServices
Partial Public Class Кабель_основная
    Inherits System.Windows.Forms.Form

    Private Sub ToolStripButton13_Click(sender As Object, e As EventArgs) Handles ToolStripButton13.Click
        ' AcadApp and Activdoc are set only on the AutoCAD path; the pick loop below depends on
        ' them.
        If progIDstr = "AutoCAD.Application" Then
            Try
                AcadApp = Marshal.GetActiveObject(progIDstr)
                Activdoc = AcadApp.ActiveDocument
                AcadApp.Visible = True
            Catch
                MsgBox("Не запущен AutoCAD!!!", 16 + 4096, "Ошибка")
                GoTo Fin
            End Try
            Try
                ' A non-quiescent AutoCAD is busy with a command, so picking would fail; errors
                ' from the state query itself are ignored.
                If AcadApp.GetAcadState.IsQuiescent = False Then
                    MsgBox("AutoCAD занят!!!", 16 + 4096, "Ошибка")
                    GoTo Fin
                End If
            Catch ex As Exception
            End Try
        End If
        ' Bringing the CAD window forward is best effort: an empty process list or an unmatched
        ' progIDstr makes this throw, and the exception is swallowed.
        Try
            Dim theProcess As New Process()
            If progIDstr = "AutoCAD.Application" Then
                theProcess = System.Diagnostics.Process.GetProcessesByName("acad")(0)
            End If
            If progIDstr = "NanoCAD.Application" Then
                theProcess = System.Diagnostics.Process.GetProcessesByName("nano")(0)
            End If
            SetForegroundWindow(theProcess.MainWindowHandle)
        Catch ex As Exception
        End Try
        ' Index 0 of ComboBox1 means no join type is selected.
        If ComboBox1.SelectedIndex = 0 Then
            MsgBox("Выбери сопряжение по радиусу и установи его!!!", 16 + 4096, "Ошибка")
            GoTo Fin
        End If
        If TextBox9.Text = "" Or TextBox9.Text = "0" Then
            MsgBox("Установи радиус КЛ!!!", 16 + 4096, "Ошибка")
            GoTo Fin
        End If
        Me.Hide()
        Try
            ' Each pass handles one pair and there is no exit test, so the loop ends only on a
            ' cancelled or invalid pick (GoTo Fin) or an exception outside the inner Try blocks.
            Do
                Dim KL1 = New Object
                Dim KL2 = New Object
Retstr1:
                Dim Point1(2) As Double
                Dim Point2(2) As Double
                Try
                    If progIDstr = "AutoCAD.Application" Then
                        Dim PR As Object
                        PR = Nothing
                        ' Cancelling the pick, e.g. with Esc, raises an exception, and that is how
                        ' the user leaves the loop.
                        Activdoc.Utility.GetEntity(KL1, PR, "Выберите кабельный участок №1!")
                        Point1 = PR
                    End If
                Catch ex As Exception
                    GoTo Fin
                End Try
                ' Only references to the "Кабельная линия" or "Муфта" blocks are accepted, matched
                ' by effective name so dynamic variants count; anything else ends the session.
                If KL1.ObjectName = "AcDbBlockReference" Then
                    If KL1.EffectiveName = "Кабельная линия" Or KL1.EffectiveName = "Муфта" Then
                    Else
                        MsgBox("Выбери кабельную линию!!!", 16 + 4096, "Ошибка")
                        GoTo Fin
                    End If
                Else
                    MsgBox("Выбери кабельную линию!!!", 16 + 4096, "Ошибка")
                    GoTo Fin
                End If
Retstr2:
                Try
                    If progIDstr = "AutoCAD.Application" Then
                        Dim PR As Object
                        PR = Nothing
                        Activdoc.Utility.GetEntity(KL2, PR, "Выберите кабельный участок №2!")
                        Point1 = PR
                    End If
                Catch ex As Exception
                    GoTo Fin
                End Try
                If KL2.ObjectName = "AcDbBlockReference" Then
                    If KL2.EffectiveName = "Кабельная линия" Or KL2.EffectiveName = "Муфта" Then
                    Else
                        MsgBox("Выбери кабельную линию!!!", 16 + 4096, "Ошибка")
                        GoTo Fin
                    End If
                Else
                    MsgBox("Выбери кабельную линию!!!", 16 + 4096, "Ошибка")
                    GoTo Fin
                End If
ret:
                Dim KL1_point1 = KL1.Insertionpoint
                Dim KL1_prop = KL1.getdynamicblockproperties
                Dim KL2_point1 = KL2.Insertionpoint
                Dim KL2_prop = KL2.getdynamicblockproperties
                ' Each segment's far end is found in polar form from its insertion point, with
                ' dynamic property 3 as the distance and property 4 as the angle in radians. For
                ' example, insertion (0,0), distance 10 and angle π/2 give (0,10).
                Point1(0) = KL1_point1(0) + KL1_prop(3).value * Cos(KL1_prop(4).value)
                Point1(1) = KL1_point1(1) + KL1_prop(3).value * Sin(KL1_prop(4).value)
                Point2(0) = KL2_point1(0) + KL2_prop(3).value * Cos(KL2_prop(4).value)
                Point2(1) = KL2_point1(1) + KL2_prop(3).value * Sin(KL2_prop(4).value)
                ' Property 8 must be equal on both segments, or the pair is refused and the
                ' session ends.
                If KL2_prop(8).value <> KL1_prop(8).value Then
                    MsgBox("РАЗНЫЕ линии сопрягать НЕЛЬЗЯ!!!", 16 + 4096, "Ошибка")
                    GoTo Fin
                End If
                ' And binds tighter than Or, so this holds when KL1's end meets KL2's start or
                ' KL2's end meets KL1's start, compared after rounding to three decimals (10.0004
                ' and 9.9996 both give "10.000"). A mismatch only warns.
                If Format(Point1(0), "0.000") = Format(KL2_point1(0), "0.000") And Format(Point1(1), "0.000") = Format(KL2_point1(1), "0.000") Or Format(Point2(0), "0.000") = Format(KL1_point1(0), "0.000") And Format(Point2(1), "0.000") = Format(KL1_point1(1), "0.000") Then
                Else
                    MsgBox("Участки не стыкуются друг с другом!!!", 4096 + 64, "Сообщение")
                End If
                ' Different layers also only warn.
                If KL1.Layer <> KL2.Layer Then
                    MsgBox("Выбранные участки - участки разных линий!!!", 4096 + 64, "Сообщение")
                End If
                Try
                    Dim SS As Object
                    ' The named set is removed first because adding a selection set whose name
                    ' already exists fails.
                    For Each SS In Activdoc.SelectionSets
                        If SS.Name = "Dordania" Then
                            SS.Delete()
                            Exit For
                        End If
                    Next
                    Dim GetParam(5) As Short
                    Dim GetValue(5) As Object
                    GetParam = New Short(5) {}
                    GetValue = New Object(5) {}
                    ' The filter uses DXF group codes: 0 for entity type, -4 for the OR grouping
                    ' and 8 for layer. Only arcs on either segment's layer or on "Кабель_ВОЛС"
                    ' match.
                    GetParam(0) = 0
                    GetValue(0) = "Arc"
                    GetParam(1) = -4
                    GetValue(1) = "<OR"
                    GetParam(2) = 8
                    GetValue(2) = KL1.Layer
                    GetParam(3) = 8
                    GetValue(3) = KL2.Layer
                    GetParam(4) = 8
                    GetValue(4) = "Кабель_ВОЛС"
                    GetParam(5) = -4
                    GetValue(5) = "OR>"
                    SS = Activdoc.SelectionSets.Add("Dordania")
                    Dim Point3(2), Point4(2) As Double
                    ' The joint is KL1's start when KL2 ends there, and otherwise KL1's end; a 10
                    ' by 10 unit box is centred on it.
                    If Format(Point2(0), "0.000") = Format(KL1_point1(0), "0.000") And Format(Point2(1), "0.000") = Format(KL1_point1(1), "0.000") Then
                        Point3(0) = Point2(0) - 5
                        Point3(1) = Point2(1) - 5
                        Point3(2) = 0
                        Point4(0) = Point2(0) + 5
                        Point4(1) = Point2(1) + 5
                        Point4(2) = 0
                    Else
                        Point3(0) = Point1(0) - 5
                        Point3(1) = Point1(1) - 5
                        Point3(2) = 0
                        Point4(0) = Point1(0) + 5
                        Point4(1) = Point1(1) + 5
                        Point4(2) = 0
                    End If
                    ' Mode 1 is a crossing selection, so arcs that only touch the box are also
                    ' caught and erased; failures here are skipped silently.
                    SS.Select(1, Point3, Point4, GetParam, GetValue)
                    Dim i As Object
                    For Each i In SS
                        i.Delete()
                    Next i
                Catch ex As Exception
                End Try
                Try
                    ' The period is swapped for the current culture's decimal separator so that
                    ' "2.5" parses under any culture.
                    Dim rad As Double = TextBox9.Text.Replace(".", System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator)
                    Dim lay As String = KL1.Layer
                    ' The same join test sets the argument order: KL1's data goes first when KL2
                    ' ends at KL1's start, and otherwise KL2's does. A radius that won't parse or
                    ' a failure in SOPR is reported, and the loop moves on to the next pair.
                    If Format(Point2(0), "0.000") = Format(KL1_point1(0), "0.000") And Format(Point2(1), "0.000") = Format(KL1_point1(1), "0.000") Then
                        SOPR(KL1_prop, KL2_prop, rad, KL1_point1, KL2_point1, lay)
                    Else
                        SOPR(KL2_prop, KL1_prop, rad, KL2_point1, KL1_point1, lay)
                    End If
                Catch ex As Exception
                    MsgBox(ex.Message, 16 + 4096, "Ошибка")
                End Try
            Loop
        Catch ex As Exception
        End Try
' Every way out of the handler ends here, so the hidden form is shown again.
Fin:
        MyBase.Show()
    End Sub
    ''' <summary>
    ''' Acts as an alias of ToolStripButton13; exceptions from the forwarded click are swallowed.
    ''' </summary>
    Private Sub ToolStripButton9_Click(sender As Object, e As EventArgs) Handles ToolStripButton9.Click
        Try
            ToolStripButton13.PerformClick()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Forwards to ToolStripButton6 in the same way.
    ''' </summary>
    Private Sub ToolStripButton14_Click(sender As Object, e As EventArgs) Handles ToolStripButton14.Click
        Try
            ToolStripButton6.PerformClick()
        Catch ex As Exception
        End Try
    End Sub
End Class

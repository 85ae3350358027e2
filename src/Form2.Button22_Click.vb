' Handles a button click that inserts a "Коммуникация" block into an overhead-line profile drawing
' open in a running CAD application, reached over COM through the ProgID in Form1.progIDstr and
' kept in the shared AcadApp field. After a Yes answer it attaches to the active document, checks
' that the application is idle, that the document subject marks it as a line profile, and that a
' communication and a distance are chosen. The insertion X is the leftmost pole block plus the
' distance divided by the horizontal scale. The base Y comes from the entered pole-bottom
' elevation (RadioButton7) or from interpolating the ground line at that X. The block's height
' property is the entered elevation above that base, and the view then zooms to it.
Imports System.Data.OleDb
Imports System.Runtime.InteropServices

Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    Private Sub Button22_Click(sender As Object, e As EventArgs) Handles Button22.Click
        Dim targetPointE As Double() = New Double(2) {}
        Dim targetPointEE As Double() = New Double(2) {}
        Dim item As Object = Nothing
        Dim newBlkRef As Object
        Dim atts As Object
        Dim pr As Object
        Dim kk As MsgBoxResult
        ' Style 32 is the question icon. Only a Yes answer lets the command go on.
        kk = MsgBox("Вы уверены, что хотите построить коммуникацию в профиле ВЛ???", MsgBoxStyle.YesNoCancel + 32 + TopMostMsg, "Сообщение")
        If kk = MsgBoxResult.No Or kk = MsgBoxResult.Cancel Or kk = MsgBoxResult.Abort Or kk = MsgBoxResult.Ignore Then
            Exit Sub
        End If

        ' Each ProgID branch binds AcadApp to the already running instance and takes its active
        ' document into item. The idle-state check reads GetAcadState or GetState depending on the
        ' application.
        If Form1.progIDstr = "AutoCAD.Application" Then
            Try
                AcadApp = Marshal.GetActiveObject(Form1.progIDstr)
                item = AcadApp.ActiveDocument
                AcadApp.Visible = True
            Catch
                MsgBox("Не запущен AutoCAD!!!", MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Ошибка")
                Exit Sub
            End Try
            Try
                ' A failure while querying the idle state is swallowed, so the command then
                ' continues without this check.
                If AcadApp.GetAcadState.IsQuiescent = False Then
                    MsgBox("AutoCAD занят!!!", MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Ошибка")
                    Exit Sub
                End If
            Catch ex As Exception
            End Try
        End If

        If Form1.progIDstr = "NanoCAD.Application" Then
            Try
                AcadApp = Marshal.GetActiveObject(Form1.progIDstr)
                item = AcadApp.ActiveDocument
            Catch
                MsgBox("Не запущен NanoCAD!!!", MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Ошибка")
                Exit Sub
            End Try
            Try
                If AcadApp.GetState.IsQuiescent = False Then
                    MsgBox("NanoCAD занят!!!", MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Ошибка")
                    Exit Sub
                End If
            Catch ex As Exception
            End Try
        End If

        If Form1.progIDstr = "BricscadApp.AcadApplication" Then
            Try
                AcadApp = Marshal.GetActiveObject(Form1.progIDstr)
                item = AcadApp.ActiveDocument
            Catch
                MsgBox("Не запущен BricsCAD!!!", MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Ошибка")
                Exit Sub
            End Try
            Try
                If AcadApp.GetAcadState.IsQuiescent = False Then
                    MsgBox("BricsCAD занят!!!", MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Ошибка")
                    Exit Sub
                End If
            Catch ex As Exception
            End Try
        End If

        Try
            ' The document's Subject summary property is the marker for a line-profile drawing. If
            ' reading it throws, the check is skipped.
            If item.SummaryInfo.Subject <> "Профиль ВЛ" Then
                MsgBox("Построить коммуникацию можно только в профиле ВЛ!!!", MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Ошибка")
                Exit Sub
            End If
        Catch ex As Exception
        End Try
        Try
            If ComboBox32.Text = "" Or ComboBox32.Text = Nothing Then
                MsgBox("Не выбрана коммуникация!!!", MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Ошибка")
                Exit Sub
            End If
        Catch ex As Exception
        End Try
        Try
            ' Only an empty value or the literal "0" is rejected here. Other non-numeric text
            ' fails later in CDbl and reaches the outer Catch.
            If TextBox56.Text = "" Or TextBox56.Text = "0" Then
                MsgBox("Не выбрано расстояние от опоры №" & TextBox30.Text & "!!!", MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Ошибка")
                Exit Sub
            End If
        Catch ex As Exception
        End Try
        Dim masshtabb As String = ""
        Dim masshtabbb As String = ""
        Dim chhkp As String = ""
        Dim r As Double
        Dim s As Double
        Dim objs, objss As Object
        Dim m As Object
        Dim FT() As Short
        Dim FD() As Object
        Dim i As Object
        Dim insPnt As Object
        Dim goodblks As Object
        Dim goodblks2 As Object
        Dim itemmm As Object
        Dim mas() As Double
        Dim mas2() As Double
        Dim x As Integer

        Try
            If RadioButton7.Checked Then
                Try
                    ' In this mode the communication elevation (TextBox55) must be strictly above
                    ' the pole-bottom elevation (TextBox51). Text that is not a number lands in
                    ' the Catch and ends the command.
                    If CDbl(TextBox55.Text) <= CDbl(TextBox51.Text) Then
                        MsgBox("Отметка коммуникации ниже отметки низа опоры!!!", MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Ошибка")
                        Exit Sub
                    End If
                Catch ex As Exception
                    MsgBox("Ошибка в отметках!!!", MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Ошибка")
                    Exit Sub
                End Try
                Try
                    ' Vertical scale, horizontal scale and reference elevation are all read from
                    ' the drawing's custom summary properties.
                    item.SummaryInfo.GetCustomByKey("Масштаб", masshtabb)
                    item.SummaryInfo.GetCustomByKey("Масштаб(гор)", masshtabbb)
                    item.SummaryInfo.GetCustomByKey("Точка отсчета", chhkp)
                    ' CDbl parses with the current culture, so a dot in the stored reference value
                    ' is turned into a comma first.
                    chhkp = chhkp.Replace(".", ",")
                Catch ex As Exception
                    MsgBox("Ошибка с масштабами!!!", MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Ошибка")
                    Exit Sub
                End Try
                ' The value 1000000 is a sentinel for "no pole found". Any pole with a smaller
                ' positive X replaces it.
                r = 1000000
                Try
                    ' An existing set named "Sokol12" is deleted first, because adding a selection
                    ' set under a name already in use fails.
                    objs = Activdoc.SelectionSets
                    For Each m In objs
                        If m.Name = "Sokol12" Then
                            m.Delete()
                            Exit For
                        End If
                    Next m
                    ReDim FT(0)
                    ReDim FD(0)
                    ' Filter group code 0 with value "insert" keeps only block references. Select
                    ' mode 5 takes every such entity in the drawing.
                    FT(0) = 0
                    FD(0) = "insert"
                    m = Activdoc.SelectionSets.Add("Sokol12")
                    m.Select(5, , , FT, FD)
                    For Each i In m
                        If i.ObjectName = "AcDbBlockReference" Then
                            If i.EffectiveName = "Опора ВЛ" Then
                                insPnt = i.Insertionpoint
                                ' Only poles with positive X count, and the smallest X wins. This
                                ' gives the leftmost pole, which is the origin for the distance.
                                If insPnt(0) > 0 Then
                                    If insPnt(0) < r Then
                                        r = insPnt(0)
                                    End If
                                End If
                            End If
                        End If
                    Next i
                    If r = 1000000 Then
                        MsgBox("Крайняя опора не найдена!!!", MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Ошибка")
                        Exit Sub
                    End If
                Catch ex As Exception
                End Try

                ' Example: leftmost pole at X=120, distance 50, horizontal scale 10 gives X=125.
                targetPointE(0) = r + CDbl(TextBox56.Text) / CDbl(masshtabbb)
                ' Example: pole bottom 152.4, reference 140, vertical scale 2 gives
                ' Y=(152.4-140)/2=6.2.
                targetPointE(1) = (CDbl(TextBox51.Text) - CDbl(chhkp)) / CDbl(masshtabb)
                targetPointE(2) = 0.0

            Else

                ' Same scale lookup as the other branch, because both branches need the scales for
                ' X and for the height later.
                Try
                    item.SummaryInfo.GetCustomByKey("Масштаб", masshtabb)
                    item.SummaryInfo.GetCustomByKey("Масштаб(гор)", masshtabbb)
                    item.SummaryInfo.GetCustomByKey("Точка отсчета", chhkp)
                    chhkp = chhkp.Replace(".", ",")
                Catch ex As Exception
                    MsgBox("Ошибка с масштабами!!!", MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Ошибка")
                    Exit Sub
                End Try
                ' Same leftmost-pole search as the other branch, using item's selection sets. Here
                ' Y is left open, because it comes from the ground line below.
                s = 1000000
                Try
                    objss = item.SelectionSets
                    For Each m In objss
                        If m.Name = "Sokol12" Then
                            m.Delete()
                            Exit For
                        End If
                    Next m
                    ReDim FT(0)
                    ReDim FD(0)
                    FT(0) = 0
                    FD(0) = "insert"
                    m = item.SelectionSets.Add("Sokol12")
                    m.Select(5, , , FT, FD)
                    For Each i In m
                        If i.ObjectName = "AcDbBlockReference" Then
                            If i.EffectiveName = "Опора ВЛ" Then
                                insPnt = i.Insertionpoint
                                If insPnt(0) > 0 Then
                                    If insPnt(0) < s Then
                                        s = insPnt(0)
                                    End If
                                End If
                            End If
                        End If
                    Next i
                    If s = 1000000 Then
                        MsgBox("Крайняя опора не найдена!!!", MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Ошибка")
                        Exit Sub
                    End If
                Catch ex As Exception
                End Try

                targetPointE(0) = s + CDbl(TextBox56.Text) / CDbl(masshtabbb)
                targetPointE(2) = 0.0

                Try
                    goodblks = Nothing
                    goodblks2 = Nothing
                    mas = New Double(2) {}
                    mas2 = New Double(2) {}
                    goodblks = item.ModelSpace
                    x = 0
                    ' The search walks model space by index. It stops at the first line on the
                    ' ground layer whose X range contains the target X.
                    For itemmm = 0 To goodblks.Count - 1
                        If goodblks.Item(itemmm).ObjectName = "AcDbLine" Then
                            If goodblks.Item(itemmm).Layer = "Профиль ВЛ_Черные отметки" Then
                                goodblks2 = goodblks.Item(itemmm)

                                mas = goodblks2.StartPoint
                                mas2 = goodblks2.EndPoint

                                If mas(0) < mas2(0) Then
                                    If mas(0) <= targetPointE(0) And mas2(0) >= targetPointE(0) Then
                                        ' Linear interpolation. For a segment from (100,5) to
                                        ' (110,7) and target X=105, Y=5+2*5/10=6.
                                        targetPointE(1) = mas(1) + (mas2(1) - mas(1)) * (targetPointE(0) - mas(0)) / (mas2(0) - mas(0))
                                        x = 1
                                        Exit For
                                    End If
                                Else
                                    ' For a line drawn right to left, the endpoints are swapped so
                                    ' that mas is always the left end before the range test.
                                    Dim tempPoint As Double()

                                    tempPoint = New Double(2) {}
                                    tempPoint = mas2
                                    mas2 = mas
                                    mas = tempPoint
                                    If mas(0) <= targetPointE(0) And mas2(0) >= targetPointE(0) Then
                                        targetPointE(1) = mas(1) + (mas2(1) - mas(1)) * (targetPointE(0) - mas(0)) / (mas2(0) - mas(0))
                                        x = 1
                                        Exit For
                                    End If
                                End If
                            End If
                        End If
                    Next itemmm
                    ' x stays 0 when no ground segment spans the target X, so the block is not
                    ' inserted.
                    If x = 0 Then
                        MsgBox("Земля на выбранном расстоянии от опоры НЕ НАЙДЕНА!!!", MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Ошибка")
                        Exit Sub
                    End If
                Catch ex As Exception
                End Try
                Try
                    ' The ground elevation is drawing Y times the vertical scale plus the
                    ' reference. The entered elevation must exceed it, otherwise the resulting
                    ' height would be zero or negative.
                    If (CDbl(TextBox55.Text) - (targetPointE(1) * CDbl(masshtabb) + CDbl(chhkp))) / CDbl(masshtabb) <= 0 Then
                        MsgBox("Отметка провода ниже отметки низа опоры!!!", MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Ошибка")
                        Exit Sub
                    End If
                Catch ex As Exception
                End Try
            End If
            ' The block is inserted at unit scale with zero rotation, so its drawn size comes only
            ' from its properties.
            newBlkRef = item.ModelSpace.InsertBlock(targetPointE, "Коммуникация", 1, 1, 1, 0)
            atts = newBlkRef.GetAttributes
            pr = newBlkRef.GetDynamicBlockProperties

            ' The first attribute carries the chosen communication name.
            atts(0).TextString = ComboBox32.SelectedItem

            atts(0).Height = 0.25 'Высота текста
            ' Dynamic properties are addressed by position. These indices must match the property
            ' order of the "Коммуникация" block definition, or the wrong values are set.
            pr(8).value = "9) ВЛ"
            If RadioButton7.Checked Then
                ' Example: elevation 160, pole bottom 152.4, vertical scale 2 gives a height of
                ' 3.8 drawing units.
                pr(0).value = (CDbl(TextBox55.Text) - CDbl(TextBox51.Text)) / CDbl(masshtabb)
            Else
                ' Block height is the given elevation minus ground elevation, where ground is
                ' drawing Y times the vertical scale plus the reference point, divided by the vertical scale.
                pr(0).value = (CDbl(TextBox55.Text) - (targetPointE(1) * CDbl(masshtabb) + CDbl(chhkp))) / CDbl(masshtabb)
            End If
            pr(11).value = "2) Действующая"
            Try
                Dim basePoint(2) As Double
                Dim secondPoint(2) As Double

                ' The zoom window runs from one unit left of and below the insertion point to one
                ' unit right of and above the top of the block, that is Y plus its height.
                basePoint(0) = targetPointE(0) - 1

                basePoint(1) = targetPointE(1) - 1

                secondPoint(0) = targetPointE(0) + 1

                If RadioButton7.Checked Then
                    secondPoint(1) = targetPointE(1) + (CDbl(TextBox55.Text) - CDbl(TextBox51.Text)) / CDbl(masshtabb) + 1
                Else
                    secondPoint(1) = targetPointE(1) + (CDbl(TextBox55.Text) - (targetPointE(1) * CDbl(masshtabb) + CDbl(chhkp))) / CDbl(masshtabb) + 1
                End If

                ' A failed zoom is swallowed, so it does not prevent the success message.
                item.Application.ZoomWindow(basePoint, secondPoint)
            Catch ex As Exception
            End Try

            ' Any failure during insertion goes to the outer Catch, which shows the error instead
            ' of this message.
            MsgBox("Команда выполнена УСПЕШНО!!!", MsgBoxStyle.Information Or MsgBoxStyle.SystemModal, "Сообщение")
        Catch ex As Exception
            ' This catches any unhandled failure from the scale parsing, the CDbl conversions or
            ' the block insertion that is not caught by an inner Try.
            MsgBox("Ошибка: " & ex.Message, MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Ошибка")
        End Try
    End Sub

End Class

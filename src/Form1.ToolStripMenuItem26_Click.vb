' Lays out one or more cable blocks in the open CAD drawing from a menu command. It writes the
' length caption, sizes the label from the width of two attributes, and places and rotates the
' label along the cable. The work runs on the shared fields BlockPAM, varAttributesBlPAM and
' vardynamicblockpropertiesBlPAM. With one block, those fields must already hold that block. With
' several, the handles in Obhandle are loaded into the same fields one at a time before the same
' steps run. Each step is wrapped in its own Try, so one failing step does not always stop the
' rest.
Imports System.Security.Permissions
Imports System.Net.Mail
Imports Newtonsoft.Json
Imports DocumentFormat.OpenXml.Packaging
Imports System.Data.SqlServerCe
Imports System.Data.SQLite
Imports System.Threading.Thread


Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Takes the single-block path when kolBLOK is 1 and uses the fields as they stand. Otherwise
    ''' it walks the "^"-separated handles in Obhandle. The outer Try swallows anything the inner
    ''' handlers let through, so the command fails silently.
    ''' </summary>
    Private Sub ToolStripMenuItem26_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem26.Click
        ' Форматирование кабеля  
        Try
            ' Nothing in this branch reloads BlockPAM or its attribute and property arrays. They
            ' must already refer to the one block being formatted.
            If kolBLOK = 1 Then 'вариант вставики одного блока
                Try
                    If progIDstr = "NanoCAD.Application" Then 'Для Nanocad

                        ' Caption is dynamic property 0 divided by MASHTAB, with one decimal and a
                        ' dot separator whatever the culture. For example, 12340 / 100 gives "L=
                        ' 123.4 м". The replace turns a Russian-style "123,4" into "123.4".
                        varAttributesBlPAM(5).TextString = "L= " & Format((CDbl(vardynamicblockpropertiesBlPAM(0).value) / MASHTAB), "0.0").Replace(",", ".") & " м"

                    End If
                    If progIDstr = "AutoCAD.Application" Then 'Для AutoCAD

                        ' AutoCAD rewrites the caption only when attribute 15 holds the text "1".
                        ' BricsCAD gets no caption update here.
                        If varAttributesBlPAM(15).TextString = "1" Then       'Для AutoCAD
                            varAttributesBlPAM(5).TextString = "L= " & Format((CDbl(vardynamicblockpropertiesBlPAM(0).value) / MASHTAB), "0.0").Replace(",", ".") & " м"
                        End If
                    End If
                Catch ex As Exception

                End Try

                Try

                    Dim xL1 As Double = 0
                    Dim xL2 As Double = 0

                    ' The width of a text attribute is taken as the planar distance between its
                    ' insertion point and its alignment point. Attribute 0 goes into xL1 and
                    ' attribute 5 into xL2.
                    If progIDstr = "NanoCAD.Application" Or progIDstr = "AutoCAD.Application" Then
                        'длинна подписи
                        xL1 = Math.Sqrt((varAttributesBlPAM(0).InsertionPoint(0) - varAttributesBlPAM(0).TextAlignmentPoint(0)) * (varAttributesBlPAM(0).InsertionPoint(0) - varAttributesBlPAM(0).TextAlignmentPoint(0)) + (varAttributesBlPAM(0).InsertionPoint(1) - varAttributesBlPAM(0).TextAlignmentPoint(1)) * (varAttributesBlPAM(0).InsertionPoint(1) - varAttributesBlPAM(0).TextAlignmentPoint(1)))
                        xL2 = Math.Sqrt((varAttributesBlPAM(5).InsertionPoint(0) - varAttributesBlPAM(5).TextAlignmentPoint(0)) * (varAttributesBlPAM(5).InsertionPoint(0) - varAttributesBlPAM(5).TextAlignmentPoint(0)) + (varAttributesBlPAM(5).InsertionPoint(1) - varAttributesBlPAM(5).TextAlignmentPoint(1)) * (varAttributesBlPAM(5).InsertionPoint(1) - varAttributesBlPAM(5).TextAlignmentPoint(1)))
                    End If
                    ' BricsCAD uses only the X difference of the same two points, so a rotated
                    ' text gives a smaller width than the planar distance would.
                    If progIDstr = "BricscadApp.AcadApplication" Then
                        xL1 = Math.Abs(varAttributesBlPAM(0).InsertionPoint(0) - varAttributesBlPAM(0).TextAlignmentPoint(0))   'для брик
                        xL2 = Math.Abs(varAttributesBlPAM(5).InsertionPoint(0) - varAttributesBlPAM(5).TextAlignmentPoint(0))    'для брик
                    End If

                    ' Hidden attributes must not widen the label. When both are hidden, a fixed 15
                    ' is used for each. For example, when only attribute 5 is hidden, xL2 becomes
                    ' 0 and the label follows attribute 0 alone.
                    If varAttributesBlPAM(0).invisible = True And varAttributesBlPAM(5).invisible = True Then
                        xL1 = 15
                        xL2 = 15
                    Else
                        If varAttributesBlPAM(0).invisible = True Then
                            xL1 = 0
                        End If
                        If varAttributesBlPAM(5).invisible = True Then
                            xL2 = 0
                        End If
                    End If
                    ' Property 9 gets twice the larger width and property 7 half of property 9.
                    ' For example, xL1 = 40 and xL2 = 25 give property 9 = 80 and property 7 = 40.
                    ' On a tie the xL2 side is used, which gives the same numbers.
                    If xL1 > xL2 Then
                        vardynamicblockpropertiesBlPAM(9).value = xL1 * 2
                        vardynamicblockpropertiesBlPAM(7).value = vardynamicblockpropertiesBlPAM(9).value / 2
                    Else
                        vardynamicblockpropertiesBlPAM(9).value = xL2 * 2
                        vardynamicblockpropertiesBlPAM(7).value = vardynamicblockpropertiesBlPAM(9).value / 2
                    End If
                    If xL1 > xL2 Then
                        vardynamicblockpropertiesBlPAM(9).value = xL1 * 2
                        vardynamicblockpropertiesBlPAM(7).value = vardynamicblockpropertiesBlPAM(9).value / 2
                    Else
                        vardynamicblockpropertiesBlPAM(9).value = xL2 * 2
                        vardynamicblockpropertiesBlPAM(7).value = vardynamicblockpropertiesBlPAM(9).value / 2
                    End If

                Catch ex As Exception
                End Try

                Try

                    ' The cable's end point is rebuilt from polar data. It starts at the block
                    ' insertion point, runs a length of property 0, and is turned by property 1 in
                    ' radians. Z is forced to 0, so all the maths is planar.
                    Dim xArrayL1(2) As Double
                    Dim xArrayL2(2) As Double

                    xArrayL2 = BlockPAM.Insertionpoint
                    xArrayL2(2) = 0

                    xArrayL1(0) = xArrayL2(0) + vardynamicblockpropertiesBlPAM(0).value * Math.Cos(vardynamicblockpropertiesBlPAM(1).value)
                    xArrayL1(1) = xArrayL2(1) + vardynamicblockpropertiesBlPAM(0).value * Math.Sin(vardynamicblockpropertiesBlPAM(1).value)
                    xArrayL1(2) = 0

                    ' Properties 3 and 4 get the midpoint of the cable relative to the insertion
                    ' point. For example, insertion (10,20), length 100 and angle 0 give an end of
                    ' (110,20), so property 3 is 50 and property 4 is 0.
                    vardynamicblockpropertiesBlPAM(3).value = (xArrayL1(0) - xArrayL2(0)) / 2
                    vardynamicblockpropertiesBlPAM(4).value = (xArrayL1(1) - xArrayL2(1)) / 2
                    ' The branch depends on whether the cable runs toward larger or equal X, or
                    ' toward smaller X. Vertical cables fall in the first case.
                    If xArrayL2(0) <= xArrayL1(0) Then
                        ' Properties 5 and 6 are the midpoint pushed half of property 9 along the
                        ' cable direction. Continuing the example with property 9 = 30, property 5
                        ' becomes 50 + 15 = 65 and property 6 stays 0.
                        vardynamicblockpropertiesBlPAM(5).value = ((xArrayL1(0) - xArrayL2(0)) / 2) + (vardynamicblockpropertiesBlPAM(9).value / 2 * Math.Cos(vardynamicblockpropertiesBlPAM(1).value))
                        vardynamicblockpropertiesBlPAM(6).value = ((xArrayL1(1) - xArrayL2(1)) / 2) + (vardynamicblockpropertiesBlPAM(9).value / 2 * Math.Sin(vardynamicblockpropertiesBlPAM(1).value))
                        ' Property 24 is written as a Short zero (0S), not an Integer.
                        vardynamicblockpropertiesBlPAM(24).value = 0S   'выравнивание
                        If progIDstr = "NanoCAD.Application" Then
                            Dim xR2 As Double
                            ' On NanoCAD, the current gap between attribute 0's rotation and
                            ' property 11 is taken off the cable angle. For example, a rotation of
                            ' 0.5, property 11 of 0.2 and an angle of 1.0 give xR2 = 0.3 and a new
                            ' property 11 of 0.7.
                            xR2 = varAttributesBlPAM(0).Rotation - vardynamicblockpropertiesBlPAM(11).value

                            vardynamicblockpropertiesBlPAM(11).value = vardynamicblockpropertiesBlPAM(1).value - xR2
                        Else
                            vardynamicblockpropertiesBlPAM(11).value = vardynamicblockpropertiesBlPAM(1).value
                        End If

                    Else
                        ' For cables running toward smaller X, the half-label offset is
                        ' subtracted. With angle π and length 100, property 3 is -50 and property
                        ' 5 is -50 - 15·cos π = -35. The shift is toward larger X again.
                        vardynamicblockpropertiesBlPAM(5).value = ((xArrayL1(0) - xArrayL2(0)) / 2) - (vardynamicblockpropertiesBlPAM(9).value / 2 * Math.Cos(vardynamicblockpropertiesBlPAM(1).value))
                        vardynamicblockpropertiesBlPAM(6).value = ((xArrayL1(1) - xArrayL2(1)) / 2) - (vardynamicblockpropertiesBlPAM(9).value / 2 * Math.Sin(vardynamicblockpropertiesBlPAM(1).value))
                        vardynamicblockpropertiesBlPAM(24).value = 0S  'выравнивание

                        If progIDstr = "NanoCAD.Application" Then
                            Dim xR2 As Double

                            xR2 = varAttributesBlPAM(0).Rotation - vardynamicblockpropertiesBlPAM(11).value

                            vardynamicblockpropertiesBlPAM(11).value = vardynamicblockpropertiesBlPAM(1).value - xR2
                        Else
                            vardynamicblockpropertiesBlPAM(11).value = vardynamicblockpropertiesBlPAM(1).value
                        End If
                        ' Property 11 is turned by half a turn only in this branch, after the
                        ' NanoCAD or other rotation has been set.
                        vardynamicblockpropertiesBlPAM(11).value = vardynamicblockpropertiesBlPAM(11).value - 3.141592653589793
                    End If

                Catch ex As Exception
                    ' A failure in the placement step reports the message and leaves the handler.
                    ' Update and the toast are then skipped for the single block.
                    MsgBox("Ошибка: " & ex.Message)
                    Exit Sub
                End Try
                ' Update runs even if the caption or label length steps above failed, so partial
                ' changes are still redrawn.
                BlockPAM.Update()

                'Toast оповещение
                Try

                    ' The random ranges have equal bounds, so Random.Next returns the lower bound.
                    ' The toast always gets 2000 and a height of 100.
                    Dim xToast As New ToastForm(rng.Next(2000, 2000), "Команда выполнена успешно!!!") '2000 мс
                    xToast.Height = rng.Next(100, 100)
                    xToast.Show()
                Catch ex As Exception
                End Try
            Else 'вариант вставики нескольких блоков
                Try

                    ' String.Split always returns at least one element, so the Length check passes
                    ' for any non-null Obhandle. An empty string gives one empty handle.
                    Dim MySplitResult As String() = Obhandle.Split("^")   'Получаем массив слов из текста

                    If MySplitResult.Length > 0 Then

                        ToolStrip4.Visible = False   'убираем панель управления со знаком вопрос
                        ProgressBar1.Visible = True  'включаем
                        ProgressBar1.Minimum = 0
                        ' The maximum is count minus one while PerformStep runs once per handle.
                        ' The bar can fill before the last block, and with a single handle the
                        ' maximum is 0.
                        ProgressBar1.Maximum = MySplitResult.Length - 1
                        ProgressBar1.Value = 0
                        ProgressBar1.Step = 1

                        For i As Integer = 0 To MySplitResult.Length - 1
                            ProgressBar1.PerformStep()
                            ' The shared fields are reloaded for each handle before the steps
                            ' below read them. After the loop they still point at the last block
                            ' processed.
                            BlockPAM = Activdoc.HandleToObject(MySplitResult(i))  'получаем наш объект - блок по его handle
                            varAttributesBlPAM = BlockPAM.GetAttributes
                            vardynamicblockpropertiesBlPAM = BlockPAM.GetDynamicBlockProperties

                            ' Same caption rule as the single-block branch. Failures here are
                            ' ignored and the block is still processed.
                            Try
                                If progIDstr = "NanoCAD.Application" Then 'Для Nanocad

                                    varAttributesBlPAM(5).TextString = "L= " & Format((CDbl(vardynamicblockpropertiesBlPAM(0).value) / MASHTAB), "0.0").Replace(",", ".") & " м"

                                End If
                                If progIDstr = "AutoCAD.Application" Then 'Для AutoCAD

                                    If varAttributesBlPAM(15).TextString = "1" Then       'Для AutoCAD
                                        varAttributesBlPAM(5).TextString = "L= " & Format((CDbl(vardynamicblockpropertiesBlPAM(0).value) / MASHTAB), "0.0").Replace(",", ".") & " м"
                                    End If
                                End If
                            Catch ex As Exception

                            End Try

                            ' Same label sizing as the single-block branch. The result goes into
                            ' properties 9 and 7, which the placement step reads next.
                            Try

                                Dim xL1 As Double = 0
                                Dim xL2 As Double = 0

                                If progIDstr = "NanoCAD.Application" Or progIDstr = "AutoCAD.Application" Then
                                    'длинна подписи
                                    xL1 = Math.Sqrt((varAttributesBlPAM(0).InsertionPoint(0) - varAttributesBlPAM(0).TextAlignmentPoint(0)) * (varAttributesBlPAM(0).InsertionPoint(0) - varAttributesBlPAM(0).TextAlignmentPoint(0)) + (varAttributesBlPAM(0).InsertionPoint(1) - varAttributesBlPAM(0).TextAlignmentPoint(1)) * (varAttributesBlPAM(0).InsertionPoint(1) - varAttributesBlPAM(0).TextAlignmentPoint(1)))
                                    xL2 = Math.Sqrt((varAttributesBlPAM(5).InsertionPoint(0) - varAttributesBlPAM(5).TextAlignmentPoint(0)) * (varAttributesBlPAM(5).InsertionPoint(0) - varAttributesBlPAM(5).TextAlignmentPoint(0)) + (varAttributesBlPAM(5).InsertionPoint(1) - varAttributesBlPAM(5).TextAlignmentPoint(1)) * (varAttributesBlPAM(5).InsertionPoint(1) - varAttributesBlPAM(5).TextAlignmentPoint(1)))
                                End If
                                If progIDstr = "BricscadApp.AcadApplication" Then
                                    xL1 = Math.Abs(varAttributesBlPAM(0).InsertionPoint(0) - varAttributesBlPAM(0).TextAlignmentPoint(0))   'для брик
                                    xL2 = Math.Abs(varAttributesBlPAM(5).InsertionPoint(0) - varAttributesBlPAM(5).TextAlignmentPoint(0))    'для брик
                                End If

                                If varAttributesBlPAM(0).invisible = True And varAttributesBlPAM(5).invisible = True Then
                                    xL1 = 15
                                    xL2 = 15
                                Else
                                    If varAttributesBlPAM(0).invisible = True Then
                                        xL1 = 0
                                    End If
                                    If varAttributesBlPAM(5).invisible = True Then
                                        xL2 = 0
                                    End If
                                End If
                                If xL1 > xL2 Then
                                    vardynamicblockpropertiesBlPAM(9).value = xL1 * 2
                                    vardynamicblockpropertiesBlPAM(7).value = vardynamicblockpropertiesBlPAM(9).value / 2
                                Else
                                    vardynamicblockpropertiesBlPAM(9).value = xL2 * 2
                                    vardynamicblockpropertiesBlPAM(7).value = vardynamicblockpropertiesBlPAM(9).value / 2
                                End If
                                If xL1 > xL2 Then
                                    vardynamicblockpropertiesBlPAM(9).value = xL1 * 2
                                    vardynamicblockpropertiesBlPAM(7).value = vardynamicblockpropertiesBlPAM(9).value / 2
                                Else
                                    vardynamicblockpropertiesBlPAM(9).value = xL2 * 2
                                    vardynamicblockpropertiesBlPAM(7).value = vardynamicblockpropertiesBlPAM(9).value / 2
                                End If

                            Catch ex As Exception
                            End Try
                            ' Same placement and rotation as the single-block branch. It depends
                            ' on property 9 having been set for the current block just above.
                            Try

                                Dim xArrayL1(2) As Double
                                Dim xArrayL2(2) As Double

                                xArrayL2 = BlockPAM.Insertionpoint
                                xArrayL2(2) = 0

                                xArrayL1(0) = xArrayL2(0) + vardynamicblockpropertiesBlPAM(0).value * Math.Cos(vardynamicblockpropertiesBlPAM(1).value)
                                xArrayL1(1) = xArrayL2(1) + vardynamicblockpropertiesBlPAM(0).value * Math.Sin(vardynamicblockpropertiesBlPAM(1).value)
                                xArrayL1(2) = 0

                                vardynamicblockpropertiesBlPAM(3).value = (xArrayL1(0) - xArrayL2(0)) / 2
                                vardynamicblockpropertiesBlPAM(4).value = (xArrayL1(1) - xArrayL2(1)) / 2
                                If xArrayL2(0) <= xArrayL1(0) Then
                                    vardynamicblockpropertiesBlPAM(5).value = ((xArrayL1(0) - xArrayL2(0)) / 2) + (vardynamicblockpropertiesBlPAM(9).value / 2 * Math.Cos(vardynamicblockpropertiesBlPAM(1).value))
                                    vardynamicblockpropertiesBlPAM(6).value = ((xArrayL1(1) - xArrayL2(1)) / 2) + (vardynamicblockpropertiesBlPAM(9).value / 2 * Math.Sin(vardynamicblockpropertiesBlPAM(1).value))
                                    vardynamicblockpropertiesBlPAM(24).value = 0S   'выравнивание
                                    If progIDstr = "NanoCAD.Application" Then
                                        Dim xR2 As Double
                                        xR2 = varAttributesBlPAM(0).Rotation - vardynamicblockpropertiesBlPAM(11).value

                                        vardynamicblockpropertiesBlPAM(11).value = vardynamicblockpropertiesBlPAM(1).value - xR2
                                    Else
                                        vardynamicblockpropertiesBlPAM(11).value = vardynamicblockpropertiesBlPAM(1).value
                                    End If

                                Else
                                    vardynamicblockpropertiesBlPAM(5).value = ((xArrayL1(0) - xArrayL2(0)) / 2) - (vardynamicblockpropertiesBlPAM(9).value / 2 * Math.Cos(vardynamicblockpropertiesBlPAM(1).value))
                                    vardynamicblockpropertiesBlPAM(6).value = ((xArrayL1(1) - xArrayL2(1)) / 2) - (vardynamicblockpropertiesBlPAM(9).value / 2 * Math.Sin(vardynamicblockpropertiesBlPAM(1).value))
                                    vardynamicblockpropertiesBlPAM(24).value = 0S  'выравнивание

                                    If progIDstr = "NanoCAD.Application" Then
                                        Dim xR2 As Double

                                        xR2 = varAttributesBlPAM(0).Rotation - vardynamicblockpropertiesBlPAM(11).value

                                        vardynamicblockpropertiesBlPAM(11).value = vardynamicblockpropertiesBlPAM(1).value - xR2
                                    Else
                                        vardynamicblockpropertiesBlPAM(11).value = vardynamicblockpropertiesBlPAM(1).value
                                    End If
                                    vardynamicblockpropertiesBlPAM(11).value = vardynamicblockpropertiesBlPAM(11).value - 3.141592653589793
                                End If


                            Catch ex As Exception
                                ' Rethrowing here ends the whole loop. Blocks already handled keep
                                ' their changes, the current block misses its Update, and the
                                ' outer handler shows the error.
                                Throw
                            End Try
                            ' Each block is redrawn right after its own properties are written.
                            BlockPAM.Update()
                        Next


                        ' The bar is forced full after the loop, since the step count and the
                        ' maximum differ.
                        ProgressBar1.Value = ProgressBar1.Maximum

                        'Toast оповещение
                        Try

                            Dim xToast As New ToastForm(rng.Next(2000, 2000), "Команда выполнена успешно!!!") '2000 мс
                            xToast.Height = rng.Next(100, 100)
                            xToast.Show()
                        Catch ex As Exception
                        End Try
                    End If

                Catch ex As Exception
                    MsgBox("Ошибка: " & ex.Message)
                End Try
                ' The bar is hidden and the toolbar restored after both success and a reported
                ' error, because these lines run after the catch.
                ProgressBar1.Visible = False  'отключаем
                ToolStrip4.Visible = True    'включаем
                ProgressBar1.Value = 0
            End If
        Catch ex As Exception
        End Try

    End Sub

End Class

' Moves the block BlockPAM along the profile drawing by the step in ToolStripComboBox2, and takes
' its new height from the black and red mark lines in model space. From the new position it works
' out the two neighbouring spans and the elevation. It writes these to the text boxes and to rows
' Nom-1, Nom and Nom+1 of Механика.DataGridView2P, and it recalculates the picket label. When OTMY
' or OTMY1 equals 1, it moves or resizes the label blocks OTM and OTM1, then selects the moved
' block in the CAD host named by Form1.progIDstr. BlockPAM, Block1, Block2, OTM, OTM1, Nom and the
' property arrays are shared state that is read here but never set.
Imports System.Runtime.InteropServices
Imports System.Text.RegularExpressions

Partial Public Class Механика_редактор_профиля
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each stage sits in its own Try, so a failure in one stage (zoom, grid, picket, labels,
    ''' selection) is ignored and the later stages still run.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Try
            ' After Form1.FunCADminus runs, a proverka value of 1 ends the handler before the
            ' drawing is touched.
            Dim proverka As Integer = 0
            Form1.FunCADminus(proverka, AcadApp)
            If proverka = 1 Then Exit Sub


            ' Activating the stored profile document also checks that it is still open, and any
            ' failure is reported as a closed profile.
            Try
                Механика.Activdoc99.Activate()
            Catch ex As Exception
                MsgBox("Профиль был закрыт!", vbCritical + vbSystemModal, "Ошибка")
                Exit Sub
            End Try


            '<<<< при переносе опоры - перетаскиваем ярлык 
            Try

                Dim p1LeftUp(2) As Double
                Dim p1Right(2) As Double
                Dim p2LeftUp(2) As Double
                Dim p2Right(2) As Double
                Dim iPressed As Object
                iPressed = BlockPAM.InsertionPoint
                Dim p0(2) As Double
                Try
                    ' The zoom window reaches DISTANCE to each side of the block horizontally, and
                    ' vertically 5 units plus dynamic properties 5 and 7 below and above it. A
                    ' failed zoom is ignored.
                    p2LeftUp(0) = iPressed(0) - DISTANCE
                    p2LeftUp(1) = iPressed(1) - 5 - CDbl(vardynamicblockpropertiesBlPAM(5).value)
                    p2Right(0) = iPressed(0) + DISTANCE
                    p2Right(1) = iPressed(1) + 5 + CDbl(vardynamicblockpropertiesBlPAM(7).value)

                    Механика.Activdoc99.Application.ZoomWindow(p2LeftUp, p2Right)

                Catch ex As Exception

                End Try

                ' p1LeftUp keeps the old insertion point as the base of the move, and p1Right
                ' becomes the target.
                p1LeftUp(0) = iPressed(0)
                p1LeftUp(1) = iPressed(1)

                ' The step text is divided by MASHg to get drawing units, and spans below are
                ' multiplied by MASHg to convert back. Y stays the same unless a black mark line
                ' lies under the new X.
                p1Right(0) = p1LeftUp(0) + ToolStripComboBox2.Text / MASHg
                p1Right(1) = p1LeftUp(1)


                ' p0 is the target on the red mark line, and its Y stays 0 unless a red line spans
                ' the new X.
                p0(0) = p1Right(0)
                p0(1) = 0
                p0(2) = 0
                Try
                    Dim ms
                    ms = Механика.Activdoc99.ModelSpace
                    ' Every model space entity is scanned, and only AcDbLine objects on the two
                    ' mark layers are used. If several lines span the new X, the last one visited
                    ' wins.
                    For a As Object = 0 To ms.Count - 1
                        If ms.Item(a).Layer = "Профиль ВЛ_Черные отметки" Then
                            If ms.Item(a).ObjectName = "AcDbLine" Then
                                Dim Mark_Profil(2) As Double
                                Dim Mark_Profil2(2) As Double
                                Mark_Profil = ms.Item(a).Startpoint
                                Mark_Profil2 = ms.Item(a).Endpoint
                                ' The new X must lie strictly between the line ends, in either
                                ' direction, so vertical lines never match. Linear interpolation:
                                ' for a line from (10,2) to (20,6) and X=15, Y = 6 - (4*5)/10 = 4.
                                If p1Right(0) > Mark_Profil(0) And p1Right(0) < Mark_Profil2(0) Or p1Right(0) < Mark_Profil(0) And p1Right(0) > Mark_Profil2(0) Then
                                    p1Right(1) = (Mark_Profil2(1) - (((Mark_Profil2(1) - Mark_Profil(1)) * (Mark_Profil2(0) - p1Right(0))) / (Mark_Profil2(0) - Mark_Profil(0))))
                                End If
                            End If
                        End If
                        If ms.Item(a).Layer = "Профиль ВЛ_Красные отметки" Then
                            If ms.Item(a).ObjectName = "AcDbLine" Then
                                Dim Mark_Profil(2) As Double
                                Dim Mark_Profil2(2) As Double
                                Mark_Profil = ms.Item(a).Startpoint
                                Mark_Profil2 = ms.Item(a).Endpoint
                                If p1Right(0) > Mark_Profil(0) And p1Right(0) < Mark_Profil2(0) Or p1Right(0) < Mark_Profil(0) And p1Right(0) > Mark_Profil2(0) Then
                                    ' Same interpolation on the red mark line, but the result is
                                    ' stored in p0.
                                    p0(1) = (Mark_Profil2(1) - (((Mark_Profil2(1) - Mark_Profil(1)) * (Mark_Profil2(0) - p1Right(0))) / (Mark_Profil2(0) - Mark_Profil(0))))
                                End If
                            End If
                        End If
                    Next
                Catch es As Exception
                End Try
                ' A red Y of zero counts as no red mark, so the block follows the black line.
                ' Otherwise it lands on the red line.
                If p0(1) = 0 Then
                    BlockPAM.Move(p1LeftUp, p1Right)
                Else
                    BlockPAM.Move(p1LeftUp, p0)
                End If
                BlockPAM.Update()
                ' spansOk gates the grid writes and the span text in the OTM and OTM1 labels, so
                ' these only happen when both neighbouring blocks were read.
                Dim spansOk As Boolean = False
                Try
                    Dim P1Left_Block(2) As Double
                    Dim p1Enda_Block(2) As Double
                    P1Left_Block = Block1.InsertionPoint
                    p1Enda_Block = Block2.InsertionPoint
                    ' The left span is measured from Block1 and the right span up to Block2, both
                    ' along X only and scaled by MASHg.
                    TextBox1.Text = Format(((p1Right(0) - P1Left_Block(0)) * MASHg), "0.00")
                    TextBox4.Text = Format(((p1Enda_Block(0) - p1Right(0)) * MASHg), "0.00")
                    spansOk = True
                    ' The elevation is the base value in Механика.TextBox18 plus the chosen Y
                    ' times MASHv. The red Y is used when one was found.
                    If p0(1) = 0 Then
                        TextBox5.Text = Format((CDbl(Механика.TextBox18.Text) + ((p1Right(1)) * MASHv)), "0.00")
                    Else
                        TextBox5.Text = Format((CDbl(Механика.TextBox18.Text) + ((p0(1)) * MASHv)), "0.00")
                    End If

                Catch es As Exception

                End Try

                Try
                    If Not spansOk Then Throw New InvalidOperationException()
                    Механика.DataGridView2P(Nom - 1, 8).Value = TextBox1.Text
                    Механика.DataGridView2P(Nom + 1, 8).Value = TextBox4.Text
                    Механика.DataGridView2P(Nom, 12).Value = TextBox5.Text
                    ' The slider gets the left span's share of the total on a 0 to 10 scale: spans
                    ' of 120 and 80 give 10*120/200 = 6.
                    TrackBar1.Value = 10 * CDbl(TextBox1.Text) / (CDbl(TextBox1.Text) + CDbl(TextBox4.Text))
                Catch ex As Exception

                End Try


                Dim StrokaPK As String
                StrokaPK = ""
                Try
                    Dim Stroka11 As String = ""
                    Dim PK As Double = 0
                    Dim PicketPerexod As Double = 0
                    ' The picket text of the first grid row, and the block whose handle is stored
                    ' in that row's Tag, give the reference from which the new picket is counted.
                    PICKET0 = Механика.DataGridView2P(1, 1).Value
                    Dim Block181 As Object
                    Dim PointBlock1 As Object


                    Block181 = Механика.Activdoc99.HandleToObject(Механика.DataGridView2P(1, 0).Tag)
                    PointBlock1 = Block181.InsertionPoint

                    '"12+54"
                    '1254 - 1200
                    If PICKET0 <> "" Then
                        Dim s As String = PICKET0
                        ' For ordinary picket text the pattern returns each run of digits, so
                        ' "ПК12+54" yields "12" and "54". The text before the first run is kept as
                        ' a prefix.
                        Dim matches1 = Regex.Matches(s, "[0-9]+(\[0-9]+)?")
                        Dim nums() As String = (From M As Match In matches1 Select M.Groups(0).Value).ToArray()
                        Stroka11 = PICKET0.Substring(0, PICKET0.IndexOf(nums(0)))
                        ' Only text with exactly two digit runs is converted. A two-digit second
                        ' run uses a base of 100 and a three-digit one uses 1000; any other length
                        ' leaves StrokaPK empty.
                        If nums.Length = 2 Then
                            'если расстояние между пикетами меньше 100 м. до блока измерения расстояния до заземлителя
                            If nums(1).Length = 2 Then
                                ' "12+54" becomes 12*100+54 = 1254, and PK adds the block's X
                                ' offset from the first row's block, scaled by MASHg.
                                PicketPerexod = CDbl(nums(0)) * 100 + CDbl(nums(1))
                                PK = ((p1Right(0)) - PointBlock1(0)) * MASHg

                                ' The sum is rounded half away from zero and split again: 1254 +
                                ' 30.4 rounds to 1284, which gives "12+84" after the prefix.
                                StrokaPK = Stroka11 & Math.Truncate(Math.Round(PicketPerexod + PK, MidpointRounding.AwayFromZero) / 100) & "+" & Format(Math.Round(PicketPerexod + PK, MidpointRounding.AwayFromZero) - Math.Truncate(Math.Round(PicketPerexod + PK, MidpointRounding.AwayFromZero) / 100) * 100, "00")


                            End If

                            If nums(1).Length = 3 Then   'если расстояние между пикетами больше 100 м. до блока измерения расстояния до заземлителя
                                PicketPerexod = CDbl(nums(0)) * 1000 + CDbl(nums(1))
                                PK = ((p1Right(0)) - PointBlock1(0)) * MASHg
                                ' Base 1000 case: "3+450" plus 62.6 gives 3512.6, which rounds to
                                ' 3513 and is written as "3+513".
                                StrokaPK = Stroka11 & Math.Truncate(Math.Round(PicketPerexod + PK, MidpointRounding.AwayFromZero) / 1000) & "+" & Format(Math.Round(PicketPerexod + PK, MidpointRounding.AwayFromZero) - Math.Truncate(Math.Round(PicketPerexod + PK, MidpointRounding.AwayFromZero) / 1000) * 1000, "000")
                            End If
                        End If
                    End If
                Catch es As Exception

                End Try
                Try

                    ' An empty StrokaPK leaves both the grid cell and attribute 3 of the block
                    ' unchanged.
                    If StrokaPK <> "" Then
                        Механика.DataGridView2P(Nom, 1).Value = StrokaPK
                        varAttributesBlPAM(3).TextString = StrokaPK
                    End If


                Catch es As Exception

                End Try

                Try
                    ' OTM goes to the same target as the block, so p1LeftUp is overwritten with
                    ' OTM's own base point.
                    If OTMY = 1 Then
                        Dim xx22(2) As Double
                        xx22 = Block1.InsertionPoint
                        p1LeftUp = OTM.InsertionPoint

                        OTM.Move(p1LeftUp, p1Right)

                        Dim varAttribut1Otmetki As Object = Nothing
                        Dim vardynamicblockproperties As Object = Nothing
                        varAttribut1Otmetki = OTM.GetAttributes()
                        vardynamicblockproperties = OTM.GetDynamicBlockProperties()
                        ' Property 2 takes the black-line Y, and property 21 takes half the
                        ' horizontal distance to Block1: a new X of 150 with Block1 at 100 gives
                        ' 25.
                        vardynamicblockproperties(2).value = p1Right(1)
                        vardynamicblockproperties(21).value = (Math.Abs((p1Right(0)) - xx22(0)) / 2)

                        ' A red mark switches property 4 to the red-marks style and passes the red
                        ' Y in property 18.
                        If p0(1) <> 0 Then
                            vardynamicblockproperties(4).value = ("5). С красными отметками") 'стиль оформления надписей
                            vardynamicblockproperties(18).value = p0(1)
                        Else
                            vardynamicblockproperties(4).value = ("1). Без бордюра") 'стиль оформления надписей
                        End If
                        ' Attribute 4 pairs the left span with Lpriv, and attribute 1 shows the
                        ' new picket when one was computed.
                        If spansOk Then varAttribut1Otmetki(4).TextString = TextBox1.Text & " / " & Lpriv

                        If StrokaPK <> "" Then varAttribut1Otmetki(1).TextString = StrokaPK
                        OTM.Update()
                        Try
                            Механика.Activdoc99.ActiveSelectionSet.Select(3)
                        Catch ex As Exception
                        End Try
                        Try
                            ' The handent expression passes OTM by its handle to _UPDATEFIELD, so
                            ' its fields are recalculated before the final Update.
                            Dim Strankolomna = "_UPDATEFIELD "
                            Dim StrankolomnaObn As String = ("(handent " + Chr(34) + OTM.Handle + Chr(34) + ")")

                            Strankolomna = Strankolomna & StrankolomnaObn & vbCr

                            Механика.Activdoc99.SendCommand(Strankolomna + vbCr)
                        Catch ex As Exception
                        End Try

                        OTM.Update()
                    End If
                Catch es As Exception
                End Try

                Try
                    ' OTM1 is not moved. Only its property 21 is set, to half the distance from
                    ' its base to the new X, and attribute 4 gets the right span.
                    If OTMY1 = 1 Then

                        p1LeftUp = OTM1.InsertionPoint
                        Dim varAttribut1Otmetki As Object = Nothing
                        Dim vardynamicblockproperties As Object = Nothing
                        varAttribut1Otmetki = OTM1.GetAttributes()
                        vardynamicblockproperties = OTM1.GetDynamicBlockProperties()
                        vardynamicblockproperties(21).value = (Math.Abs((p1Right(0)) - p1LeftUp(0)) / 2)
                        If spansOk Then varAttribut1Otmetki(4).TextString = TextBox4.Text & " / " & Lpriv
                        OTM1.Update()
                    End If
                Catch es As Exception
                End Try


                Try
                    Try
                        AcadApp.Update()
                    Catch es As Exception
                    End Try
                    Dim Stranaconomna As String = "(handent " & Chr(34) & BlockPAM.Handle & Chr(34) & ")" & vbCr

                    ' Selection depends on the host. AutoCAD and BricsCAD receive _SELECT with the
                    ' handent expression, and BricsCAD first gets two Escape characters. nanoCAD
                    ' highlights the block directly.
                    If Form1.progIDstr = "AutoCAD.Application" Then
                        Механика.Activdoc99.SendCommand("_SELECT" & vbCr & Stranaconomna & vbCr)
                    End If
                    If Form1.progIDstr = "NanoCAD.Application" Then
                        BlockPAM.Highlight(True)
                    End If

                    If Form1.progIDstr = "BricscadApp.AcadApplication" Then
                        Механика.Activdoc99.SendCommand(Chr(27) & Chr(27))
                        Механика.Activdoc99.SendCommand("_SELECT" & vbCr & Stranaconomna & vbCr)

                    End If

                Catch es As Exception
                End Try

            Catch es As Exception
                ' Any error that escapes the inner stages, such as a missing block, shows the
                ' deleted-support message and ends the handler.
                MsgBox("Опора удалена!!!", vbCritical + vbSystemModal, "Ошибка")
                Exit Sub
            End Try

            Try
                ' Next(2000, 2000) returns 2000 and Next(100, 100) returns 100, so the toast
                ' always gets these fixed values. A failure to show it is ignored.
                Dim objToastform As New ToastForm(rng.[Next](2000, 2000), "Смотрите на профиль!!!") With
            {
                .Height = rng.[Next](100, 100)
            }

                objToastform.Show()
            Catch

            End Try
            '<<<< при переносе опоры - перетаскиваем ярлык 
        Catch ex As Exception


        End Try
    End Sub

End Class

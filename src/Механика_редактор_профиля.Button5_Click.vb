' Moves the block BlockPAM one step to the left along the profile axis, then rebuilds every value
' that depends on its position. The step is taken from the combo box in profile units and
' converted to drawing units with the horizontal scale MASHg. The block's new Y comes from
' interpolating line segments on the black-mark layer. The spans to Block1 and Block2, the
' elevation, the picket label and the neighbouring blocks OTM and OTM1 are then recalculated and
' written to attributes and to DataGridView2P in Механика. Most steps sit in their own empty Try
' blocks, so a failing step is skipped and later steps run with the values already set.
Imports System.Text.RegularExpressions

Partial Public Class Механика_редактор_профиля
    Inherits Form

    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        Try
            ' a starts at 0, and if FunCADminus leaves it at 1 the handler exits before touching
            ' the drawing.
            Dim a As Integer = 0
            Form1.FunCADminus(a, AcadApp)
            If a = 1 Then Return
            ' Activating the profile document also checks that it is still open. If activation
            ' fails, an error box is shown and nothing else runs.
            Try
                Механика.Activdoc99.Activate()
            Catch ex As Exception
                MsgBox("Профиль был закрыт!", MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Ошибка")
                Return
            End Try
            Try
                Dim TCHMKT0(2), TCHMKT1(2), TCHKST0(2), TCHKND0(2) As Double
                Dim ins99 As Object
                ' ins99 is the block's insertion point before the move, and every later position
                ' is computed from it.
                ins99 = BlockPAM.InsertionPoint
                Dim Перелом As Double() = New Double(2) {}
                Try
                    ' The zoom window reaches DISTANCE to each side of the block. Vertically it
                    ' reaches 5 units plus dynamic property 5 below the point and 5 units plus
                    ' property 7 above it. A failure here only skips the zoom.
                    TCHKST0(0) = ins99(0) - DISTANCE
                    TCHKST0(1) = ins99(1) - 5 - CDbl(vardynamicblockpropertiesBlPAM(5).value)
                    TCHKND0(0) = ins99(0) + DISTANCE
                    TCHKND0(1) = ins99(1) + 5 + CDbl(vardynamicblockpropertiesBlPAM(7).value)
                    Механика.Activdoc99.Application.ZoomWindow(TCHKST0, TCHKND0)
                Catch ex As Exception
                End Try
                TCHMKT0(0) = ins99(0)
                TCHMKT0(1) = ins99(1)
                ' The combo text is divided by MASHg, so a text of 10 with MASHg of 2 moves the
                ' block 5 drawing units left. A non-numeric text throws and reaches the outer
                ' error box.
                TCHMKT1(0) = TCHMKT0(0) - ToolStripComboBox2.Text / MASHg
                TCHMKT1(1) = TCHMKT0(1)
                Перелом(0) = TCHMKT1(0)
                Перелом(1) = 0
                Перелом(2) = 0
                Dim lay As Object
                Dim j42 As Object
                Dim arrLWPolyline As Double()
                Dim arrLWPolyline2 As Double()

                Try
                    lay = Механика.Activdoc99.ModelSpace
                    For j42 = 0 To lay.Count - 1
                        ' Each line on the red-mark layer whose X range strictly contains the new
                        ' X gives an interpolated Y in Перелом(1). If several lines match, the
                        ' last one wins. If none match, or X sits exactly on an endpoint,
                        ' Перелом(1) stays 0, which later code treats as no red mark.
                        If lay.Item(j42).Layer = "Профиль ВЛ_Красные отметки" Then
                            If lay.Item(j42).ObjectName = "AcDbLine" Then
                                ReDim arrLWPolyline(2)
                                ReDim arrLWPolyline2(2)
                                ' Получения координаты вершин ЛВП
                                arrLWPolyline = lay.Item(j42).Startpoint
                                arrLWPolyline2 = lay.Item(j42).Endpoint
                                ' Сравниваем точку из выделенного блока с все точка по оси
                                If TCHMKT1(0) > arrLWPolyline(0) And TCHMKT1(0) < arrLWPolyline2(0) Or TCHMKT1(0) < arrLWPolyline(0) And TCHMKT1(0) > arrLWPolyline2(0) Then
                                    Перелом(1) = arrLWPolyline2(1) - (arrLWPolyline2(1) - arrLWPolyline(1)) * (arrLWPolyline2(0) - TCHMKT1(0)) / (arrLWPolyline2(0) - arrLWPolyline(0))
                                End If
                            End If
                        End If
                    Next
                    Dim i421 As Object
                    Dim arrLWPolyline21 As Double()
                    Dim arrLWPolyline211 As Double()
                    ' This is the same scan on the black-mark layer, but the result goes straight
                    ' into the target point, so the block lands on the black line. Without a match
                    ' it keeps its old Y.
                    For i421 = 0 To lay.Count - 1
                        If lay.Item(i421).Layer = "Профиль ВЛ_Черные отметки" Then
                            If lay.Item(i421).ObjectName = "AcDbLine" Then
                                ReDim arrLWPolyline21(2)
                                ReDim arrLWPolyline211(2)
                                ' Получения координаты вершин ЛВП
                                arrLWPolyline21 = lay.Item(i421).Startpoint
                                arrLWPolyline211 = lay.Item(i421).Endpoint
                                ' Сравниваем точку из выделенного блока с все точка по оси
                                If TCHMKT1(0) > arrLWPolyline21(0) And TCHMKT1(0) < arrLWPolyline211(0) Or TCHMKT1(0) < arrLWPolyline21(0) And TCHMKT1(0) > arrLWPolyline211(0) Then
                                    ' For example, start (0,10), end (10,20) and X = 4 give 20 -
                                    ' 10*(10-4)/10 = 14.
                                    TCHMKT1(1) = arrLWPolyline211(1) - (arrLWPolyline211(1) - arrLWPolyline21(1)) * (arrLWPolyline211(0) - TCHMKT1(0)) / (arrLWPolyline211(0) - arrLWPolyline21(0))
                                End If
                            End If
                        End If
                    Next
                Catch ex As Exception
                End Try
                ' The grid and label values below are computed from TCHMKT1, not read back from
                ' the moved block.
                BlockPAM.Move(TCHMKT0, TCHMKT1)
                BlockPAM.Update()
                ' spansOk stays False if either span text could not be written, so stale span
                ' texts are kept out of the grid and the attributes.
                Dim spansOk As Boolean = False
                Try
                    Dim P21BL1 As Double() = New Double(2) {}
                    Dim P21BL2 As Double() = New Double(2) {}
                    P21BL1 = Block1.InsertionPoint
                    P21BL2 = Block2.InsertionPoint
                    ' The left span runs from Block1 and the right span to Block2, and both are
                    ' converted back to profile units with MASHg.
                    TextBox1.Text = Format((TCHMKT1(0) - P21BL1(0)) * MASHg, "0.00")
                    TextBox4.Text = Format((P21BL2(0) - TCHMKT1(0)) * MASHg, "0.00")
                    spansOk = True
                    ' The elevation is the base in TextBox18 plus a Y scaled by MASHv. It uses the
                    ' red-mark Y when one was found and the block's own Y otherwise.
                    If Перелом(1) = 0 Then
                        TextBox5.Text = Format(Механика.TextBox18.Text + TCHMKT1(1) * MASHv, "0.00")
                    Else
                        TextBox5.Text = Format(Механика.TextBox18.Text + Перелом(1) * MASHv, "0.00")
                    End If
                Catch ex As Exception
                End Try
                Try
                    ' Grid cells are addressed column first. The neighbouring columns Nom-1 and
                    ' Nom+1 get the spans in row 8, and the block's own column gets the elevation
                    ' in row 12.
                    If Not spansOk Then Throw New InvalidOperationException()
                    Механика.DataGridView2P.Item(Nom - 1, 8).Value = TextBox1.Text
                    Механика.DataGridView2P.Item(Nom + 1, 8).Value = TextBox4.Text
                    Механика.DataGridView2P.Item(Nom, 12).Value = TextBox5.Text
                    ' The track bar shows the block's position between its neighbours on a 0-10
                    ' scale, so spans of 30 and 70 give 3. Two zero spans make CInt throw, and the
                    ' exception is swallowed.
                    TrackBar1.Value = CInt(10 * CDbl(TextBox1.Text) / (CDbl(TextBox1.Text) + CDbl(TextBox4.Text)))
                Catch ex As Exception
                End Try
                Dim Zamena As String = ""
                Try
                    Dim Pik0 As String = ""
                    Dim PKT0 As Double = 0
                    Dim Rast0 As Double = 0
                    ' The picket text in cell (1,1) and the object whose handle is stored in the
                    ' Tag of cell (1,0) give the reference point the new picket is measured from.
                    PICKET0 = Механика.DataGridView2P.Item(1, 1).Value
                    Dim ins0 As Object
                    ins0 = Механика.Activdoc99.HandleToObject(Механика.DataGridView2P.Item(1, 0).Tag)
                    Dim ins99X As Object
                    ins99X = ins0.InsertionPoint

                    If PICKET0 <> "" Then
                        Dim st As String = PICKET0
                        ' The picket text is split into its digit runs, and Pik0 keeps whatever
                        ' precedes the first run.
                        Dim matches = Regex.Matches(st, "[0-9]+(\[0-9]+)?").Cast(Of Object).Select(Function(M) DirectCast(M, Match))
                        Dim str_num7 As String() = matches.Select(Function(M As Match) M.Groups(0).Value).ToArray
                        Pik0 = PICKET0.Substring(0, PICKET0.IndexOf(str_num7(0)))
                        If str_num7.Length = 2 Then
                            If str_num7(1).Length = 2 Then
                                ' With a two-digit second run, a text X12+45 gives Rast0 = 1245. A
                                ' shift PKT0 of 230.4 makes 1475.4, which rounds to 1475, so the
                                ' label becomes X14+75.
                                Rast0 = str_num7(0) * 100 + str_num7(1)
                                PKT0 = (TCHMKT1(0) - ins99X(0)) * MASHg
                                Zamena = Pik0 & Math.Truncate(Math.Round(Rast0 + PKT0, MidpointRounding.AwayFromZero) / 100) & "+" & Format(Math.Round(Rast0 + PKT0, MidpointRounding.AwayFromZero) - Math.Truncate(Math.Round(Rast0 + PKT0, MidpointRounding.AwayFromZero) / 100) * 100, "00")
                            End If
                            ' A three-digit second run uses 1000 as the unit, so X3+250 shifted by
                            ' 100 becomes X3+350. Other run counts or lengths leave Zamena empty
                            ' and nothing is rewritten.
                            If str_num7(1).Length = 3 Then
                                Rast0 = str_num7(0) * 1000 + str_num7(1)
                                PKT0 = (TCHMKT1(0) - ins99X(0)) * MASHg
                                Zamena = Pik0 & Math.Truncate(Math.Round(Rast0 + PKT0, MidpointRounding.AwayFromZero) / 1000) & "+" & Format(Math.Round(Rast0 + PKT0, MidpointRounding.AwayFromZero) - Math.Truncate(Math.Round(Rast0 + PKT0, MidpointRounding.AwayFromZero) / 1000) * 1000, "000")
                            End If
                        End If
                    End If
                Catch ex As Exception
                End Try
                Try
                    ' The new picket goes to row 1 of the block's column and to attribute 3 of the
                    ' block.
                    If Zamena <> "" Then
                        Механика.DataGridView2P.Item(Nom, 1).Value = Zamena
                        varAttributesBlPAM(3).TextString = Zamena
                    End If
                Catch ex As Exception
                End Try
                Try
                    ' When OTMY is 1, OTM moves onto the new point. Its property 2 takes the new Y
                    ' and property 21 takes half the horizontal distance to Block1. Property 4
                    ' picks one of its two values depending on whether a red-mark line was found,
                    ' and in that case property 18 gets the red-mark Y.
                    If OTMY = 1 Then
                        Dim insBL1 As Double() = New Double(2) {}
                        insBL1 = Block1.InsertionPoint
                        TCHMKT0 = OTM.InsertionPoint
                        OTM.Move(TCHMKT0, TCHMKT1)
                        Dim Variab14 As Object = Nothing
                        Dim Variab16 As Object = Nothing
                        Variab14 = OTM.GetAttributes
                        Variab16 = OTM.GetDynamicBlockProperties
                        Variab16(2).value = TCHMKT1(1)
                        Variab16(21).value = Math.Abs(TCHMKT1(0) - insBL1(0)) / 2
                        If spansOk Then Variab14(4).TextString = TextBox1.Text & " / " & Lpriv
                        If Перелом(1) <> 0 Then
                            Variab16(4).value = "5). С красными отметками"
                            Variab16(18).value = Перелом(1)
                        Else
                            Variab16(4).value = "1). Без бордюра"
                        End If
                        If Zamena <> "" Then Variab14(1).TextString = Zamena
                        OTM.Update()
                        Try
                            Механика.Activdoc99.ActiveSelectionSet.Select(3)
                        Catch ex As Exception
                        End Try
                        Try
                            Dim S1 As Object = OTM
                            Dim S4 As String = "_UPDATEFIELD "
                            Dim S2 As String
                            ' UPDATEFIELD is given a handent expression so it picks OTM by its
                            ' handle, and the trailing carriage returns complete the command
                            ' input.
                            S2 = "(handent " + """" + S1.Handle + """" + ")"
                            S4 = S4 & S2 & vbCr
                            Механика.Activdoc99.SendCommand(S4 & vbCr)
                        Catch ex As Exception
                        End Try
                        OTM.Update()
                    End If
                Catch ex As Exception
                End Try
                Try
                    ' OTM1 is not moved. Only its half-distance property and its right-span text
                    ' follow the new X, measured from OTM1's own insertion point.
                    If OTMY1 = 1 Then
                        TCHMKT0 = OTM1.InsertionPoint
                        Dim Variab15 As Object = Nothing
                        Dim Variab17 As Object = Nothing
                        Variab15 = OTM1.GetAttributes
                        Variab17 = OTM1.GetDynamicBlockProperties
                        Variab17(21).value = Math.Abs(TCHMKT1(0) - TCHMKT0(0)) / 2
                        If spansOk Then Variab15(4).TextString = TextBox4.Text & " / " & Lpriv
                        OTM1.Update()
                    End If
                Catch ex As Exception
                End Try
                Try
                    Dim S1 As String
                    Try
                        AcadApp.Update()
                    Catch ex As Exception
                    End Try
                    ' The block is reselected according to the host program id. AutoCAD gets a
                    ' _SELECT by handle, nanoCAD gets Highlight, and BricsCAD first gets two
                    ' Escape characters to cancel any pending command.
                    S1 = "(handent " & """" & BlockPAM.Handle & """" & ")" & vbCr
                    If Form1.progIDstr = "AutoCAD.Application" Then Механика.Activdoc99.SendCommand("_SELECT" & vbCr & S1 & vbCr)
                    If Form1.progIDstr = "NanoCAD.Application" Then BlockPAM.Highlight(True)
                    If Form1.progIDstr = "BricscadApp.AcadApplication" Then
                        Механика.Activdoc99.SendCommand(Chr(27) & Chr(27))
                        Механика.Activdoc99.SendCommand("_SELECT" & vbCr & S1 & vbCr)
                    End If
                Catch ex As Exception
                End Try
            Catch ex As Exception
                ' This is reached when the block's position cannot be read or changed, or when the
                ' step text is not numeric.
                MsgBox("Опора удалена!!!", MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Ошибка")
                Return
            End Try
            Try
                ' rng.Next with equal bounds returns that bound, so the notice always gets 2000
                ' and a height of 100.
                Dim mForm As New ToastForm(rng.Next(2000, 2000), "Смотрите на профиль!!!")
                mForm.Height = rng.Next(100, 100)
                mForm.Show()
            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try
    End Sub
End Class

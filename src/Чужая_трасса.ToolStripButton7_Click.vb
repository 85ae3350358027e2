' Draws a lightweight polyline in the active CAD drawing through the route points listed in
' DataGridView1, keeping only the points where the route bends, then selects or highlights it and
' zooms to it. The click handler first checks the grid and the CAD connection, asks the user to
' confirm, and reads a coordinate array from column 3 of each row. Consecutive duplicate points
' are dropped while a bounding box is collected, and points lying on the straight line between
' their neighbours are then removed. The polyline is added to Activdoc, and the way it is selected
' depends on Form1.progIDstr.
Partial Public Class Чужая_трасса
    Inherits Form

    Private Sub ToolStripButton7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton7.Click
        Try
            Try
                ' An empty or hidden grid stops the handler before it touches CAD. Errors raised
                ' by these two checks are swallowed, and the handler goes on.
                If DataGridView1.Rows.Count = 0 Then
                    MsgBox("Трасса не определена...!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                    Exit Sub
                End If
                If DataGridView1.Visible = False Then
                    MsgBox("Нажмите применить!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                    Exit Sub
                End If
            Catch ex As Exception

            End Try


            Dim IDtemp As Integer
            IDtemp = 0
            Form1.FunCADminus(IDtemp, AcadApp)
            ' A value of 1 in IDtemp after the call to FunCADminus ends the handler without
            ' drawing.
            If IDtemp = 1 Then
                Exit Sub
            End If

            Try
                ' If the stored document cannot be activated, the handler reports that the drawing
                ' was closed.
                Activdoc.Activate()
            Catch ex As Exception
                MsgBox("Файл был закрыт!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                Exit Sub
            End Try
            Dim promp As String = "ПОСТРОИТЬ полилинию по чужой трассе без промежуточных точек???"
            Dim Buttons As MsgBoxStyle = MsgBoxStyle.YesNoCancel
            Dim Title As String = "Сообщение"      ' Заголовок диалога.
            Dim rezz As MsgBoxResult
            rezz = MsgBox(promp, Buttons + MsgBoxStyle.Question + TopMostMsg, Title)  ' Отображение диалога.
            ' Only Yes continues. Every other answer ends the handler.
            If rezz = MsgBoxResult.No Or rezz = MsgBoxResult.Cancel Or rezz = MsgBoxResult.Abort Or rezz = MsgBoxResult.Ignore Then Exit Sub
            '------собираем вспомогател массив---------
            Dim minx As Double
            Dim maxx As Double
            Dim miny As Double
            Dim maxy As Double
            ' Minimums start high and maximums low, so the first row replaces them when its
            ' coordinates lie between -1e8 and 1e9.
            minx = 1 * 10 ^ 9
            maxx = -1 * 10 ^ 8
            miny = 1 * 10 ^ 9
            maxy = -1 * 10 ^ 8

            ' 50000 values hold 25000 points. More rows raise an error, which the outer Try
            ' catches and reports in a message, so nothing is drawn.
            Dim wrk(50000) As Double   'массив привязок из селекции
            Dim zel_select As Object
            zel_select = Nothing
            Dim n As Integer
            n = 0   'счетчик точек привязок

            'delete double
            For i = 0 To DataGridView1.RowCount - 1
                Dim coord_temp(2) As Double
                ' Each row's column 3 holds a coordinate array. Index 0 is x, index 1 is y, and
                ' any z value is ignored.
                coord_temp = DataGridView1.Item(3, i).Value

                If coord_temp(0) > maxx Then maxx = coord_temp(0)
                If coord_temp(0) < minx Then minx = coord_temp(0)
                If coord_temp(1) > maxy Then maxy = coord_temp(1)
                If coord_temp(1) < miny Then miny = coord_temp(1)

                ' n counts stored values, two per point, so wrk(n-2) and wrk(n-1) hold the last
                ' kept point. Only consecutive repeats are dropped: rows (5,5), (5,5), (7,5) keep
                ' (5,5) and (7,5), and n ends at 4.
                If n <> 0 Then
                    'точку и предыдущую точку сравниваем если не равны, то записываем в массив
                    If wrk(n - 2) <> coord_temp(0) Or wrk(n - 1) <> coord_temp(1) Then
                        wrk(n) = coord_temp(0)
                        wrk(n + 1) = coord_temp(1)
                        ' The zero written at n+2 is overwritten by the next point's x, because n
                        ' advances by only 2.
                        wrk(n + 2) = 0
                        n = n + 2
                    End If
                Else
                    'первая точка массива записывается всегда
                    wrk(n) = coord_temp(0)
                    wrk(n + 1) = coord_temp(1)
                    wrk(n + 2) = 0
                    n = n + 2
                End If
            Next
            ' wrk is trimmed to exactly n values, so wrk.Length-2 and wrk.Length-1 below address
            ' the last point.
            ReDim Preserve wrk(n - 1)    'очистка

            'сжатие

            Dim PointA(2) As Double
            Dim PointP(2) As Double
            Dim PointB(2) As Double
            Dim LineTemp(50000) As Double
            Dim num_1 As Integer
            Dim AB As Double
            Dim BP As Double
            Dim PA As Double
            num_1 = 0


            Try
                ' PointA is the last kept point, PointP is the candidate, and PointB is the
                ' following point. Stopping at Length-4 keeps wrk(i+3) in range.
                For i = 0 To wrk.Length - 4 Step 2
                    If i = 0 Then
                        'в точку A записываем первую точку массива
                        PointA(0) = wrk(i)
                        PointA(1) = wrk(i + 1)
                        LineTemp(num_1) = wrk(i)
                        LineTemp(num_1 + 1) = wrk(i + 1)
                        'в точку P записываем вторую точку массива
                        PointP(0) = wrk(i + 2)
                        PointP(1) = wrk(i + 3)
                        num_1 = num_1 + 2
                    Else
                        AB = 0
                        BP = 0
                        PA = 0
                        'в точку B записываем третью точку массива
                        PointB(0) = wrk(i + 2)
                        PointB(1) = wrk(i + 3)
                        ' As named, AB holds the distance P–A, BP holds the distance P–B, and PA
                        ' holds the distance A–B.
                        AB = Math.Sqrt((PointP(0) - PointA(0)) * (PointP(0) - PointA(0)) + (PointP(1) - PointA(1)) * (PointP(1) - PointA(1)))   'находим расстояния от точки P до точки A
                        BP = Math.Sqrt((PointP(0) - PointB(0)) * (PointP(0) - PointB(0)) + (PointP(1) - PointB(1)) * (PointP(1) - PointB(1)))   'находим расстояния от точки P до точки B
                        PA = Math.Sqrt((PointB(0) - PointA(0)) * (PointB(0) - PointA(0)) + (PointB(1) - PointA(1)) * (PointB(1) - PointA(1)))   'находим расстояния от точки A до точки B
                        'СУММА  находим сумму растояний от точки Р до точки A и B
                        If (AB + BP - PA < 0.001) Then
                            'точка P лежит на прямой AB
                            PointP(0) = PointB(0)
                            PointP(1) = PointB(1)
                        Else
                            ' P is a bend, so it is stored and becomes the new anchor.
                            LineTemp(num_1) = PointP(0)
                            LineTemp(num_1 + 1) = PointP(1)
                            num_1 = num_1 + 2
                            PointA(0) = PointP(0)
                            PointA(1) = PointP(1)
                            PointP(0) = PointB(0)
                            PointP(1) = PointB(1)
                        End If
                    End If
                Next
                ' The last point is always appended. A two-point route therefore yields 4 values,
                ' and a single distinct point yields 2.
                LineTemp(num_1) = wrk(wrk.Length - 2)
                LineTemp(num_1 + 1) = wrk(wrk.Length - 1)
                num_1 = num_1 + 2

            Catch ex As Exception

            End Try

            ReDim Preserve LineTemp(num_1 - 1)

            ' Fewer than 4 values means only one distinct point, for example when every row holds
            ' the same coordinates.
            If LineTemp.Length < 4 Then
                MsgBox("Менее двух опор на линии: ", 64 + MsgBoxStyle.SystemModal, "Сообщение")
                Exit Sub
            Else
            End If
            Dim CMD As String
            CMD = ""
            zel_select = Activdoc.ModelSpace.AddLightweightPolyline(LineTemp)
            zel_select.Layer = "0"

            If Form1.progIDstr = "AutoCAD.Application" Or Form1.progIDstr = "BricscadApp.AcadApplication" Then
                Try
                    ' The AutoLISP handent expression returns the new polyline from its handle.
                    ' Passed as input to _SELECT, it picks that polyline.
                    CMD = CMD & "(handent " & Chr(34) & zel_select.Handle & Chr(34) & ")" & Chr(13)
                Catch ex As Exception
                End Try
            End If

            'ПОДСВЕТКА
            Try
                ' nanoCAD highlights the object directly instead of running a select command.
                If Form1.progIDstr = "NanoCAD.Application" Then
                    zel_select.Highlight(True)
                End If
            Catch ex As Exception
            End Try
            'ПОДСВЕТКА

            'ПОДСВЕТКА
            If Form1.progIDstr = "AutoCAD.Application" Then
                Try
                    Try
                        ' PICKADD is set to 2 so the objects chosen by _SELECT are added to the
                        ' selection and stay selected.
                        Dim lastpick As Object = Activdoc.GetVariable("PICKADD")
                        If lastpick <> CShort(2) Then
                            Activdoc.SetVariable("PICKADD", CShort(2))
                        End If
                    Catch ex As Exception
                    End Try
                    Activdoc.SendCommand("_SELECT" & vbCr & CMD & vbCr)
                Catch ex As Exception
                End Try
            End If

            'BricsCAD
            If Form1.progIDstr = "BricscadApp.AcadApplication" Then
                ' Two escape characters cancel any running command before _SELECT starts.
                Activdoc.SendCommand(Chr(27) + Chr(27))
                Activdoc.SendCommand("_SELECT" & vbCr & CMD & vbCr)
            End If
            'BricsCAD
            'ПОДСВЕТКА

            'Zoom Window
            If maxx <> minx Or maxy <> miny Then
                PointA(0) = minx
                PointA(1) = miny

                PointP(0) = maxx
                PointP(1) = maxy
            Else
                PointA(0) = minx - 30
                PointA(1) = miny - 30

                PointP(0) = PointA(0) + 60
                PointP(1) = PointA(1) + 60
            End If


            Try
                Activdoc.Application.ZoomWindow(PointA, PointP)
            Catch ex As Exception

            End Try
            DataGridView1.ClearSelection()
            Try
                ' Random.Next returns the lower bound when both bounds are equal, so the values
                ' are always 2000 and a height of 100.
                Dim t As New ToastForm(rng.Next(2000, 2000), "Команда выполнена успешно!!!")
                t.Height = rng.Next(100, 100)
                t.Show()
            Catch ex As Exception
            End Try
        Catch ex As Exception
            ' Errors not caught by the inner blocks end here with their message, for example a
            ' grid with more rows than wrk can hold.
            MsgBox(ex.Message, MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
        End Try
    End Sub

End Class

' Handles a button that measures the vertical clearance between a picked wire polyline in an
' overhead-line profile drawing and the ground and crossing objects beneath it, in whichever CAD
' application Form1.progIDstr names. The handler attaches to the running application over COM,
' checks that it is idle, asks the user to proceed, checks the drawing subject, hides the form and
' lets the user pick the wire. It then scans the model-space entities and fills the newx table
' with the smallest wire-minus-object height: one row for the ground surface and one row for each
' crossing or utility block. It reports those minima scaled by the drawing's scale property and,
' on request, draws vertical dimensions at each minimum. AnyClearance tells whether the scan found
' anything, and the early exits jump to ShowForm so the form reappears.
Imports System.Data.SqlServerCe

Imports System.Runtime.InteropServices


Partial Public Class Form2
    Inherits Form

    Private Sub Button23_Click(sender As Object, e As EventArgs) Handles Button23.Click
        ' a holds the active CAD document for the rest of the handler; it stays Nothing when
        ' progIDstr matches none of the three program IDs, and the later late-bound calls on it
        ' then throw into their Catch blocks.
        Dim a = Nothing
        If Form1.progIDstr = "AutoCAD.Application" Then
            Try
                ' GetActiveObject attaches only to an instance that is already running; when none
                ' is registered it throws, the Catch reports it and the handler returns to the
                ' form.
                AcadApp = Marshal.GetActiveObject(Form1.progIDstr)
                a = AcadApp.ActiveDocument
                AcadApp.Visible = True
            Catch

                MsgBox("Не запущен AutoCAD!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo ShowForm
            End Try
            Try
                ' A busy application is refused; if the state query itself throws, the check is
                ' skipped and the handler carries on.
                If AcadApp.GetAcadState.IsQuiescent = False Then
                    MsgBox("AutoCAD занят!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    GoTo ShowForm
                End If
            Catch ex As Exception
            End Try
        End If
        If Form1.progIDstr = "NanoCAD.Application" Then
            Try
                AcadApp = Marshal.GetActiveObject(Form1.progIDstr)
                a = AcadApp.ActiveDocument
            Catch
                MsgBox("Не запущен NanoCAD!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo ShowForm
            End Try
            Try
                ' NanoCAD is queried through GetState instead of GetAcadState; otherwise this busy
                ' check matches the AutoCAD one.
                If AcadApp.GetState.IsQuiescent = False Then
                    MsgBox("NanoCAD занят!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    GoTo ShowForm
                End If
            Catch ex As Exception
            End Try
        End If
        If Form1.progIDstr = "BricscadApp.AcadApplication" Then
            Try
                AcadApp = Marshal.GetActiveObject(Form1.progIDstr)
                a = AcadApp.ActiveDocument
            Catch

                MsgBox("Не запущен BricsCAD!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo ShowForm
            End Try
            Try
                If AcadApp.GetAcadState.IsQuiescent = False Then
                    MsgBox("BricsCAD занят!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    GoTo ShowForm
                End If
            Catch ex As Exception
            End Try
        End If

        Dim Result1 As Object
        Dim messa As String = "Выберите провод/кабель в профиле ВЛ!!!" + vbCr + "Проверить габарит???"
        Dim buttons As MsgBoxStyle = MsgBoxStyle.YesNoCancel
        Dim title As String = "Сообщение"
        Dim Response As MsgBoxResult = MsgBox(messa, buttons + vbQuestion + TopMostMsg, title)
        ' Only Yes continues; every other answer reopens the form without touching the drawing.
        If Response = MsgBoxResult.No Or Response = MsgBoxResult.Cancel Or Response = MsgBoxResult.Abort Or Response = MsgBoxResult.Ignore Then
            GoTo ShowForm
        End If

        Try
            ' The document's Subject summary property must read "Профиль ВЛ"; if reading it
            ' throws, the check is skipped rather than refusing.
            If a.SummaryInfo.Subject <> "Профиль ВЛ" Then
                MsgBox("Проверить габарит можно только в профиле ВЛ!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo ShowForm
            End If
        Catch ex As Exception

        End Try
        Try
            Dim procc As New Process
            ' Takes the first process with the application's executable name, and for NanoCAD it
            ' tries ncad, then nano; any failure, such as no matching process, only skips bringing
            ' the CAD window forward.
            If Form1.progIDstr = "AutoCAD.Application" Then
                procc = Process.GetProcessesByName("acad")(0)
            End If
            If Form1.progIDstr = "NanoCAD.Application" Then
                Try
                    procc = Process.GetProcessesByName("ncad")(0)
                Catch ex As Exception
                    procc = Process.GetProcessesByName("nano")(0)
                End Try
            End If
            If Form1.progIDstr = "BricscadApp.AcadApplication" Then
                procc = Process.GetProcessesByName("bricscad")(0)
            End If
            SetForegroundWindow(procc.MainWindowHandle)
        Catch ex As Exception

        End Try

        ' The form is hidden so the user can pick in the CAD window; the ShowForm label at the end
        ' shows it again.
        Me.Hide()

        Dim obj As New Object
        Try
            Dim obl As Object = Nothing
            If Form1.progIDstr = "AutoCAD.Application" Then
                Dim brr As Object = Nothing
                ' GetEntity fills obj with the picked entity and brr with the pick point;
                ' cancelling or missing the pick throws and is reported in the Catch below.
                a.Utility.GetEntity(obj, brr, "Выберите провод для проверки габарита!")
                obl = CType(brr, Double())
            End If
            If Form1.progIDstr = "NanoCAD.Application" Then
                Try
                    ' Before picking in NanoCAD, any existing selection is cleared by sending
                    ' UnSelectAll through Activdoc; a failure here is ignored.
                    Activdoc.SendCommand("UnSelectAll" + vbCr)
                Catch ex As Exception
                End Try
                Dim bbd As Object = Nothing
                obl = Nothing
                a.Utility.GetEntity(bbd, obl, "Выберите провод для проверки габарита!!")
                ' NanoCAD returns the entity in bbd, which is copied into obj so the checks below
                ' read the same variable for every application.
                obj = bbd
            End If
            If Form1.progIDstr = "BricscadApp.AcadApplication" Then
                Dim mmm As Object = Nothing
                a.Utility.GetEntity(obj, mmm, "Выберите провод для проверки габарита!")

                obl = CType(mmm, Double())
            End If
        Catch ex As Exception
            MsgBox("Выбери провод!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
            GoTo ShowForm
        End Try


        ' Result1 keeps the picked entity; its Coordinates feed every clearance calculation below.
        Result1 = obj
        Try
            ' Only an AcDb2dPolyline on layer "Профиль ВЛ_Провод" counts as a wire; if reading
            ' ObjectName or Layer throws, the check is skipped and the scan runs on whatever was
            ' picked.
            If obj.ObjectName = "AcDb2dPolyline" Then
                If obj.Layer = "Профиль ВЛ_Провод" Then
                Else
                    MsgBox("Вы выбрали НЕ провод!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    GoTo ShowForm
                End If
            Else
                MsgBox("Вы выбрали НЕ провод!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo ShowForm
            End If
        Catch ex As Exception

        End Try
        ' newx columns are 0 clearance (wire Y minus lower Y), 1 the X where it occurs, 2 lower Y,
        ' 3 wire Y and 4 label. Row 0 is the ground minimum and rows 1 to count-1 hold one block
        ' each. A cell still equal to Nothing means no sample was recorded. If the scan fails
        ' before the ReDim below, this all-Nothing table remains and the end reports that nothing
        ' was found.
        Dim newx(100, 5)
        Dim start1(2), end1(2) As Double

        Dim coord() As Double
        Dim por As Object
        ' count is the next free row for block results; it starts at 1 because row 0 is reserved
        ' for the ground.
        Dim count As Integer = 1

        Dim io As Object
        Try
            Dim Block1 As Object = Nothing
            Dim Line1 As Object = Nothing
            Block1 = a.ModelSpace
            ' Row 0 plus one row per model-space entity is enough, since each entity adds at most
            ' one row.
            ReDim newx(Block1.Count, 5)
            ' Coordinates is read as a flat array of x, y, z triples, which is why every segment
            ' loop below steps by 3.
            coord = Result1.Coordinates
            ' The Try inside the loop means an entity whose properties fail is skipped and the
            ' scan continues with the next one.
            For io = 0 To Block1.Count - 1
                Try
                por = Block1.Item(io)
                ' Lines on layer "Профиль ВЛ_Черные отметки" form the ground; all of them feed the
                ' single row 0, so row 0 ends with the minimum over the whole ground profile.
                If por.ObjectName = "AcDbLine" Then
                    If Block1.Item(io).Layer = "Профиль ВЛ_Черные отметки" Then
                        Line1 = Block1.Item(io)
                        start1 = Line1.StartPoint
                        end1 = Line1.EndPoint
                        Dim dfg() As Double
                        ' Swapping puts the smaller X in start1, because the sampling loop below
                        ' steps by +0.1 and would run zero times on a right-to-left line.
                        If start1(0) > end1(0) Then
                            ReDim dfg(2)
                            dfg = end1
                            end1 = start1
                            start1 = dfg
                        End If

                        Dim andrey1, gleb, dliy As Double
                        gleb = 0
                        andrey1 = 0
                        dliy = 1000
                        ' Samples the ground line every 0.1 drawing units; a line from X=10 to
                        ' X=10.25 is sampled at 10, 10.1 and 10.2, and its end at 10.25 is handled
                        ' by the separate check after this loop.
                        For i = start1(0) To end1(0) Step 0.1
                            Try
                                ' Pairs vertex j with vertex j+3, and stopping at Length-6 keeps
                                ' j+4 in range; with 4 vertices (12 values) j takes 0, 3 and 6.
                                ' Only a segment whose X rises across i matches, and Exit For
                                ' keeps the first match. If no segment spans i, the wire does not
                                ' cover that X and no sample is taken.
                                For j = 0 To coord.Length - 6 Step 3

                                    Dim coord1(2), coord2(2) As Double

                                    coord1(0) = coord(j)
                                    coord1(1) = coord(j + 1)
                                    coord2(0) = coord(j + 3)
                                    coord2(1) = coord(j + 4)
                                    If coord1(0) <= i And coord2(0) >= i Then
                                        ' Interpolates both lines linearly at X=i: for ground
                                        ' (0,10)-(10,20) and wire segment (0,30)-(10,30) at i=4,
                                        ' gleb = 10 + 10*4/10 = 14 and andrey1 = 30, so dliy = 16.
                                        gleb = start1(1) + ((end1(1) - start1(1)) * (i - start1(0))) / (end1(0) - start1(0))
                                        andrey1 = coord1(1) + ((coord2(1) - coord1(1)) * (i - coord1(0))) / (coord2(0) - coord1(0))
                                        dliy = andrey1 - gleb
                                        ' The first sample fills the row; after that the row is
                                        ' replaced only by a strictly smaller clearance, keeping
                                        ' the X and both heights of the minimum.
                                        If newx(0, 0) = Nothing Then
                                            newx(0, 0) = dliy
                                            newx(0, 1) = i
                                            newx(0, 2) = gleb
                                            newx(0, 3) = andrey1
                                        Else
                                            If newx(0, 0) > dliy Then
                                                newx(0, 0) = dliy
                                                newx(0, 1) = i
                                                newx(0, 2) = gleb
                                                newx(0, 3) = andrey1
                                            End If
                                        End If
                                        Exit For
                                    End If
                                Next
                            Catch ex As Exception

                            End Try
                        Next
                        ' Repeats the segment search exactly at end1(0), with the ground height
                        ' taken as end1(1), since the 0.1 steps may stop short of the line's end.
                        Try
                            For j = 0 To coord.Length - 6 Step 3

                                Dim coord1(2), coord2(2) As Double

                                coord1(0) = coord(j)
                                coord1(1) = coord(j + 1)
                                coord2(0) = coord(j + 3)
                                coord2(1) = coord(j + 4)
                                If coord1(0) <= end1(0) And coord2(0) >= end1(0) Then
                                    gleb = end1(1)
                                    andrey1 = coord1(1) + ((coord2(1) - coord1(1)) * (end1(0) - coord1(0))) / (coord2(0) - coord1(0))
                                    dliy = andrey1 - gleb

                                    If newx(0, 0) = Nothing Then
                                        newx(0, 0) = dliy
                                        newx(0, 1) = end1(0)
                                        newx(0, 2) = gleb
                                        newx(0, 3) = andrey1
                                    Else
                                        If newx(0, 0) > dliy Then
                                            newx(0, 0) = dliy
                                            newx(0, 1) = end1(0)
                                            newx(0, 2) = gleb
                                            newx(0, 3) = andrey1
                                        End If
                                    End If
                                    Exit For
                                End If
                            Next
                        Catch ex As Exception

                        End Try
                    End If
                End If
                por = Block1.Item(io)
                If por.ObjectName = "AcDbBlockReference" Then
                    ' EffectiveName gives the definition name of a dynamic block even when its
                    ' reference uses an anonymous name, so crossing blocks can be found by name.
                    If Block1.Item(io).EffectiveName = "Пересечение №1" Then
                        Dim por3 = Block1.Item(io)
                        Dim attparr = por3.GetAttributes
                        Dim dynarr2 = Block1.Item(io).GetDynamicBlockProperties
                        start1 = Block1.Item(io).InsertionPoint
                        ' Blocks inserted at negative X are ignored and take no row.
                        If start1(0) >= 0 Then


                            ' Dynamic property 2 selects the label: "Дорога" gives "автодороги",
                            ' and any other value gives "водного препятствия".
                            If dynarr2(2).value = "Дорога" Then
                                newx(count, 4) = "автодороги"
                            Else
                                newx(count, 4) = "водного препятствия"
                            End If

                            ' The crossing spans rightwards from the insertion point by the value
                            ' of dynamic property 0, at the insertion point's height; an insertion
                            ' X of 50 with a value of 12 covers X 50 to 62.
                            end1(0) = start1(0) + CDbl(dynarr2(0).value)
                            end1(1) = start1(1)
                            end1(2) = start1(2)

                            Dim andrey1, gleb, dliy As Double
                            gleb = 0
                            andrey1 = 0
                            dliy = 1000
                            For i = start1(0) To end1(0) Step 0.1
                                Try
                                    For j = 0 To coord.Length - 6 Step 3

                                        Dim coord1(2), coord2(2) As Double

                                        coord1(0) = coord(j)
                                        coord1(1) = coord(j + 1)
                                        coord2(0) = coord(j + 3)
                                        coord2(1) = coord(j + 4)
                                        If coord1(0) <= i And coord2(0) >= i Then
                                            ' The crossing is flat, so the lower height is the
                                            ' insertion Y at every sample rather than an
                                            ' interpolated one.
                                            gleb = start1(1)
                                            andrey1 = coord1(1) + ((coord2(1) - coord1(1)) * (i - coord1(0))) / (coord2(0) - coord1(0))
                                            dliy = andrey1 - gleb
                                            If newx(count, 0) = Nothing Then
                                                newx(count, 0) = dliy
                                                newx(count, 1) = i
                                                newx(count, 2) = gleb
                                                newx(count, 3) = andrey1
                                            Else
                                                If newx(count, 0) > dliy Then
                                                    newx(count, 0) = dliy
                                                    newx(count, 1) = i
                                                    newx(count, 2) = gleb
                                                    newx(count, 3) = andrey1
                                                End If
                                            End If

                                            Exit For
                                        End If
                                    Next
                                Catch ex As Exception

                                End Try
                            Next
                            Try
                                For j = 0 To coord.Length - 6 Step 3

                                    Dim coord1(2), coord2(2) As Double

                                    coord1(0) = coord(j)
                                    coord1(1) = coord(j + 1)
                                    coord2(0) = coord(j + 3)
                                    coord2(1) = coord(j + 4)
                                    If coord1(0) <= end1(0) And coord2(0) >= end1(0) Then

                                        gleb = end1(1)
                                        andrey1 = coord1(1) + ((coord2(1) - coord1(1)) * (end1(0) - coord1(0))) / (coord2(0) - coord1(0))
                                        dliy = andrey1 - gleb

                                        If newx(count, 0) = Nothing Then
                                            newx(count, 0) = dliy
                                            newx(count, 1) = end1(0)
                                            newx(count, 2) = gleb
                                            newx(count, 3) = andrey1
                                        Else
                                            If newx(count, 0) > dliy Then
                                                newx(count, 0) = dliy
                                                newx(count, 1) = end1(0)
                                                newx(count, 2) = gleb
                                                newx(count, 3) = andrey1
                                            End If
                                        End If
                                        Exit For
                                    End If
                                Next
                            Catch ex As Exception

                            End Try
                            ' count advances even if no wire segment overlapped the crossing,
                            ' leaving that row as Nothing; later loops skip such rows.
                            count = count + 1
                        End If
                    End If
                    If Block1.Item(io).EffectiveName = "Коммуникация" Then
                        Dim por3 = Block1.Item(io)
                        Dim attparr = por3.GetAttributes
                        Dim dynarr2 = Block1.Item(io).GetDynamicBlockProperties
                        start1 = Block1.Item(io).InsertionPoint
                        If start1(0) >= 0 Then
                            ' A utility block is checked at one X only, its insertion X. Its
                            ' height is the insertion Y raised by dynamic property 0, and its
                            ' label is the first attribute's text.
                            newx(count, 4) = attparr(0).TextString
                            start1(1) = start1(1) + CDbl(dynarr2(0).value)
                            Dim andrey1, gleb, dliy As Double
                            gleb = 0
                            andrey1 = 0
                            dliy = 10000
                            Try
                                For j = 0 To coord.Length - 6 Step 3

                                    Dim coord1(2), coord2(2) As Double

                                    coord1(0) = coord(j)
                                    coord1(1) = coord(j + 1)
                                    coord2(0) = coord(j + 3)
                                    coord2(1) = coord(j + 4)
                                    ' Finds the wire segment that spans the utility's X; if none
                                    ' does, the row stays Nothing.
                                    If coord1(0) <= start1(0) And coord2(0) >= start1(0) Then

                                        gleb = start1(1)
                                        andrey1 = coord1(1) + ((coord2(1) - coord1(1)) * (start1(0) - coord1(0))) / (coord2(0) - coord1(0))
                                        dliy = andrey1 - gleb
                                        If newx(count, 0) = Nothing Then
                                            newx(count, 0) = dliy
                                            newx(count, 1) = start1(0)
                                            newx(count, 2) = gleb
                                            newx(count, 3) = andrey1
                                        Else
                                            If newx(count, 0) > dliy Then
                                                newx(count, 0) = dliy
                                                newx(count, 1) = start1(0)
                                                newx(count, 2) = gleb
                                                newx(count, 3) = andrey1
                                            End If
                                        End If
                                        Exit For
                                    End If
                                Next
                            Catch ex As Exception

                            End Try
                            count = count + 1
                        End If
                    End If
                End If
                Catch ex As Exception
                End Try
            Next
        Catch ex As Exception

        End Try

        Try
            Dim maskan As String = ""

            Try
                ' The "Масштаб" custom property gives the factor that turns drawing-unit
                ' clearances into the metres shown. If reading it fails, the message is shown and
                ' the code goes on with maskan still empty.
                a.SummaryInfo.GetCustomByKey("Масштаб", maskan)
            Catch ex As Exception
                MsgBox("Проблемы с масштабом!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
            End Try
            ' Checks whether any row holds a result.
            If Not AnyClearance(newx, count) Then
                MsgBox("На профиле нет ни земной поверхности, ни пересечений!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo ShowForm
            End If
            messa = ""
            If newx(0, 0) <> Nothing Then
                ' The ground minimum leads the message when present; a clearance of 0.0725 drawing
                ' units at scale 100 is shown as "7.25м".
                messa = "Минимальный габарит до земли - " + Format(newx(0, 0) * CDbl(maskan), "0.00") + "м"
            End If
            ' The label of each non-empty block row has the MText width code "\W0.8000;" removed
            ' before display. If row 0 is empty, the first block row (j=1) starts the text instead
            ' of being appended after a line break.
            For j = 1 To count - 1
                If newx(j, 0) <> Nothing Then
                    If newx(0, 0) = Nothing And j = 1 Then
                        messa = "Минимальный габарит до " + newx(j, 4).ToString.Replace("\W0.8000;", "") + " - " + Format(newx(j, 0) * CDbl(maskan), "0.00") + "м"
                    Else
                        messa = messa + vbCr + "Минимальный габарит до " + newx(j, 4).Replace("\W0.8000;", "") + " - " + Format(newx(j, 0) * CDbl(maskan), "0.00") + "м"
                    End If
                End If
            Next
            messa = messa + vbCr + "Показать габариты на профиле???"
            title = "Сообщение"
            ' Reuses the Yes/No/Cancel buttons, and only Yes draws dimensions.
            Response = MsgBox(messa, buttons + vbQuestion + TopMostMsg, title)
            If Response = MsgBoxResult.Yes Then
                For idx As Integer = 0 To count - 1
                    If newx(idx, 0) <> Nothing Then
                        start1(0) = newx(idx, 1)
                        start1(1) = newx(idx, 2)

                        end1(0) = newx(idx, 1)
                        end1(1) = newx(idx, 3)
                        ' Each dimension runs vertically (rotation PI/2) from the lower point (X,
                        ' column 2) to the wire point (X, column 3), with start1 also used as the
                        ' dimension line location.
                        Dim om = a.ModelSpace.AddDimRotated(start1, end1, start1, Math.PI / 2)
                        Try
                            om.Layer = "0"
                            om.StyleName = "Профиль"
                            ' Setting LinearScaleFactor to the scale makes the dimension text read
                            ' in the same units as the message; if the layer, style or scale
                            ' cannot be set, the dimension is kept with whatever values were
                            ' already applied.
                            om.LinearScaleFactor = CDbl(maskan)
                        Catch ex As Exception

                        End Try
                    End If
                Next

            End If


        Catch ex As Exception

        End Try

' Each GoTo ShowForm lands here and normal completion falls through, so the hidden form is shown
' again.
ShowForm:
        MyBase.Show()
    End Sub

    ''' <summary>
    ''' Scans only column 0 of rows 0 to count-1 and returns True at the first cell that is not
    ''' Nothing; it returns False when every such cell is Nothing.
    ''' </summary>
    Private Function AnyClearance(newx As Object(,), count As Integer) As Boolean
        For k As Integer = 0 To count - 1
            If newx(k, 0) <> Nothing Then Return True
        Next
        Return False
    End Function
End Class

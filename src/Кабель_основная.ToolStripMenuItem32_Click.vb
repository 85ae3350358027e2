' Builds a coordinate statement in Word from polylines the user picks in a running AutoCAD,
' NanoCAD or BricsCAD drawing, chosen by progIDstr. The handler attaches to the CAD application
' over COM and asks for confirmation. It then collects each polyline vertex into the string array
' ArrayPL, with the bearing and length of the segment to the next vertex, and labels each vertex
' in the drawing with a running number. Next it opens a .docx template in Word, writes one table
' row per vertex plus a summary row per polyline, and saves under a name chosen in a save dialog.
' It reads and updates form-level state (AcadApp, Activdoc, Nompol, put1, thread10 and the
' toolbar), and every path ends at the Finish label, which restores the toolbar and progress bar.
Imports System.Runtime.InteropServices
Imports System.Math
Imports System.IO
Imports System.Threading
Imports System.Security.Cryptography


Partial Public Class Кабель_основная
    Inherits Form

    ''' <summary>
    ''' Most steps sit in empty Catch blocks, so a failing step is skipped silently and the command
    ''' moves on; only the checks that GoTo Finish actually stop it.
    ''' </summary>
    Private Sub ToolStripMenuItem32_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem32.Click
        'получение ведомости опор
        If progIDstr = "AutoCAD.Application" Then
            ' GetActiveObject attaches to an already running instance registered with COM and
            ' throws when there is none, which is reported as AutoCAD not being started.
            Try
                AcadApp = Marshal.GetActiveObject(progIDstr)
                Activdoc = AcadApp.ActiveDocument
                AcadApp.Visible = True
            Catch
                MsgBox("Не запущен AutoCAD!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo Finish
            End Try
            ' A non-quiescent state means a command is still in progress in the CAD. An error from
            ' the state query itself is ignored and processing continues.
            Try
                If AcadApp.GetAcadState.IsQuiescent = False Then
                    MsgBox("AutoCAD занят!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    GoTo Finish
                End If
            Catch ex As Exception
            End Try
        End If

        ' Same steps as the AutoCAD branch, except that the busy check calls GetState instead of
        ' GetAcadState.
        If progIDstr = "NanoCAD.Application" Then
            Try
                AcadApp = Marshal.GetActiveObject(progIDstr)
                Activdoc = AcadApp.ActiveDocument
                AcadApp.Visible = True
            Catch
                MsgBox("Не запущен NanoCAD!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo Finish
            End Try

            Try
                If AcadApp.GetState.IsQuiescent = False Then
                    MsgBox("NanoCAD занят!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    GoTo Finish
                End If
            Catch ex As Exception

            End Try


        End If
        ' If progIDstr matches none of the three ids, no connection is made here and AcadApp and
        ' Activdoc keep whatever they already held.
        If progIDstr = "BricscadApp.AcadApplication" Then
            Try
                AcadApp = Marshal.GetActiveObject(progIDstr)
                Activdoc = AcadApp.ActiveDocument
                AcadApp.Visible = True
            Catch
                MsgBox("Не запущен BricsCAD!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo Finish
            End Try

            Try
                If AcadApp.GetAcadState.IsQuiescent = False Then
                    MsgBox("BricsCAD занят!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    GoTo Finish
                End If
            Catch ex As Exception

            End Try


        End If


        Dim s10, s11 As String
        Dim k112 As MsgBoxStyle
        Dim result11 As MsgBoxResult

        s10 = "Вы уверены, что хотите получить Ведомость координат (по полилинии) в Word???"
        k112 = MsgBoxStyle.YesNoCancel
        s11 = "Сообщение" 'заголовок

        ' TopMostMsg is added to the style flags so the prompt stays above other windows; only Yes
        ' continues, and No or Cancel ends the command.
        result11 = MsgBox(s10, k112 + MsgBoxStyle.Question + TopMostMsg, s11)
        If result11 = MsgBoxResult.No Or result11 = MsgBoxResult.Cancel Or result11 = MsgBoxResult.Abort Or result11 = MsgBoxResult.Ignore Then
            GoTo Finish
        End If





        Try
            ' Form6 is shown modally and its result is not checked, so the command proceeds
            ' however the dialog is closed.
            Dim f6 As New Form6
            If f6.ShowDialog = Windows.Forms.DialogResult.OK Then
            Else
            End If
        Catch ex As Exception

        End Try

        Try
            ' Brings the CAD main window to the front for picking. GetProcessesByName(...)(0)
            ' throws when no process has that name, and the catch then leaves focus unchanged; for
            ' NanoCAD the name "ncad" is tried first, then "nano".
            Dim myProcess As New Process
            If progIDstr = "AutoCAD.Application" Then myProcess = System.Diagnostics.Process.GetProcessesByName("acad")(0)

            If progIDstr = "NanoCAD.Application" Then
                Try
                    myProcess = System.Diagnostics.Process.GetProcessesByName("ncad")(0)
                Catch ex As Exception
                    myProcess = System.Diagnostics.Process.GetProcessesByName("nano")(0)
                End Try

            End If

            If progIDstr = "BricscadApp.AcadApplication" Then myProcess = System.Diagnostics.Process.GetProcessesByName("bricscad")(0)

            SetForegroundWindow(myProcess.MainWindowHandle)

        Catch ex As Exception

        End Try


        ' ArrayPL has one row per stored vertex. Column 0 holds Y and column 1 holds X as text
        ' with four decimals; column 2 holds the bearing to the next vertex and column 3 that
        ' segment's length. Columns 4 and 5 hold perimeter and area, set only on a polyline's last
        ' stored row, and column 6 holds the polyline's 1-based ordinal. n101 is both the count of
        ' filled rows and the index of the next free row.
        Dim ArrayPL(10000000, 6) As String ' массив
        Dim selectionzz As Object = Nothing ' для добавления выделения
        Dim n101 As Integer = 0 'счетчик точек в массиве


        If progIDstr = "NanoCAD.Application" Then
            Try
                ' Runs UnSelectAll in NanoCAD before the selection set is built; a failure is
                ' ignored.
                Activdoc.SendCommand("UnSelectAll" & vbCr)
            Catch ex As Exception
            End Try

        End If
        Try 'проверяем наличие выделения, если есть то импортируем
            ' A selection set name must be unique in the document, so a set "Brirolio83" left from
            ' an earlier run is deleted first; otherwise Add would throw and the whole collection
            ' block would be skipped.
            Dim ssets As Object = Activdoc.SelectionSets
            For Each acadSelSet In ssets
                If acadSelSet.Name = "Brirolio83" Then
                    acadSelSet.Delete()
                    Exit For
                End If
            Next
            selectionzz = Activdoc.SelectionSets.Add("Brirolio83") ' добавляем выделение
            selectionzz.SelectOnScreen() ' выделение на фигурах выделенных до запуска функции (не рамкой)

            ' Toolbar items are hidden and the progress bar shown while vertices are read. The
            ' bar's maximum is the total object count, but only polylines step it, so it may stop
            ' short of full.
            For i117 As Integer = 0 To ToolStrip1.Items.Count - 1
                ToolStrip1.Items(i117).Visible = False
            Next
            ToolStripProgressBar1.Visible = True
            ToolStripProgressBar1.Minimum = 0
            ToolStripProgressBar1.Maximum = selectionzz.Count
            ToolStripProgressBar1.Value = 0
            ToolStripProgressBar1.Step = 1
            Dim Layer1 As Object = Nothing
            Dim Object11 As Object = Nothing
            ' Layer for the vertex number labels, colour index 1. If this fails the error is
            ' ignored and the later layer assignment of each label fails silently too.
            Try
                Layer1 = Activdoc.Layers.Add("Блок_Номер точки")
                Layer1.color = 1
            Catch ex As Exception

            End Try

            ' i2 numbers polylines from 1 and is stored in column 6 so duplicate detection works
            ' per polyline. num starts at Nompol and numbers the labels, as the Word export later
            ' numbers rows from the same field.
            Dim i2 As Integer = 1
            Dim num As Integer = Nompol
            ' Only AcDbPolyline and AcDb2dPolyline objects are read; anything else in the
            ' selection is skipped and advances neither i2 nor the progress bar.
            For Each eElem In selectionzz
                If eElem.ObjectName = "AcDbPolyline" Then
                    ToolStripProgressBar1.PerformStep()
                    ' Coordinates here is a flat array of X,Y pairs, so the vertex count is half
                    ' its length and vertex i1 sits at i1*2 and i1*2+1. Example: a square gives 8
                    ' values, so i1 runs 0 to 3.
                    For i1 = 0 To (eElem.Coordinates.length / 2) - 1 Step 1
                        Dim n102 As Integer = 0 'признак повтора точки
                        ' A vertex whose formatted X and Y already appear with the same polyline
                        ' ordinal is skipped, getting no row and no label. Because the comparison
                        ' uses four-decimal text, points closer than that rounding count as one;
                        ' equal points on different polylines are all kept.
                        For p1 As Integer = 0 To n101 - 1 Step 1
                            If ArrayPL(p1, 1) = Format(eElem.Coordinates(i1 * 2), "0.0000") And ArrayPL(p1, 0) = Format(eElem.Coordinates(i1 * 2 + 1), "0.0000") And ArrayPL(p1, 6) = CStr(i2) Then
                                n102 = 1
                                Exit For
                            End If
                        Next
                        If n102 = 0 Then 'проверка есть ли уже такие координаты в массиве
                            ArrayPL(n101, 1) = Format(eElem.Coordinates(i1 * 2), "0.0000")
                            ArrayPL(n101, 0) = Format(eElem.Coordinates(i1 * 2 + 1), "0.0000")
                            ArrayPL(n101, 2) = ""
                            ArrayPL(n101, 3) = ""
                            ArrayPL(n101, 6) = i2
                            ' Every vertex but the last pairs with the next vertex; the last pairs
                            ' with the first (Else branch), so each polyline is treated as closed
                            ' even when it is open.
                            If i1 <> (eElem.Coordinates.length / 2) - 1 Then 'проверка на последний элемент
                                Dim X1, Y1, X2, Y2 As Double
                                X1 = eElem.Coordinates(i1 * 2)
                                Y1 = eElem.Coordinates(i1 * 2 + 1)
                                X2 = eElem.Coordinates(i1 * 2 + 2)
                                Y2 = eElem.Coordinates(i1 * 2 + 3)
                                Dim pt45(2) As Double
                                pt45(0) = X2
                                pt45(1) = Y2
                                pt45(2) = 0.0#
                                Dim pt55(2) As Double
                                pt55(0) = X1
                                pt55(1) = Y1
                                pt55(2) = 0.0#
                                ' Bearing is computed only for AutoCAD and BricsCAD, so under
                                ' NanoCAD column 2 stays empty. AngleFromXAxis returns radians
                                ' measured counterclockwise from the X axis, converted here to
                                ' degrees.
                                If progIDstr = "AutoCAD.Application" Or progIDstr = "BricscadApp.AcadApplication" Then
                                    'находим углы между точками
                                    Dim newfi As Double = ((Activdoc.Utility.AngleFromXAxis(pt55, pt45) * 180) / PI) ' в градусы переводим 
                                    Dim Azmt As Double
                                    Azmt = 0.0#
                                    ' Turns the counterclockwise angle from X into a clockwise
                                    ' bearing from the Y axis: 90 minus the angle in the first
                                    ' quadrant, 450 minus it otherwise, keeping the result within
                                    ' 0..360. Example: 30° gives 60°, 120° gives 330°, 90°
                                    ' (straight up) gives 0°. The last two branches compute the
                                    ' same 450 - newfi.
                                    If (newfi >= 0.0# And newfi <= 90.0#) Then
                                        Azmt = 90.0# - newfi
                                    End If
                                    If (newfi > 90.0# And newfi <= 180.0#) Then
                                        Azmt = (450.0# - newfi)
                                    End If
                                    If (newfi > 180.0# And newfi <= 270.0#) Then
                                        Azmt = (360.0# - newfi + 90.0#)
                                    End If
                                    If (newfi > 270.0# And newfi <= 360.0#) Then
                                        Azmt = (360.0# - newfi + 90.0#)
                                    End If

                                    ' Splits decimal degrees into degrees, minutes and rounded
                                    ' seconds. Example: 123.4567 gives ugl 123, dol 0.4567, min
                                    ' Int(27.402) = 27, sec Round(24.12) = 24, so the text is 123°
                                    ' 27' 24ʺ. Seconds rounded up to 60 carry into minutes, and 60
                                    ' minutes carry into degrees.
                                    Dim ugl, dol, min As Double
                                    ugl = Int(Azmt)
                                    dol = Azmt - ugl
                                    min = Int(dol * 60.0)
                                    Dim sec As Double
                                    sec = System.Math.Round((dol * 60.0 - min) * 60.0)
                                    If sec = 60 Then sec = 0 : min += 1
                                    If min = 60 Then min = 0 : ugl += 1

                                    ArrayPL(n101, 2) = ugl & ("°") & " " & min & ("'") & " " & sec & ("ʺ")
                                End If


                                ' Plane segment length from X and Y only, two decimals, computed
                                ' for every CAD including NanoCAD.
                                ArrayPL(n101, 3) = Format(Sqrt(((X1 - X2) ^ 2) + ((Y1 - Y2) ^ 2)), "0.00")
                            Else
                                ' Closing segment from the last vertex back to Coordinates(0) and
                                ' Coordinates(1), the first vertex.
                                Dim X1, Y1, X2, Y2 As Double
                                X1 = eElem.Coordinates(i1 * 2)
                                Y1 = eElem.Coordinates(i1 * 2 + 1)
                                X2 = eElem.Coordinates(0)
                                Y2 = eElem.Coordinates(1)
                                Dim pt4(2) As Double
                                pt4(0) = X2
                                pt4(1) = Y2
                                pt4(2) = 0.0#
                                Dim pt5(2) As Double
                                pt5(0) = X1
                                pt5(1) = Y1
                                pt5(2) = 0.0#
                                If progIDstr = "AutoCAD.Application" Or progIDstr = "BricscadApp.AcadApplication" Then
                                    'находим углы между точками
                                    Dim newfi As Double = ((Activdoc.Utility.AngleFromXAxis(pt5, pt4) * 180) / PI) ' в градусы переводим 
                                    Dim Azmt As Double
                                    Azmt = 0.0#
                                    If (newfi >= 0.0# And newfi <= 90.0#) Then
                                        Azmt = 90.0# - newfi
                                    End If
                                    If (newfi > 90.0# And newfi <= 180.0#) Then
                                        Azmt = (450.0# - newfi)
                                    End If
                                    If (newfi > 180.0# And newfi <= 270.0#) Then
                                        Azmt = (360.0# - newfi + 90.0#)
                                    End If
                                    If (newfi > 270.0# And newfi <= 360.0#) Then
                                        Azmt = (360.0# - newfi + 90.0#)
                                    End If

                                    Dim ugl, dol, min As Double
                                    ugl = Int(Azmt)
                                    dol = Azmt - ugl
                                    min = Int(dol * 60.0)
                                    Dim sec As Double
                                    sec = System.Math.Round((dol * 60.0 - min) * 60.0)
                                    If sec = 60 Then sec = 0 : min += 1
                                    If min = 60 Then min = 0 : ugl += 1

                                    ArrayPL(n101, 2) = ugl & ("°") & " " & min & ("'") & " " & sec & ("ʺ")
                                End If
                                ArrayPL(n101, 3) = Format(Sqrt(((X1 - X2) ^ 2) + ((Y1 - Y2) ^ 2)), "0.00")
                            End If
                            ' Perimeter and area start empty on every row; only the polyline's
                            ' final vertex step fills them below.
                            ArrayPL(n101, 4) = ""
                            ArrayPL(n101, 5) = ""
                            n101 += 1

                            ' Places the vertex number as text of height 2 at the vertex with Z =
                            ' 0, then moves it to the label layer. Str puts a leading space before
                            ' non-negative numbers. num advances only after AddText succeeds, and
                            ' any failure here leaves the stored row in place.
                            Try
                                Dim coordinate2(2) As Double
                                coordinate2(0) = eElem.Coordinates(i1 * 2)
                                coordinate2(1) = eElem.Coordinates(i1 * 2 + 1)
                                coordinate2(2) = 0.0#
                                Object11 = Activdoc.ModelSpace.AddText(Str(num), coordinate2, 2)

                                num = num + 1
                                Object11.layer = Layer1.name
                            Catch ex As Exception

                            End Try

                        End If
                        Try
                            ' At the polyline's last vertex its own Length and Area go to the most
                            ' recently stored row. If that vertex was a duplicate, this is the
                            ' polyline's previous stored row, which then gets the summary line in
                            ' Word. An error here is ignored.
                            If i1 = (eElem.Coordinates.length / 2) - 1 Then
                                ArrayPL(n101 - 1, 4) = Format(eElem.Length, "0.00")
                                ArrayPL(n101 - 1, 5) = Format(eElem.Area, "0.00")
                            End If

                        Catch ex As Exception

                        End Try

                    Next
                    i2 = i2 + 1
                End If
                ' Same processing for AcDb2dPolyline, whose Coordinates holds X,Y,Z triples. The
                ' vertex count is length / 3, vertex i1 sits at i1*3 and i1*3+1, and the next
                ' vertex at i1*3+3 and i1*3+4; Z is not used.
                If eElem.ObjectName = "AcDb2dPolyline" Then
                    ToolStripProgressBar1.PerformStep()
                    For i1 = 0 To (eElem.Coordinates.length / 3) - 1 Step 1
                        Dim n102 As Integer = 0 'признак повтора точки
                        For p1 As Integer = 0 To n101 - 1 Step 1
                            If ArrayPL(p1, 1) = Format(eElem.Coordinates(i1 * 3), "0.0000") And ArrayPL(p1, 0) = Format(eElem.Coordinates(i1 * 3 + 1), "0.0000") And ArrayPL(p1, 6) = CStr(i2) Then
                                n102 = 1
                                Exit For
                            End If
                        Next
                        If n102 = 0 Then 'проверка есть ли уже такие координаты в массиве
                            ArrayPL(n101, 1) = Format(eElem.Coordinates(i1 * 3), "0.0000")
                            ArrayPL(n101, 0) = Format(eElem.Coordinates(i1 * 3 + 1), "0.0000")
                            ArrayPL(n101, 2) = ""
                            ArrayPL(n101, 3) = ""
                            ArrayPL(n101, 6) = i2
                            ' As in the lightweight branch, the last vertex pairs with the first,
                            ' so the closing segment is always listed.
                            If i1 <> (eElem.Coordinates.length / 3) - 1 Then 'проверка на последний элемент
                                Dim X1, Y1, X2, Y2 As Double
                                X1 = eElem.Coordinates(i1 * 3)
                                Y1 = eElem.Coordinates(i1 * 3 + 1)
                                X2 = eElem.Coordinates(i1 * 3 + 3)
                                Y2 = eElem.Coordinates(i1 * 3 + 4)
                                Dim pt45(2) As Double
                                pt45(0) = X2
                                pt45(1) = Y2
                                pt45(2) = 0.0#
                                Dim pt55(2) As Double
                                pt55(0) = X1
                                pt55(1) = Y1
                                pt55(2) = 0.0#
                                If progIDstr = "AutoCAD.Application" Or progIDstr = "BricscadApp.AcadApplication" Then
                                    'находим углы между точками
                                    Dim newfi As Double = ((Activdoc.Utility.AngleFromXAxis(pt55, pt45) * 180) / PI) ' в градусы переводим 
                                    Dim Azmt As Double
                                    Azmt = 0.0#
                                    If (newfi >= 0.0# And newfi <= 90.0#) Then
                                        Azmt = 90.0# - newfi
                                    End If
                                    If (newfi > 90.0# And newfi <= 180.0#) Then
                                        Azmt = (450.0# - newfi)
                                    End If
                                    If (newfi > 180.0# And newfi <= 270.0#) Then
                                        Azmt = (360.0# - newfi + 90.0#)
                                    End If
                                    If (newfi > 270.0# And newfi <= 360.0#) Then
                                        Azmt = (360.0# - newfi + 90.0#)
                                    End If

                                    Dim ugl, dol, min As Double
                                    ugl = Int(Azmt)
                                    dol = Azmt - ugl
                                    min = Int(dol * 60.0)
                                    Dim sec As Double
                                    sec = System.Math.Round((dol * 60.0 - min) * 60.0)
                                    If sec = 60 Then sec = 0 : min += 1
                                    If min = 60 Then min = 0 : ugl += 1

                                    ArrayPL(n101, 2) = ugl & ("°") & " " & min & ("'") & " " & sec & ("ʺ")
                                End If


                                ArrayPL(n101, 3) = Format(Sqrt(((X1 - X2) ^ 2) + ((Y1 - Y2) ^ 2)), "0.00")
                            Else
                                ' Closing segment back to the first vertex, whose X and Y are the
                                ' first two values of the triple array.
                                Dim X1, Y1, X2, Y2 As Double
                                X1 = eElem.Coordinates(i1 * 3)
                                Y1 = eElem.Coordinates(i1 * 3 + 1)
                                X2 = eElem.Coordinates(0)
                                Y2 = eElem.Coordinates(1)
                                Dim pt4(2) As Double
                                pt4(0) = X2
                                pt4(1) = Y2
                                pt4(2) = 0.0#
                                Dim pt5(2) As Double
                                pt5(0) = X1
                                pt5(1) = Y1
                                pt5(2) = 0.0#
                                If progIDstr = "AutoCAD.Application" Or progIDstr = "BricscadApp.AcadApplication" Then
                                    'находим углы между точками
                                    Dim newfi As Double = ((Activdoc.Utility.AngleFromXAxis(pt5, pt4) * 180) / PI) ' в градусы переводим 
                                    Dim Azmt As Double
                                    Azmt = 0.0#
                                    If (newfi >= 0.0# And newfi <= 90.0#) Then
                                        Azmt = 90.0# - newfi
                                    End If
                                    If (newfi > 90.0# And newfi <= 180.0#) Then
                                        Azmt = (450.0# - newfi)
                                    End If
                                    If (newfi > 180.0# And newfi <= 270.0#) Then
                                        Azmt = (360.0# - newfi + 90.0#)
                                    End If
                                    If (newfi > 270.0# And newfi <= 360.0#) Then
                                        Azmt = (360.0# - newfi + 90.0#)
                                    End If

                                    Dim ugl, dol, min As Double
                                    ugl = Int(Azmt)
                                    dol = Azmt - ugl
                                    min = Int(dol * 60.0)
                                    Dim sec As Double
                                    sec = System.Math.Round((dol * 60.0 - min) * 60.0)
                                    If sec = 60 Then sec = 0 : min += 1
                                    If min = 60 Then min = 0 : ugl += 1

                                    ArrayPL(n101, 2) = ugl & ("°") & " " & min & ("'") & " " & sec & ("ʺ")
                                End If
                                ArrayPL(n101, 3) = Format(Sqrt(((X1 - X2) ^ 2) + ((Y1 - Y2) ^ 2)), "0.00")

                            End If
                            ArrayPL(n101, 4) = ""
                            ArrayPL(n101, 5) = ""
                            n101 += 1

                            Try
                                Dim coordinate2(2) As Double
                                coordinate2(0) = eElem.Coordinates(i1 * 3)
                                coordinate2(1) = eElem.Coordinates(i1 * 3 + 1)
                                coordinate2(2) = 0.0#
                                Object11 = Activdoc.ModelSpace.AddText(Str(num), coordinate2, 2)

                                num = num + 1
                                Object11.layer = Layer1.name
                            Catch ex As Exception

                            End Try

                        End If
                        Try
                            If i1 = (eElem.Coordinates.length / 3) - 1 Then
                                ArrayPL(n101 - 1, 4) = Format(eElem.Length, "0.00")
                                ArrayPL(n101 - 1, 5) = Format(eElem.Area, "0.00")
                            End If

                        Catch ex As Exception

                        End Try

                    Next
                    i2 = i2 + 1
                End If
            Next
        Catch ex As Exception

        End Try

        Try
            ' No stored rows means nothing usable was picked or the selection failed, so the
            ' command ends before Word is touched.
            If n101 = 0 Then
                MsgBox("Выберите полилинию!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo Finish

            End If
        Catch
        End Try

        Dim ObjNull, WordApp, ExcellBook As Object
        Dim p As Integer = 0
        Try
            ' Update refreshes the CAD application so the new labels appear.
            AcadApp.Update()

            ObjNull = New Object
            WordApp = New Object
            ExcellBook = New Object
            Try
                ' Template lookup order is the put1 folder first, then the Файлы folder beside the
                ' executable; if neither holds the file, the command stops.
                If System.IO.File.Exists(put1 + "Ведомость координат №3.docx") Then

                    Try
                        ' An already running Word is reused. p = 1 records that Word was started
                        ' here, so only then is it quit when the save is cancelled or the template fails.
                        WordApp = GetObject(, "Word.Application")
                    Catch xd As Exception
                        WordApp = CreateObject("Word.Application")
                        p = 1
                    End Try

                    ' ExcellBook holds the opened Word document. Its content is changed in memory
                    ' and written with SaveAs at the end, so the template file itself is not
                    ' overwritten unless the user picks its path.
                    ExcellBook = WordApp.Documents.Open(put1 + "Ведомость координат №3.docx")
                Else
                    If System.IO.File.Exists(Application.StartupPath & "\Файлы\" & "Ведомость координат №3.docx") Then

                        Try
                            WordApp = GetObject(, "Word.Application")
                        Catch xd As Exception
                            WordApp = CreateObject("Word.Application")
                            p = 1
                        End Try
                        ExcellBook = WordApp.Documents.Open(Application.StartupPath & "\Файлы\" & "Ведомость координат №3.docx")
                    Else
                        MsgBox("ШАБЛОН отсутствуют!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                        GoTo Finish
                    End If
                End If
            Catch ex As Exception
                MsgBox("Программа не может ОТКРЫТЬ WORD!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                If p = 1 Then WordApp.Quit()
                GoTo Finish
            End Try

            ' Word stays hidden while the table is filled; Me.Select brings this form forward for
            ' the save dialog.
            WordApp.Visible = False
            Me.Select() 'передвигает окно вверх
            SaveFileDialog1.FileName = "Ведомость координат"
            SaveFileDialog1.Filter = "(*.docx)|*.docx|All files (*.*)|*.*"


            ' On cancel the still unchanged document is closed, Word is made visible, and it quits
            ' only if it was started here.
            Dim result As DialogResult = SaveFileDialog1.ShowDialog()

            If result = Windows.Forms.DialogResult.OK Then

                Try
                    ' startForm10 runs on a second thread while the table is filled. It is aborted
                    ' after saving and again at Finish, with any failure ignored.
                    thread10 = New Thread(AddressOf startForm10)
                    thread10.Start()
                Catch ex As Exception

                End Try

                ' Data goes into table 1 from row 2 on, leaving row 1 untouched. A row is appended
                ' whenever the write position passes the current row count, so the template may
                ' hold any number of empty rows.
                Dim numer_excell1 As Integer = 2
                Dim n1 As Integer = 1
                Dim xlMove As Object
                xlMove = ExcellBook.Tables(1)
                For i1 As Integer = 0 To n101 - 1

                    If numer_excell1 > xlMove.Rows.Count Then
                        xlMove.Rows.Add()
                    End If

                    ' nompol is the same member as Nompol, since VB names ignore case. It rises
                    ' once per vertex row, so the next run continues numbering where this one
                    ' stopped.
                    xlMove.Cell(numer_excell1, 1).Range.Text = nompol.ToString
                    nompol = nompol + 1


                    ' Column 2 gets drawing Y and column 3 drawing X (ArrayPL columns 0 and 1),
                    ' then bearing and segment length.
                    xlMove.Cell(numer_excell1, 2).Range.Text = ArrayPL(i1, 0)
                    xlMove.Cell(numer_excell1, 3).Range.Text = ArrayPL(i1, 1)
                    xlMove.Cell(numer_excell1, 4).Range.Text = ArrayPL(i1, 2)
                    xlMove.Cell(numer_excell1, 5).Range.Text = ArrayPL(i1, 3)


                    numer_excell1 += 1
                    ' A non-empty perimeter marks a polyline's last row, so a summary row "Участок
                    ' №n1" follows with P in metres and S in square metres, ChrW(178) being the
                    ' superscript two. Example: polylines of 4 and 3 vertices fill rows 2–5,
                    ' summary 6, rows 7–9, summary 10.
                    If ArrayPL(i1, 4) <> "" Then
                        Try
                            If numer_excell1 > xlMove.Rows.Count Then
                                xlMove.Rows.Add()
                            End If

                            xlMove.Cell(numer_excell1, 1).Range.Text = "Участок №" & n1
                            xlMove.Cell(numer_excell1, 4).Range.Text = "P=" & ArrayPL(i1, 4) & " м"
                            If ArrayPL(i1, 5) <> "" Then xlMove.Cell(numer_excell1, 5).Range.Text = "S=" & ArrayPL(i1, 5) & " м" & ChrW(178)

                            numer_excell1 += 1
                            n1 += 1
                        Catch ex As Exception

                        End Try

                    End If

                Next i1

                ' SaveAs writes to the path from the dialog; the document is then activated and
                ' Word shown.
                ExcellBook.SaveAs(SaveFileDialog1.FileName)
                ExcellBook.Activate()
                WordApp.Visible = True

                Try
                    thread10.Abort()
                Catch ex As Exception

                End Try

                MsgBox("Ведомость опор СФОРМИРОВАНА и открыта!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
            Else
                ExcellBook.Close()
                WordApp.Visible = True
                If p = 1 Then WordApp.Quit()
            End If

        Catch ex As Exception
            ' On any error while filling or saving, the document is closed without saving, Word is
            ' shown, and it quits only if it was started here; failures of this cleanup are
            ' ignored.
            MsgBox("Ошибка формирования ведомости: " + ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
            Try
                ExcellBook.Close(False)
                WordApp.Visible = True
                If p = 1 Then WordApp.Quit()
            Catch
            End Try
        End Try

Finish:
        Try
            ' Abort throws when thread10 was never created or has ended, which is caught. The
            ' toolbar is made visible even if the command stopped before hiding it.
            thread10.Abort()
        Catch ex As Exception

        End Try

        For i117 As Integer = 0 To ToolStrip1.Items.Count - 1
            ToolStrip1.Items(i117).Visible = True
        Next
        ToolStripProgressBar1.Visible = False
        ToolStripProgressBar1.Value = 0

    End Sub


End Class

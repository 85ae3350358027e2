' Builds a coordinate schedule in Word from polylines the user picks in a running CAD application,
' and labels each vertex in the drawing with a running point number. The click handler attaches to
' the CAD program named by progIDstr and refuses to run if it is not running or is busy. It then
' selects polylines on screen and fills the array mass with one row per distinct vertex:
' coordinates, bearing and length of the outgoing segment, and each polyline's perimeter and area
' on its last row. A Word template is then filled row by row and saved under a name the user
' picks. Every exit jumps to metkaend, which stops thread1 and restores the toolbar, so that label
' must stay the only way out.
Imports System.Runtime.InteropServices
Imports System.Threading

Partial Public Class Form1
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Each step depends on the one before: attaching sets AcadApp and Activdoc, the selection loop
    ''' fills mass and counts rows in o, and the Word stage reads only mass and o. Any early exit
    ''' goes to metkaend, never Exit Sub.
    ''' </summary>
    Private Sub ToolStripMenuItem14_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem14.Click
        ' A value of 1 in this shared flag makes the handler do nothing except restore the toolbar
        ' at metkaend.
        If Первоначальная.MOZHNO99 = 1 Then GoTo metkaend
        If progIDstr = "AutoCAD.Application" Then
            Try
                ' GetActiveObject throws when no instance with this ProgID is registered as
                ' running, so the Catch below is how "not running" is detected.
                AcadApp = Marshal.GetActiveObject(progIDstr)
                Activdoc = AcadApp.ActiveDocument
                AcadApp.Visible = True
            Catch
                MsgBox("Не запущен AutoCAD!!!",
MsgBoxStyle.SystemModal + MsgBoxStyle.Critical,
"Ошибка")
                GoTo metkaend
            End Try
            Try
                ' IsQuiescent False means the program is in the middle of a command, and driving
                ' it over COM then would interfere. If the state query itself throws, the empty
                ' Catch lets the handler continue as if the program were idle.
                If AcadApp.GetAcadState.IsQuiescent = False Then
                    MsgBox("AutoCAD занят!!!",
MsgBoxStyle.SystemModal + MsgBoxStyle.Critical,
"Ошибка")
                    GoTo metkaend
                End If

            Catch ex As Exception
            End Try
        End If

        If progIDstr = "NanoCAD.Application" Then
            Try
                AcadApp = Marshal.GetActiveObject(progIDstr)
                Activdoc = AcadApp.ActiveDocument
                AcadApp.Visible = True
            Catch
                MsgBox("Не запущен NanoCAD!!!",
MsgBoxStyle.SystemModal + MsgBoxStyle.Critical,
"Ошибка")
                GoTo metkaend
            End Try
            Try
                ' For this ProgID the state object is read through GetState rather than
                ' GetAcadState; otherwise the check matches the other two branches.
                If AcadApp.GetState.IsQuiescent = False Then
                    MsgBox("NanoCAD занят!!!",
MsgBoxStyle.SystemModal + MsgBoxStyle.Critical,
"Ошибка")
                    GoTo metkaend
                End If

            Catch ex As Exception
            End Try
        End If

        If progIDstr = "BricscadApp.AcadApplication" Then
            Try
                AcadApp = Marshal.GetActiveObject(progIDstr)
                Activdoc = AcadApp.ActiveDocument
                AcadApp.Visible = True
            Catch
                MsgBox("Не запущен BricsCAD!!!",
MsgBoxStyle.SystemModal + MsgBoxStyle.Critical,
"Ошибка")
                GoTo metkaend
            End Try
            Try
                If AcadApp.GetAcadState.IsQuiescent = False Then
                    MsgBox("BricsCAD занят!!!",
MsgBoxStyle.SystemModal + MsgBoxStyle.Critical,
"Ошибка")
                    GoTo metkaend
                End If

            Catch ex As Exception
            End Try
        End If

        Dim otvettt As MsgBoxResult
        Dim VOPROS72 As String = "Вы уверены, что хотите получить Ведомость координат (по полилинии) в Word???"
        Dim SMS72 As Microsoft.VisualBasic.MsgBoxStyle = MsgBoxStyle.YesNoCancel
        Dim TITLE72 As String = "Сообщение"
        otvettt = MsgBox(VOPROS72, SMS72 + MsgBoxStyle.Question +
        TopMostMsg, TITLE72)
        ' Only Yes continues; No or closing the box with Cancel ends the handler.
        If otvettt = vbNo Or otvettt = vbCancel Or otvettt = vbAbort Or otvettt =
    vbIgnore Then GoTo metkaend

        Try
            ' The dialog's result is not read, and any failure in it is ignored, so processing
            ' always continues past this point.
            Dim spForm As Form6 = New Form6
            If spForm.ShowDialog() = DialogResult.OK Then

            End If
        Catch ex As Exception
        End Try
        Dim cadProcess As Process
        Try
            cadProcess = New Process()
            ' Indexing (0) throws when no process has that name, and the outer Catch then simply
            ' skips bringing the CAD window to the front.
            If progIDstr = "AutoCAD.Application" Then cadProcess =
    System.Diagnostics.Process.GetProcessesByName("acad")(0)
            If progIDstr = "NanoCAD.Application" Then
                Try
                    cadProcess = System.Diagnostics.Process.GetProcessesByName("ncad")(0)

                Catch ex As Exception
                    ' Fallback when no process with the first name exists; if this also throws,
                    ' the outer Catch absorbs it.
                    cadProcess = System.Diagnostics.Process.GetProcessesByName("nano")(0)

                End Try
            End If
            If progIDstr = "BricscadApp.AcadApplication" Then cadProcess =
    System.Diagnostics.Process.GetProcessesByName("bricscad")(0)
            SetForegroundWindow(cadProcess.MainWindowHandle)
        Catch ex As Exception
        End Try
        ' Row layout of mass: 0 = Y text, 1 = X text (both to four decimals), 2 = bearing, 3 =
        ' segment length, 4 = perimeter, 5 = area, 6 = polyline ordinal adp. Columns 4 and 5 are
        ' non-empty only on a polyline's last stored row.
        Dim mass(10000000, 6) As String
        Dim SS1 As Object = Nothing
        ' o counts rows filled in mass so far, and is also the index of the next free row.
        Dim o As Integer = 0
        If progIDstr = "NanoCAD.Application" Then
            Try
                ' For this ProgID any previous selection is cleared first, so the on-screen pick
                ' below starts empty.
                Activdoc.SendCommand("UnSelectAll" & vbCr)
            Catch ex As Exception
            End Try
        End If
        Try
            Dim ss As Object = Activdoc.SelectionSets
            For Each selSet As Object In ss
                ' SelectionSets.Add raises an error when the name already exists, so a leftover
                ' "Bradavo" set is deleted first.
                If selSet.Name = "Bradavo" Then
                    selSet.Delete()
                    Exit For
                End If
            Next
            SS1 = Activdoc.SelectionSets.Add("Bradavo")
            ' SelectOnScreen blocks until the user finishes picking in the CAD window, and SS1
            ' then holds the picked entities.
            SS1.SelectOnScreen()

            ' The toolbar commands are hidden while the drawing is processed so no other command
            ' can start; metkaend makes them visible again on every path.
            ToolStripProgressBar1.Visible = True
            ToolStripProgressBar1.Value = 0
            ToolStripProgressBar1.Step = 1
            ToolStripButton1.Visible = False
            ToolStripButton8.Visible = False
            ToolStripButton11.Visible = False
            ToolStripButton12.Visible = False
            ToolStripButton20.Visible = False
            ToolStripButton16.Visible = False
            ToolStripSplitButton6.Visible = False
            ToolStripButton26.Visible = False
            ToolStripButton27.Visible = False
            ToolStripButton2.Visible = False
            ToolStripSeparator1.Visible = False
            Dim layer22 As Object = Nothing
            Dim zzz2 As Object = Nothing
            Try
                ' Failure here is swallowed, so layer22 can stay Nothing, and the label code
                ' further down then fails inside its own Try.
                layer22 = Activdoc.Layers.Add("Блок_Номер точки")
                layer22.color = 1
            Catch ex As Exception
            End Try
            ' adp numbers the processed polylines from 1 and goes into column 6, so identical
            ' coordinates on different polylines are still kept as separate rows.
            Dim adp As Integer = 1
            ' Labels start at the shared nompol. The Word stage numbers its rows from that same
            ' nompol in the same order, so the drawn numbers match the table.
            Dim nnn As Integer = nompol

            Dim block22 As Object = Nothing
            For Each obj As Object In SS1

                If obj.ObjectName = "AcDbPolyline" Then
                    ' Lightweight polyline coordinates are flat X,Y pairs, so 8 doubles give kol =
                    ' 3, meaning vertices 0 to 3.
                    Dim kol As Integer = obj.Coordinates.length / 2 - 1
                    ToolStripProgressBar1.Minimum = 0
                    ToolStripProgressBar1.Maximum = kol
                    ToolStripProgressBar1.Value = 1
                    For j = 0 To kol
                        ToolStripProgressBar1.PerformStep()
                        Dim MM As Object = obj.Coordinates
                        Dim m1 As Integer = 0
                        ' Linear scan for a row of the same polyline with the same four-decimal X
                        ' and Y. A vertex that repeats an earlier one gets no row and no label,
                        ' and nnn does not advance. The first vertex of a polyline never matches,
                        ' because no earlier row carries its adp.
                        For qqq = 0 To o - 1
                            If mass(qqq, 1) = Format(MM(j * 2), "0.0000") And mass(qqq, 0) = Format(MM(j * 2 + 1), "0.0000") And
        mass(qqq, 6) = CStr(adp) Then
                                m1 = 1
                                Exit For
                            End If
                        Next
                        If m1 = 0 Then
                            mass(o, 1) = Format(MM(j * 2), "0.0000")
                            mass(o, 0) = Format(MM(j * 2 + 1), "0.0000")
                            mass(o, 2) = ""
                            mass(o, 3) = ""
                            mass(o, 6) = adp
                            ' Every vertex but the last measures to the next vertex; the last one
                            ' measures back to vertex 0, so the schedule always describes a closed
                            ' outline.
                            If j <> kol Then
                                Dim x3 As Double = MM(j * 2)
                                Dim y3 As Double = MM(j * 2 + 1)
                                Dim x4 As Double = MM(j * 2 + 2)
                                Dim y4 As Double = MM(j * 2 + 3)

                                Dim p3(2) As Double
                                p3(0) = x4 : p3(1) = y4 : p3(2) = 0

                                Dim p33(2) As Double
                                p33(0) = x3 : p33(1) = y3 : p33(2) = 0

                                ' The bearing is computed only for these two ProgIDs; for the
                                ' remaining one column 2 stays empty.
                                If progIDstr = "AutoCAD.Application" Or progIDstr = "BricscadApp.AcadApplication" Then
                                    ' AngleFromXAxis returns radians counter-clockwise from the X
                                    ' axis. They are converted to degrees here, e.g. (0,0) to
                                    ' (3,4) gives 53.1301°.
                                    Dim angle11 As Double = Activdoc.Utility.AngleFromXAxis(p33, p3) * 180 / Math.PI
                                    Dim gg222 As Double = 0
                                    ' Every branch equals 450 − angle (mod 360), turning
                                    ' counter-clockwise-from-X into clockwise-from-Y: 53.1301°
                                    ' becomes 36.8699°, 135° becomes 315°, and 0° becomes 90°.
                                    If angle11 >= 0 And angle11 <= 90 Then gg222 = 90 - angle11
                                    If angle11 > 90 And angle11 <= 180 Then gg222 = 450 - angle11
                                    If angle11 > 180 And angle11 <= 270 Then gg222 = 360 - angle11 + 90
                                    If angle11 > 270 And angle11 <= 360 Then gg222 = 360 - angle11 + 90
                                    ' Split into degrees, minutes and rounded seconds: 36.8699°
                                    ' gives 36°, 0.8699 × 60 = 52.194 gives 52', and 0.194 × 60 =
                                    ' 11.63 rounds to 12ʺ, so the result is "36° 52' 12ʺ".
                                    Dim grad222 As Double = Int(gg222)
                                    Dim min222 As Double = gg222 - grad222
                                    Dim grad333 As Double = Int(min222 * 60)
                                    Dim sec333 As Double = Math.Round((min222 * 60 - grad333) * 60)
                                    ' Rounding can yield 60 seconds, so it carries into minutes,
                                    ' and a resulting 60 minutes carries into degrees. The order
                                    ' of these two lines matters.
                                    If sec333 = 60 Then sec333 = 0 : grad333 += 1
                                    If grad333 = 60 Then grad333 = 0 : grad222 += 1
                                    mass(o, 2) = grad222 & "° " & grad333 & "' " & sec333 & "ʺ"
                                End If
                                ' Plane distance to two decimals; (0,0) to (3,4) gives "5.00".
                                mass(o, 3) = Format(Math.Sqrt((x3 - x4) * (x3 - x4) + (y3 - y4) * (y3 - y4)), "0.00")
                            Else
                                ' Closing segment from the last vertex back to the first, built
                                ' from MM(0) and MM(1).
                                Dim x3 As Double = MM(j * 2)
                                Dim y3 As Double = MM(j * 2 + 1)
                                Dim x4 As Double = MM(0)
                                Dim y4 As Double = MM(1)

                                Dim p3(2) As Double
                                p3(0) = x4 : p3(1) = y4 : p3(2) = 0

                                Dim p33(2) As Double
                                p33(0) = x3 : p33(1) = y3 : p33(2) = 0
                                If progIDstr = "AutoCAD.Application" Or progIDstr = "BricscadApp.AcadApplication" Then
                                    Dim angle11 As Double = Activdoc.Utility.AngleFromXAxis(p33, p3) * 180 / Math.PI
                                    Dim gg222 As Double = 0
                                    If angle11 >= 0 And angle11 <= 90 Then gg222 = 90 - angle11
                                    If angle11 > 90 And angle11 <= 180 Then gg222 = 450 - angle11
                                    If angle11 > 180 And angle11 <= 270 Then gg222 = 360 - angle11 + 90
                                    If angle11 > 270 And angle11 <= 360 Then gg222 = 360 - angle11 + 90
                                    Dim grad222 As Double = Int(gg222)
                                    Dim min222 As Double = gg222 - grad222
                                    Dim grad333 As Double = Int(min222 * 60)
                                    Dim sec333 As Double = Math.Round((min222 * 60 - grad333) * 60)
                                    If sec333 = 60 Then sec333 = 0 : grad333 += 1
                                    If grad333 = 60 Then grad333 = 0 : grad222 += 1
                                    mass(o, 2) = grad222 & "° " & grad333 & "' " & sec333 & "ʺ"
                                End If

                                mass(o, 3) = Format(Math.Sqrt((x3 - x4) * (x3 - x4) + (y3 - y4) * (y3 - y4)), "0.00")
                            End If
                            ' Perimeter and area start empty and are written only after the
                            ' polyline's last vertex.
                            mass(o, 4) = ""
                            mass(o, 5) = ""
                            o = o + 1
                            Try

                                Dim p3(2) As Double
                                p3(0) = MM(j * 2) : p3(1) = MM(j * 2 + 1) : p3(2) = 0
                                ' At vertex 0 a new text of height 2 is created on the label layer
                                ' and kept in block22. Later labels are copies of it, so they
                                ' inherit its layer and height and only move and change their
                                ' text.
                                If j = 0 Then
                                    zzz2 = Activdoc.ModelSpace.AddText(Str(nnn), p3, 2)
                                    zzz2.layer = layer22.name
                                    block22 = zzz2
                                Else
                                    zzz2 = block22.Copy()
                                    zzz2.Insertionpoint = p3
                                    zzz2.Textstring = Str(nnn)
                                End If
                                nnn = nnn + 1

                            Catch ex As Exception
                            End Try
                        End If
                        Try
                            ' This writes to row o − 1, the last row stored so far. If the last
                            ' vertex was skipped as a duplicate, perimeter and area still land on
                            ' this polyline's last stored row.
                            If j = kol Then
                                mass(o - 1, 4) = Format(obj.Length, "0.00")
                                mass(o - 1, 5) = Format(obj.Area, "0.00")
                            End If

                        Catch ex As Exception
                        End Try
                    Next

                    ' adp advances only for polylines that were processed, so other entity types
                    ' leave no gap in the numbering.
                    adp = adp + 1
                End If
                If obj.ObjectName = "AcDb2dPolyline" Then
                    ' The coordinates of this entity type hold three values per vertex, so 9
                    ' doubles give kol = 2, and every index below steps by 3.
                    Dim kol As Integer = obj.Coordinates.length / 3 - 1
                    ToolStripProgressBar1.Minimum = 0
                    ToolStripProgressBar1.Maximum = kol
                    ToolStripProgressBar1.Value = 1
                    Dim MM As Object = obj.Coordinates
                    For j = 0 To kol
                        ToolStripProgressBar1.PerformStep()
                        Dim m1 As Integer = 0
                        For qqq = 0 To o - 1
                            If mass(qqq, 1) = Format(MM(j * 3), "0.0000") And mass(qqq, 0) = Format(MM(j * 3 + 1), "0.0000") And
        mass(qqq, 6) = CStr(adp) Then
                                m1 = 1
                                Exit For
                            End If
                        Next
                        If m1 = 0 Then
                            mass(o, 1) = Format(MM(j * 3), "0.0000")
                            mass(o, 0) = Format(MM(j * 3 + 1), "0.0000")
                            mass(o, 2) = ""
                            mass(o, 3) = ""
                            mass(o, 6) = adp
                            If j <> kol Then
                                Dim x3 As Double = MM(j * 3)
                                Dim y3 As Double = MM(j * 3 + 1)
                                ' The next vertex starts three values further on, so X and Y are
                                ' at offsets 3 and 4.
                                Dim x4 As Double = MM(j * 3 + 3)
                                Dim y4 As Double = MM(j * 3 + 4)

                                Dim p3(2) As Double
                                p3(0) = x4 : p3(1) = y4 : p3(2) = 0

                                Dim p33(2) As Double
                                p33(0) = x3 : p33(1) = y3 : p33(2) = 0

                                If progIDstr = "AutoCAD.Application" Or progIDstr = "BricscadApp.AcadApplication" Then
                                    Dim angle11 As Double = Activdoc.Utility.AngleFromXAxis(p33, p3) * 180 / Math.PI
                                    Dim gg222 As Double = 0
                                    If angle11 >= 0 And angle11 <= 90 Then gg222 = 90 - angle11
                                    If angle11 > 90 And angle11 <= 180 Then gg222 = 450 - angle11
                                    If angle11 > 180 And angle11 <= 270 Then gg222 = 360 - angle11 + 90
                                    If angle11 > 270 And angle11 <= 360 Then gg222 = 360 - angle11 + 90
                                    Dim grad222 As Double = Int(gg222)
                                    Dim min222 As Double = gg222 - grad222
                                    Dim grad333 As Double = Int(min222 * 60)
                                    Dim sec333 As Double = Math.Round((min222 * 60 - grad333) * 60)
                                    If sec333 = 60 Then sec333 = 0 : grad333 += 1
                                    If grad333 = 60 Then grad333 = 0 : grad222 += 1
                                    mass(o, 2) = grad222 & "° " & grad333 & "' " & sec333 & "ʺ"
                                End If

                                mass(o, 3) = Format(Math.Sqrt((x3 - x4) * (x3 - x4) + (y3 - y4) * (y3 - y4)), "0.00")
                            Else
                                Dim x3 As Double = MM(j * 3)
                                Dim y3 As Double = MM(j * 3 + 1)
                                Dim x4 As Double = MM(0)
                                Dim y4 As Double = MM(1)

                                Dim p3(2) As Double
                                p3(0) = x4 : p3(1) = y4 : p3(2) = 0

                                Dim p33(2) As Double
                                p33(0) = x3 : p33(1) = y3 : p33(2) = 0
                                If progIDstr = "AutoCAD.Application" Or progIDstr = "BricscadApp.AcadApplication" Then
                                    Dim angle11 As Double = Activdoc.Utility.AngleFromXAxis(p33, p3) * 180 / Math.PI
                                    Dim gg222 As Double = 0
                                    If angle11 >= 0 And angle11 <= 90 Then gg222 = 90 - angle11
                                    If angle11 > 90 And angle11 <= 180 Then gg222 = 450 - angle11
                                    If angle11 > 180 And angle11 <= 270 Then gg222 = 360 - angle11 + 90
                                    If angle11 > 270 And angle11 <= 360 Then gg222 = 360 - angle11 + 90
                                    Dim grad222 As Double = Int(gg222)
                                    Dim min222 As Double = gg222 - grad222
                                    Dim grad333 As Double = Int(min222 * 60)
                                    Dim sec333 As Double = Math.Round((min222 * 60 - grad333) * 60)
                                    If sec333 = 60 Then sec333 = 0 : grad333 += 1
                                    If grad333 = 60 Then grad333 = 0 : grad222 += 1
                                    mass(o, 2) = grad222 & "° " & grad333 & "' " & sec333 & "ʺ"
                                End If

                                mass(o, 3) = Format(Math.Sqrt((x3 - x4) * (x3 - x4) + (y3 - y4) * (y3 - y4)), "0.00")
                            End If
                            mass(o, 4) = ""
                            mass(o, 5) = ""
                            o = o + 1

                            Try

                                Dim p3(2) As Double
                                p3(0) = MM(j * 3) : p3(1) = MM(j * 3 + 1) : p3(2) = 0
                                ' Unlike the lightweight branch, each label here is created fresh
                                ' and left on the current layer.
                                zzz2 = Activdoc.ModelSpace.AddText(Str(nnn), p3, 2)

                                nnn = nnn + 1
                            Catch ex As Exception
                            End Try
                        End If
                        Try
                            If j = kol Then
                                mass(o - 1, 4) = Format(obj.Length, "0.00")
                                mass(o - 1, 5) = Format(obj.Area, "0.00")
                            End If
                        Catch ex As Exception
                        End Try
                    Next
                    adp = adp + 1
                End If
            Next
        Catch ex As Exception
        End Try
        Try
            ' o stays 0 when nothing was picked, no polyline was among the picked entities, or the
            ' selection stage threw.
            If o = 0 Then
                MsgBox("Выберите полилинию!!!",
MsgBoxStyle.SystemModal + MsgBoxStyle.Critical,
"Ошибка")
                GoTo metkaend
            End If

        Catch ex As Exception
        End Try
        Dim WordApp, WordDoc As New Object
        ' openss becomes 1 only when this handler starts Word itself, so Word is quit later only
        ' in that case and an instance the user already had open stays running.
        Dim openss As Integer = 0
        Try
            AcadApp.Update

            Dim numword As New Object

            Try
                ' The template is looked up first under the folder in put, then under the Файлы
                ' folder next to the executable.
                If System.IO.File.Exists(put & "Ведомость координат №3.docx") Then
                    Try
                        ' GetObject with an empty path attaches to an already running Word and
                        ' throws when none is running, which leads to CreateObject.
                        WordApp = GetObject(, "Word.Application")
                    Catch ex As Exception
                        WordApp = CreateObject("Word.Application")
                        openss = 1
                    End Try
                    WordDoc = WordApp.Documents.Open(put & "Ведомость координат №3.docx")
                ElseIf System.IO.File.Exists(Application.StartupPath & "\Файлы\Ведомость координат №3.docx") Then
                    Try
                        WordApp = GetObject(, "Word.Application")
                    Catch ex As Exception
                        WordApp = CreateObject("Word.Application")
                        openss = 1
                    End Try
                    WordDoc = WordApp.Documents.Open(Application.StartupPath & "\Файлы\Ведомость координат №3.docx")
                Else
                    MsgBox("ШАБЛОН отсутствуют!!!",
MsgBoxStyle.SystemModal + MsgBoxStyle.Critical,
"Ошибка")
                    GoTo metkaend
                End If
            Catch ex As Exception
                MsgBox("Программа не может ОТКРЫТЬ WORD!!!",
MsgBoxStyle.SystemModal + MsgBoxStyle.Critical,
"Ошибка")
                GoTo metkaend
            End Try

            ' Word stays hidden while the table is filled and is shown again only after saving,
            ' after cancelling, or after a failure.
            WordApp.Visible = False
            Me.Select()


            SaveFileDialog1.FileName = "Ведомость координат"
            SaveFileDialog1.Filter = "(*.docx)|*.docx|All files (*.*)|*.*"

            ' Cancelling here closes the unmodified template and ends without changing nompol.
            If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
                Try
                    ' StartForm runs on its own thread while the table is filled, and is aborted
                    ' after saving and again at metkaend.
                    thread1 = New Threading.Thread(New ThreadStart(AddressOf StartForm))
                    thread1.Start()
                Catch ex As Exception
                End Try
                ' xx is the Word row being written; row 1 of the template table is never touched.
                ' This nnn is a new local that counts the per-polyline summary rows.
                Dim xx As Integer = 2
                Dim nnn As Integer = 1

                ' Only the first table of the template is filled.
                numword = WordDoc.Tables(1)
                For i = 0 To o - 1
                    ' A row is appended only when the next row index runs past the table, so
                    ' template rows already present are reused first.
                    If xx > numword.Rows.Count Then numword.Rows.Add()
                    ' nompol, shared with the label numbering, grows by one per written row, so
                    ' the next run continues numbering after this one.
                    numword.Cell(xx, 1).Range.Text = nompol : nompol += 1
                    ' Y goes into the second column and X into the third, in the order they are
                    ' stored in mass.
                    numword.Cell(xx, 2).Range.Text = mass(i, 0)
                    numword.Cell(xx, 3).Range.Text = mass(i, 1)
                    numword.Cell(xx, 4).Range.Text = mass(i, 2)
                    numword.Cell(xx, 5).Range.Text = mass(i, 3)
                    xx += 1
                    ' A non-empty perimeter marks a polyline's last row, so a summary row with its
                    ' number, perimeter and area follows it.
                    If mass(i, 4) <> "" Then
                        Try

                            If xx > numword.Rows.Count Then numword.Rows.Add()
                            numword.Cell(xx, 1).Range.Text = "Участок №" & nnn
                            numword.Cell(xx, 4).Range.Text = "P=" & mass(i, 4) & " м"
                            If mass(i, 5) <> "" Then numword.Cell(xx, 5).Range.Text = "S=" & mass(i, 5) & " м²"
                            xx += 1
                            nnn += 1
                        Catch ex As Exception
                        End Try
                    End If

                Next
                ' The filled document is saved under the chosen name, so the template file is not
                ' overwritten unless that exact path is chosen.
                WordDoc.SaveAs(SaveFileDialog1.FileName)

                WordDoc.Activate()
                WordApp.Visible = True
                Try
                    ' The Catch covers a thread that has already ended or was never created.
                    thread1.Abort()
                Catch ex As Exception
                End Try
                MsgBox("Ведомость опор СФОРМИРОВАНА и открыта!!!",
MsgBoxStyle.SystemModal + MsgBoxStyle.Information,
"Сообщение")

            Else
                WordDoc.Close()
                WordApp.Visible = True

                ' Word is quit only if this handler launched it.
                If openss = 1 Then

                    WordApp.Quit()
                End If
                GoTo metkaend
            End If
        Catch ex As Exception
            ' Any failure while filling or saving lands here. The document is closed without
            ' saving, and Word is quit only if this handler started it.
            MsgBox("Не удалось сформировать ведомость!!!" & vbCrLf & ex.Message,
MsgBoxStyle.SystemModal + MsgBoxStyle.Critical,
"Ошибка")
            Try
                WordDoc.Close(False)
                WordApp.Visible = True
                If openss = 1 Then WordApp.Quit()
            Catch
            End Try
        End Try



' Every path through the handler arrives here, including the early ones before the toolbar was
' hidden; showing the buttons again is harmless then.
metkaend:

        Try
            ' thread1 may be Nothing or already finished, and the Catch absorbs either case.
            thread1.Abort()
        Catch ex As Exception
        End Try

        ToolStripButton1.Visible = True
        ToolStripButton8.Visible = True
        ToolStripButton11.Visible = True
        ToolStripButton12.Visible = True
        ToolStripButton20.Visible = True
        ToolStripButton16.Visible = True
        ToolStripSplitButton6.Visible = True
        ToolStripButton26.Visible = True
        ToolStripButton27.Visible = True
        ToolStripButton2.Visible = True
        ToolStripSeparator1.Visible = True
        ' The progress bar is hidden and reset so the next run starts from zero.
        ToolStripProgressBar1.Visible = False
        ToolStripProgressBar1.Value = 0
    End Sub



End Class

' Joins two cable segments that the user picks, one after another, in a running CAD application
' reached through COM. It attaches to AutoCAD or NanoCAD through the shared fields progIDstr,
' AcadApp and Activdoc, stops if the application is busy, and brings the CAD window to the front.
' It then hides this form and loops. Each pass takes two picks, checks them, and computes each
' segment's end point. It deletes the arcs near the joint and hands the ordered pair to SOPRB. The
' loop only ends through the Err1 label, which shows the form again.
Imports System.Runtime.InteropServices
Imports System.Management
Imports System.Net.Mail
Imports System.Security.Cryptography
Imports System.Data.SqlServerCe
Imports System.Data.SQLite
Imports System.Math
Imports Newtonsoft.Json

Partial Public Class Кабель_основная
    Inherits System.Windows.Forms.Form

    Private Sub ToolStripButton6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton6.Click


        Dim KABEL1 = New Object
        Dim KABEL2 = New Object

        Dim props1
        Dim ins1
        Dim props2
        Dim ins2

        Dim x1(2) As Double, y1(2) As Double

        If progIDstr = "AutoCAD.Application" Then

            Try
                ' GetActiveObject throws when no instance is registered, so the catch doubles as
                ' the "not running" check.
                AcadApp = Marshal.GetActiveObject(progIDstr)
                Activdoc = AcadApp.ActiveDocument
                AcadApp.Visible = True
            Catch
                MsgBox("Не запущен AutoCAD!!!", vbCritical + vbSystemModal, "Ошибка")
                GoTo Err1
            End Try

            Try
                ' IsQuiescent is False while a command is active in AutoCAD; any error from the
                ' check itself is ignored, and processing continues.
                If AcadApp.GetAcadState.IsQuiescent = False Then
                    MsgBox("AutoCAD занят!!!", vbCritical + vbSystemModal, "Ошибка")
                    GoTo Err1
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
                MsgBox("Не запущен NanoCAD!!!", vbCritical + vbSystemModal, "Ошибка")
                GoTo Err1
            End Try

            Try
                ' NanoCAD exposes the same idle check through GetState rather than GetAcadState.
                If AcadApp.GetState.IsQuiescent = False Then
                    MsgBox("NanoCAD занят!!!", vbCritical + vbSystemModal, "Ошибка")
                    GoTo Err1
                End If
            Catch ex As Exception

            End Try

        End If


        ' Indexing (0) throws when no process has that name; the catch swallows it, so failing to
        ' focus the window never aborts the join. NanoCAD is looked up as "ncad" first, then
        ' "nano".
        Try
            Dim proc As New Process

            If progIDstr = "AutoCAD.Application" Then
                proc = Process.GetProcessesByName("acad")(0)
            End If

            If progIDstr = "NanoCAD.Application" Then
                Try
                    proc = Process.GetProcessesByName("ncad")(0)
                Catch ex As Exception
                    proc = Process.GetProcessesByName("nano")(0)
                End Try
            End If

            If progIDstr = "BricscadApp.AcadApplication" Then
                proc = Process.GetProcessesByName("bricscad")(0)
            End If

            SetForegroundWindow(proc.MainWindowHandle)

        Catch ex As Exception


        End Try



        ' The form stays hidden while the user picks in the CAD window; every exit path passes
        ' Err1, which shows it again.
        Me.Hide()

        Try
            ' The loop has no exit condition; cancelling a pick makes GetEntity throw, which jumps
            ' to Err1.
            Do

                Try

                    If progIDstr = "AutoCAD.Application" Then
                        Dim ent1 = Nothing
                        Activdoc.Utility.GetEntity(KABEL1, ent1, "Выберите кабельный участок №1!")
                        x1 = ent1
                    End If

                Catch ex As Exception

                    GoTo Err1

                End Try

                ' EffectiveName is compared, not Name, so dynamic blocks whose geometry has been
                ' changed are still recognised.
                If KABEL1.ObjectName = "AcDbBlockReference" Then
                    If KABEL1.EffectiveName = "Кабельная линия" Or KABEL1.EffectiveName = "Муфта" Then
                    Else
                        MsgBox("Выбери кабельную линию!!!", vbCritical + vbSystemModal, "Ошибка")
                        GoTo Err1
                    End If
                Else
                    MsgBox("Выбери кабельную линию!!!", vbCritical + vbSystemModal, "Ошибка")
                    GoTo Err1
                End If

                Try

                    If progIDstr = "AutoCAD.Application" Then
                        Dim ent2 = Nothing
                        Activdoc.Utility.GetEntity(KABEL2, ent2, "Выберите кабельный участок №2!")
                        x1 = ent2
                    End If

                Catch ex As Exception

                    GoTo Err1

                End Try

                If KABEL2.ObjectName = "AcDbBlockReference" Then
                    If KABEL2.EffectiveName = "Кабельная линия" Or KABEL2.EffectiveName = "Муфта" Then
                    Else
                        MsgBox("Выбери кабельную линию!!!", vbCritical + vbSystemModal, "Ошибка")
                        GoTo Err1
                    End If
                Else
                    MsgBox("Выбери кабельную линию!!!", vbCritical + vbSystemModal, "Ошибка")
                    GoTo Err1
                End If

                ' Both inserts must be dynamic blocks whose property list has at least nine
                ' entries, since indices 3, 4 and 8 are read.
                ins1 = KABEL1.Insertionpoint
                props1 = KABEL1.getdynamicblockproperties

                ins2 = KABEL2.Insertionpoint
                props2 = KABEL2.getdynamicblockproperties

                ' The end point is the insertion point plus the length (property 3) along the
                ' angle (property 4). For example, insertion (100, 50) with length 10 and angle 0
                ' gives an end of (110, 50); angle π/2 would give (100, 60).
                x1(0) = ins1(0) + (props1(3).value * Cos(props1(4).value))
                x1(1) = ins1(1) + (props1(3).value * Sin(props1(4).value))

                y1(0) = ins2(0) + (props2(3).value * Cos(props2(4).value))
                y1(1) = ins2(1) + (props2(3).value * Sin(props2(4).value))


                ' Segments whose dynamic property at index 8 differs are refused outright.
                If props2(8).value <> props1(8).value Then
                    MsgBox("РАЗНЫЕ линии сопрягать НЕЛЬЗЯ!!!", vbCritical + vbSystemModal, "Ошибка")

                    GoTo Err1
                End If

                'исключаем ситуацию, когда участки не стыкуются друг с другом

                If Not ((Format(x1(0), "0.000") = Format(ins2(0), "0.000") And Format(x1(1), "0.000") = Format(ins2(1), "0.000")) Or (Format(y1(0), "0.000") = Format(ins1(0), "0.000") And Format(y1(1), "0.000") = Format(ins1(1), "0.000"))) Then
                    ' This warning is informational only; the join still proceeds.
                    MsgBox("Участки не стыкуются друг с другом!!!", vbInformation + vbSystemModal, "Сообщение")
                End If

                Try
                    Dim sss
                    ' Adding a selection set whose name already exists fails, so any leftover
                    ' "CableSelSet" is deleted first.
                    For Each sss In Activdoc.SelectionSets
                        If sss.Name = "CableSelSet" Then
                            sss.Delete()
                            Exit For
                        End If
                    Next

                    Dim GroupCode(5) As Short
                    Dim DataVar(5) As Object

                    ReDim GroupCode(5)
                    ReDim DataVar(5)

                    ' Top-level filter items are ANDed together, so the set matches arcs that lie
                    ' on segment 1's layer, segment 2's layer, or "Кабель_ВОЛС".
                    GroupCode(0) = 0 : DataVar(0) = "Arc"
                    GroupCode(1) = -4 : DataVar(1) = "<OR"
                    GroupCode(2) = 8 : DataVar(2) = KABEL1.Layer
                    GroupCode(3) = 8 : DataVar(3) = KABEL2.Layer
                    GroupCode(4) = 8 : DataVar(4) = "Кабель_ВОЛС"
                    GroupCode(5) = -4 : DataVar(5) = "OR>"


                    sss = Activdoc.SelectionSets.Add("CableSelSet")

                    Dim point1(2) As Double
                    Dim point2(2) As Double

                    ' The joint is the pairing of end and insertion point that lies closer. Otherwise
                    ' the joint is taken to be segment 1's end and segment 2's start.
                    If Abs(y1(0) - ins1(0)) + Abs(y1(1) - ins1(1)) <= Abs(x1(0) - ins2(0)) + Abs(x1(1) - ins2(1)) Then
                        ' A 10 by 10 box is centred on the chosen joint. For a joint at (200,
                        ' 300), the corners are (195, 295) and (205, 305).
                        point1(0) = y1(0) - 5.0
                        point1(1) = y1(1) - 5.0
                        point1(2) = 0

                        point2(0) = y1(0) + 5.0
                        point2(1) = y1(1) + 5.0
                        point2(2) = 0
                    Else
                        point1(0) = x1(0) - 5.0
                        point1(1) = x1(1) - 5.0
                        point1(2) = 0

                        point2(0) = x1(0) + 5.0
                        point2(1) = x1(1) + 5.0
                        point2(2) = 0
                    End If

                    ' Mode 1 is a crossing selection, so arcs that only touch the box are caught
                    ' as well.
                    sss.Select(1, point1, point2, GroupCode, DataVar)

                    Dim Qpod As Object

                    ' Every matched arc is erased, which clears any existing joint arc before
                    ' SOPRB runs.
                    For Each Qpod In sss
                        Qpod.Delete()
                    Next

                Catch ex As Exception
                    MsgBox(ex.Message, vbCritical + vbSystemModal, "Ошибка")
                    GoTo Err1
                End Try


                'определяем правильное направление стрелочек на кабеле


                Try
                    ' This repeats the distance test used for the window. The argument groups are
                    ' swapped so that SOPRB receives the segments in the order of the closer
                    ' end-to-insertion pairing; any error inside SOPRB is ignored and the loop
                    ' continues.
                    If Abs(y1(0) - ins1(0)) + Abs(y1(1) - ins1(1)) <= Abs(x1(0) - ins2(0)) + Abs(x1(1) - ins2(1)) Then

                        SOPRB(props1, props2, ins1, ins2, KABEL1, KABEL2)

                    Else

                        SOPRB(props2, props1, ins2, ins1, KABEL2, KABEL1)

                    End If
                Catch ex As Exception

                End Try
            Loop
        Catch ex As Exception
            ' Errors not caught inside the loop land here, are reported, and then fall through to
            ' Err1.
            MsgBox(ex.Message, vbCritical + vbSystemModal, "Ошибка")
        End Try
Err1:
        ' Err1 is reached by both cancellation and errors, so the form always reappears.
        Me.Show()
        Exit Sub
    End Sub

End Class

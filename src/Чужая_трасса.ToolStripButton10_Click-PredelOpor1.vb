' Draws the route of poles listed in DataGridView1 into the open CAD document, using state shared
' on Form1. It first checks the grid and the main form's project settings and asks for
' confirmation. If CheckBox12 is checked and ComboBox21 is on item 3, it can read a road axis
' polyline into Form1.MASSIVOSV. It then grades each pole by how sharply the route turns there,
' storing a kind per row in nomerop. Finally it walks the rows, drawing each pole with the routine
' for the CAD host (progIDstr) and block mode (BLOCK2023), while a background thread shows the F2
' window whose hiding cancels the loop.
Imports System.Data.SqlServerCe
Imports System.Threading


Partial Public Class Чужая_трасса
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Work runs in a fixed order: checks, confirmation, reset of shared Form1 fields, pole
    ''' grading, the drawing loop, then cleanup after the outer Try. Any exception that reaches the
    ''' outer Catch ends the drawing with a message showing the exception text.
    ''' </summary>
    Private Sub ToolStripButton10_Click(sender As Object, e As EventArgs) Handles ToolStripButton10.Click
        Try

            ' This inner Try swallows its own exceptions, so if a grid check throws, the command
            ' goes on as if the check had passed.
            Try
                If DataGridView1.Rows.Count = 0 Then
                    MsgBox("Трасса не определена...!!!", vbOKOnly + vbCritical + vbSystemModal, "Ошибка")
                    Exit Sub
                End If

                ' A hidden grid is treated as settings not yet applied, and the user is asked to
                ' press apply before drawing.
                If DataGridView1.Visible = False Then

                    MsgBox("Нажмите применить!!!", vbOKOnly + vbCritical + vbSystemModal, "Ошибка")
                    Exit Sub
                End If
            Catch ex As Exception

            End Try

            ' FunCADminus reports back through nrt. A value of 1 stops the command before the
            ' document is touched.
            Dim nrt As Integer = 0
            Form1.FunCADminus(nrt, AcadApp)
            If nrt = 1 Then

                Exit Sub
            Else

                ' Activating the stored document also tests whether it is still open. Any failure
                ' here is reported as a closed file.
                Try
                    Activdoc.Activate()
                Catch ex As Exception
                    MsgBox("Файл был закрыт!!!", vbOKOnly + vbCritical + vbSystemModal, "Ошибка")

                    Exit Sub
                End Try
            End If

            Form1.FunMASHTAB(Activdoc)

            Dim T As String = "ПОСТРОИТЬ трассу ВЛ???"
            Dim S As MsgBoxStyle = vbYesNoCancel
            Dim Y As MsgBoxResult
            Dim Ti As String = "Сообщение"
            ' S plus 32 adds the question icon to the Yes/No/Cancel buttons. Only Yes falls
            ' through to the drawing; every other answer leaves.
            Y = MsgBox(T, S + 32 + TopMostMsg, Ti)
            Select Case Y
                Case vbYes
                Case vbNo
                    Exit Sub
                Case vbCancel
                    Exit Sub
                Case vbAbort
                    Exit Sub
                Case vbIgnore
                    Exit Sub
            End Select

            ' Konc stays 0 until the last row in 2023 mode, where setting it to 1 triggers the
            ' KONEC call.
            Form1.Konc = 0

            ' Rows 0 to 200 of MassivPAM99 are blanked here and again in cleanup, so each run both
            ' starts and ends with an empty table.
            Try
                For K = 0 To 200
                    Form1.MassivPAM99(K, 0) = ""
                    Form1.MassivPAM99(K, 1) = 0
                Next
            Catch ex As Exception

            End Try
            ' POSTRPOLY stays 1 while drawing runs and is put back to 0 in cleanup.
            Form1.POSTRPOLY = 1
            Form1.NomAb = "1"
            Form1.RIS = 0
            Form1.param199 = 0
            Form1.param299 = 0
            Form1.opora99 = ""
            Form1.OTVETVLEN = 0

            'проверка на наличие марки опоры в столбике 1
            Try
                ' Column 1 holds the pole mark. The first empty mark stops the command.
                For I As Integer = 0 To DataGridView1.RowCount - 1
                    If DataGridView1.Item(1, I).Value = "" Then
                        MsgBox("В таблице есть ячейки с не указанными марками опор!!!", vbOKOnly + vbCritical + vbSystemModal, "Сообщение")
                        Exit Sub
                    End If
                Next
            Catch ex As Exception

            End Try

            'проверка на наличие нумерации опор
            Try
                ' Column 0 holds the pole number, and every row must have one.
                For I As Integer = 0 To DataGridView1.RowCount - 1
                    If DataGridView1.Item(0, I).Value = "" Or DataGridView1.Item(0, I).Value = Nothing Then
                        MsgBox("Пронумеруйте опоры!!!", vbOKOnly + vbCritical + vbSystemModal, "Ошибка")
                        Exit Sub
                    End If
                Next
            Catch ex As Exception

            End Try

            'проверка на заполнение картеж габаритов опор
            Try
                ' For the first two ComboBox2 choices, TextBox12 must parse to at least 0.3; for
                ' example, 0.25 stops and 0.3 passes. Text that CDbl can't convert throws and
                ' lands in the Catch, which stops with the "set correct sizes" message.
                If Form1.ComboBox2.SelectedIndex = 0 Or Form1.ComboBox2.SelectedIndex = 1 Then
                    If CDbl(Form1.TextBox12.Text) < 0.3 Then
                        MsgBox("Размеры опоры д.б. не менее 0,3м!!!", vbOKOnly + vbCritical + vbSystemModal, "Ошибка")
                        Exit Sub
                    End If
                End If

            Catch ex As Exception
                MsgBox("Установите корректные размеры опоры!!!", vbOKOnly + vbCritical + vbSystemModal, "Ошибка")
                Exit Sub
            End Try

            If Form1.ComboBox1.Text = "" Then
                MsgBox("Выберите ТИПОВОЙ ПРОЕКТ!!!", vbOKOnly + vbCritical + vbSystemModal, "Ошибка")
                Exit Sub
            End If
            Try
                ' And binds tighter than Or in the ElseIf. The command therefore stops when row
                ' 0's name is empty, when row 3's name is empty, or when rows 1 and 2 are both
                ' empty.
                If Form1.МаркаОпоры.Items.Count = 0 Then
                    MsgBox("В проекте не заполнены ОПОРЫ!!!", vbOKOnly + vbCritical + vbSystemModal, "Ошибка")
                    Exit Sub
                ElseIf Form1.MassivOpor(0, 0) = "" Or Form1.MassivOpor(1, 0) = "" And Form1.MassivOpor(2, 0) = "" Or Form1.MassivOpor(3, 0) = "" Then
                    MsgBox("В проекте не заполнены основные ОПОРЫ!!!", vbOKOnly + vbCritical + vbSystemModal, "Ошибка")
                    Exit Sub
                ElseIf Form1.MassivOpor(2, 0) = "" And Form1.MassivOpor(1, 0) <> "" Then

                    'переставляем анкерно-угловую опору на 2 строчку в нулевой столбик

                    For K = 0 To 27
                        Form1.MassivOpor(2, K) = Form1.MassivOpor(1, K)
                        Form1.MassivOpor(1, K) = ""
                    Next

                End If
            Catch ex As Exception
            End Try

            ' The cable table is checked only while it is shown. Clearing the current cell first
            ' ends any edit in progress, so a value still being typed is included in the check.
            If Form1.DataGridView2.Visible Then

                Form1.DataGridView2.CurrentCell = Nothing

                'проверка таблицы кабелей на заполнеие
                For I As Integer = 0 To Form1.DataGridView2.Rows.Count - 1
                    ' Only the first row without a cable mark triggers the question. Yes ends the
                    ' scan with Exit For; any other answer stops the command.
                    If Form1.DataGridView2.Item(0, I).Value = "" Then

                        T = "Отсутствует марка кабеля, продолжить???"
                        Y = MsgBox(T, S + 32 + TopMostMsg, Ti)
                        Select Case Y
                            Case vbYes
                            Case Else
                                Exit Sub
                        End Select
                        Exit For
                    End If
                Next
            End If
            ' nn tells VINOSKA100 whether column 1 of the cable table is visible, and the selected
            ' project name is passed along with it.
            Dim nn As Integer = 0
            If Form1.DataGridView2.Columns(1).Visible = True Then nn = 1
            Form1.VINOSKA100(Form1.DataGridView2, Form1.ComboBox1.Text, nn)

            'проверка на соответствие наименования марок опор из таблицы с проектом
            Try
                ' Each mark is looked up in column 0 of MassivOpor rows 0 to 200. On a match,
                ' column 1's Tag gets the mark and column 0's Tag gets that row's column 5, which
                ' the grading later compares with the turn in degrees. A row with no match keeps
                ' an empty Tag, which the rest of the method treats as "not in the project".
                Dim test99 As Integer = 0
                Dim TestString As String
                For I As Integer = 0 To DataGridView1.RowCount - 1
                    TestString = DataGridView1.Item(1, I).Value
                    DataGridView1.Item(1, I).Tag = ""
                    If TestString <> "" Then
                        Dim coun As Integer = 0
                        For K = 0 To 200
                            If Form1.MassivOpor(K, 0) = TestString Then
                                coun = 1

                                DataGridView1.Item(1, I).Tag = TestString
                                DataGridView1.Item(0, I).Tag = Form1.MassivOpor(K, 5)
                                Exit For
                            End If
                        Next

                        If coun = 0 Then
                            test99 = 1
                        End If

                    End If
                Next
                ' One question covers all unmatched marks; only Yes continues.
                If test99 = 1 Then
                    T = "В таблице есть марки опор, не соответствующие проекту, продолжить???"
                    Y = MsgBox(T, S + 32 + TopMostMsg, Ti)
                    Select Case Y
                        Case vbYes
                        Case Else
                            Exit Sub
                    End Select

                End If
            Catch ex As Exception

            End Try

            Dim om As Object

            ' Each system variable is set in its own Try, so a host that rejects one still gets
            ' the other.
            Try

                om = Activdoc.GetVariable("OSNAPZ")
                If om = 0S Then
                    Activdoc.SetVariable("OSNAPZ", 1S)
                End If

            Catch ex As Exception

            End Try

            Try

                om = Activdoc.GetVariable("FIELDEVAL")
                If om <> 31S Then
                    Activdoc.SetVariable("FIELDEVAL", 31S)
                End If

            Catch ex As Exception

            End Try

            Try
                ' The road axis is captured only for CheckBox12 checked with ComboBox21 on item 3.
                ' If the pick throws, for example when it is cancelled, a toast is shown and the
                ' command ends.
                If Form1.CheckBox12.Checked = True Then
                    If Form1.ComboBox21.SelectedIndex = 3 Then

                        Dim poly As Object = New Object
                        Dim pnt(2) As Double

                        Form1.FunActiv()
                        Try
                            ' Each host branch uses its own holders for the picked object (poly)
                            ' and the pick point (pnt). Only poly is used afterwards.
                            If Form1.progIDstr = "AutoCAD.Application" Then
                                Dim ent As Object = Nothing
                                Activdoc.Utility.GetEntity(poly, ent, "Выберите ось дороги / полилинию!")
                                pnt = ent
                            End If


                            If Form1.progIDstr = "NanoCAD.Application" Then
                                Dim poly1 As Object = Nothing
                                pnt = Nothing
                                Activdoc.Utility.GetEntity(poly1, pnt, "Выберите ось дороги / полилинию!")
                                poly = poly1
                            End If
                            If Form1.progIDstr = "BricscadApp.AcadApplication" Then
                                Dim ent As Object = Nothing
                                Activdoc.Utility.GetEntity(poly, ent, "Выберите ось дороги / полилинию!")
                                pnt = ent
                            End If
                        Catch ex As Exception
                            Dim F12 As ToastForm
                            Try
                                ' rng.Next with equal bounds always returns that bound, so the
                                ' toast always gets 2000 and a height of 100.
                                Dim new10 As ToastForm = New ToastForm(rng.Next(2000, 2000), "Выберите ось дороги / полилинию!")
                                new10.Height = rng.Next(100, 100)
                                F12 = new10
                                F12.Show()
                            Catch
                            End Try
                            Exit Sub
                        End Try
                        ' Only lightweight polylines are accepted. Explode returns new segment
                        ' objects, and each one is deleted after its data is read, so the drawing
                        ' keeps just the original polyline.
                        If poly.ObjectName = "AcDbPolyline" Then
                            Dim explodedObjs As Object = poly.Explode()
                            Dim entnum As Object
                            For entnum = 0 To explodedObjs.length - 1

                                ' Line segments store type 0, length, start point and end point at
                                ' row kolOSV of MASSIVOSV, and then kolOSV advances.
                                If explodedObjs(entnum).ObjectName = "AcDbLine" Then
                                    Form1.MASSIVOSV(Form1.kolOSV, 0) = 0
                                    Form1.MASSIVOSV(Form1.kolOSV, 1) = explodedObjs(entnum).Length
                                    Form1.MASSIVOSV(Form1.kolOSV, 2) = explodedObjs(entnum).StartPoint
                                    Form1.MASSIVOSV(Form1.kolOSV, 3) = explodedObjs(entnum).EndPoint
                                    Form1.kolOSV = Form1.kolOSV + 1
                                End If
                                ' Arcs store type 1, arc length, polyline vertices entnum and
                                ' entnum+1 as the ends, then the centre and the radius.
                                If explodedObjs(entnum).ObjectName = "AcDbArc" Then
                                    Form1.MASSIVOSV(Form1.kolOSV, 0) = 1
                                    Form1.MASSIVOSV(Form1.kolOSV, 1) = explodedObjs(entnum).ArcLength
                                    Form1.MASSIVOSV(Form1.kolOSV, 2) = poly.Coordinate(entnum)
                                    Form1.MASSIVOSV(Form1.kolOSV, 3) = poly.Coordinate(entnum + 1)
                                    Form1.MASSIVOSV(Form1.kolOSV, 4) = explodedObjs(entnum).Center
                                    Form1.MASSIVOSV(Form1.kolOSV, 5) = explodedObjs(entnum).Radius
                                    Form1.kolOSV = Form1.kolOSV + 1
                                End If
                                explodedObjs(entnum).Delete()
                            Next
                        Else
                            MsgBox("Ось дороги д.б. полилинией!!!", vbOKOnly + vbCritical + vbSystemModal, "Ошибка")
                            Exit Sub
                        End If
                    End If
                End If
            Catch ex As Exception

            End Try
            Dim TT As Object
            TT = New Object
            Dim a, b As Object
            Dim T4(2) As Double
            Dim TEXT98 As String = ""
            Dim TT2(2), TN2(2), TK2(2) As Double

            ' nomerop holds one kind per row, with room for 5001 rows. Kinds 0, 1 and 2 come from
            ' the turn angle; 3 marks an end row whose mark is not in the project; 4 marks any row
            ' whose mark matched the project. length and kolkab are passed to every drawing call.
            Dim length(100, 5) As Object
            Dim kolkab As Integer = 0
            Dim nomerop(5000) As Integer
            Dim kol As Integer = 0

            Try
                Dim tt5(2), tt6(2), ugol1 As Double

                ' ugol1 = 1000 means no incoming direction yet. Row I-1 is graded only once both
                ' the direction into it (ugol1) and out of it (ugol) are known. Row 0 gets its
                ' kind at I = 0, I = 1 only records the first direction, and the last row is set
                ' after the loop.
                ugol1 = 1000
                For I As Integer = 0 To DataGridView1.RowCount - 1

                    ' Column 3 holds each pole's point as a Double array; only its X and Y are
                    ' carried into tt6 for the next direction.
                    tt5 = DataGridView1.Item(3, I).Value

                    Try
                        If I = 0 Then

                            If DataGridView1.Item(1, I).Tag = "" Then
                                nomerop(0) = 3
                            ElseIf DataGridView1.Item(1, I).Tag <> "" Then
                                nomerop(0) = 4
                            End If

                        ElseIf I <> 0 Then

                            ' AngleFromXAxis returns the direction from the previous point to this
                            ' one in radians, counterclockwise from the X axis, in the range 0 to
                            ' 2π.
                            a = Activdoc.Utility.AngleFromXAxis(tt6, tt5)

                            Dim ugol As Double
                            ugol = CDbl(a)

                            If ugol1 <> 1000 Then
                                If DataGridView1.Item(1, I - 1).Tag = "" Then

                                    ' This condition picks the direction pairs whose turn is
                                    ' simply the absolute value of ugol minus ugol1. For example,
                                    ' with points (0,0), (10,0), (20,10) we get ugol1 = 0° and
                                    ' ugol = 45°; the clause "ugol1 ≤ 180 and ugol ≤ 90" holds, so
                                    ' the turn is 45°.
                                    If ugol1 / Math.PI * 180 >= 90 And ugol / Math.PI * 180 > 180 And ugol / Math.PI * 180 <= 270 Or ugol1 / Math.PI * 180 <= 270 And ugol / Math.PI * 180 <= 180 And ugol / Math.PI * 180 >= 90 Or
                            ugol1 / Math.PI * 180 <= 180 And ugol / Math.PI * 180 <= 90 Or ugol1 / Math.PI * 180 >= 180 And ugol / Math.PI * 180 >= 180 Or ugol1 / Math.PI * 180 <= 90 And ugol / Math.PI * 180 <= 270 And ugol / Math.PI * 180 > 180 And Math.Abs(ugol1 / Math.PI * 180 - ugol / Math.PI * 180) < 180 Or
                            ugol1 / Math.PI * 180 > 270 And ugol / Math.PI * 180 >= 90 And ugol / Math.PI * 180 < 180 And Math.Abs(ugol1 / Math.PI * 180 - ugol / Math.PI * 180) < 180 Or ugol1 / Math.PI * 180 > 180 And ugol / Math.PI * 180 < 90 And Math.Abs(ugol1 / Math.PI * 180 - ugol / Math.PI * 180) < 180 Or
                            ugol1 / Math.PI * 180 < 180 And ugol / Math.PI * 180 > 270 And Math.Abs(ugol1 / Math.PI * 180 - ugol / Math.PI * 180) < 180 Then


                                        ' The checks run in order and a later match overwrites an
                                        ' earlier one. A turn up to row 0's limit gives kind 0. A
                                        ' turn between row 0's and row 1's limits gives kind 1. A
                                        ' turn above PredelOpor1 up to row 2's limit gives kind 2
                                        ' when row 2 column 3 is "1", "2" or "3". A turn that
                                        ' matches none of these keeps the array's initial 0.
                                        If Math.Abs(ugol - ugol1) / Math.PI * 180 <= CDbl(Form1.MassivOpor(0, 5)) Then
                                            nomerop(I - 1) = 0
                                        End If

                                        If Form1.MassivOpor(1, 5) <> "" Then
                                            If Math.Abs(ugol - ugol1) / Math.PI * 180 > Form1.MassivOpor(0, 5) And
                                    Math.Abs(ugol - ugol1) / Math.PI * 180 <= Form1.MassivOpor(1, 5) And Form1.MassivOpor(1, 5) <> "-1" Then
                                                nomerop(I - 1) = 1
                                            End If
                                        End If

                                        ' Text limits such as MassivOpor(2, 5) are compared with
                                        ' the degrees through implicit conversion. PredelOpor1
                                        ' falls back to row 0's limit when row 1 is empty. For
                                        ' example, with limits "5", "" and "60", a 30° turn gives
                                        ' kind 2.
                                        If Math.Abs(ugol - ugol1) / Math.PI * 180 > PredelOpor1() And
                                    Math.Abs(ugol - ugol1) / Math.PI * 180 <= Form1.MassivOpor(2, 5) And Form1.MassivOpor(2, 3) = "2" Then
                                            nomerop(I - 1) = 2
                                        End If
                                        If Math.Abs(ugol - ugol1) / Math.PI * 180 > PredelOpor1() And
                                    Math.Abs(ugol - ugol1) / Math.PI * 180 <= Form1.MassivOpor(2, 5) And Form1.MassivOpor(2, 3) = "1" Then
                                            nomerop(I - 1) = 2
                                        End If
                                        If Math.Abs(ugol - ugol1) / Math.PI * 180 > PredelOpor1() And
                                    Math.Abs(ugol - ugol1) / Math.PI * 180 <= Form1.MassivOpor(2, 5) And Form1.MassivOpor(2, 3) = "3" Then
                                            nomerop(I - 1) = 2
                                        End If
                                        ' A turn past row 2's limit still gives kind 2, but kol =
                                        ' 1 makes a warning appear after grading. Drawing still
                                        ' goes ahead.
                                        If Math.Abs(ugol - ugol1) / Math.PI * 180 > Form1.MassivOpor(2, 5) Then
                                            nomerop(I - 1) = 2
                                            kol = 1
                                        End If
                                    End If

                                    ' This block covers pairs that straddle 0°/360°, where ugol1
                                    ' is the larger angle. Here 2π is added to ugol; for example,
                                    ' 350° then 10° gives |2π + 10° − 350°| = 20° instead of 340°.
                                    If ugol1 / Math.PI * 180 > 180 And ugol / Math.PI * 180 < 90 And Math.Abs(ugol1 / Math.PI * 180 - ugol / Math.PI * 180) > 180 Or
                                     ugol1 / Math.PI * 180 > 270 And ugol / Math.PI * 180 >= 90 And ugol / Math.PI * 180 < 180 And Math.Abs(ugol1 / Math.PI * 180 - ugol / Math.PI * 180) > 180 Then

                                        If Math.Abs(2 * Math.PI + ugol - ugol1) / Math.PI * 180 <= CDbl(Form1.MassivOpor(0, 5)) Then
                                            nomerop(I - 1) = 0
                                        End If

                                        If Math.Abs(2 * Math.PI + ugol - ugol1) / Math.PI * 180 > Form1.MassivOpor(0, 5) And
                                    Math.Abs(2 * Math.PI + ugol - ugol1) / Math.PI * 180 <= PredelOpor1() And Form1.MassivOpor(1, 5) <> "-1" Then
                                            nomerop(I - 1) = 1
                                        End If
                                        If Math.Abs(2 * Math.PI + ugol - ugol1) / Math.PI * 180 > PredelOpor1() And
                                    Math.Abs(2 * Math.PI + ugol - ugol1) / Math.PI * 180 <= Form1.MassivOpor(2, 5) And Form1.MassivOpor(2, 3) = "2" Then
                                            nomerop(I - 1) = 2
                                        End If
                                        If Math.Abs(2 * Math.PI + ugol - ugol1) / Math.PI * 180 > PredelOpor1() And
                                    Math.Abs(2 * Math.PI + ugol - ugol1) / Math.PI * 180 <= Form1.MassivOpor(2, 5) And Form1.MassivOpor(2, 3) = "1" Then
                                            nomerop(I - 1) = 2
                                        End If
                                        If Math.Abs(2 * Math.PI + ugol - ugol1) / Math.PI * 180 > PredelOpor1() And
                                    Math.Abs(2 * Math.PI + ugol - ugol1) / Math.PI * 180 <= Form1.MassivOpor(2, 5) And Form1.MassivOpor(2, 3) = "3" Then
                                            nomerop(I - 1) = 2
                                        End If
                                        If Math.Abs(2 * Math.PI + ugol - ugol1) / Math.PI * 180 > Form1.MassivOpor(2, 5) Then
                                            nomerop(I - 1) = 2
                                            kol = 1
                                        End If
                                    End If
                                    ' This is the mirror case, where ugol is the larger angle.
                                    ' Here 2π − ugol + ugol1 gives the turn; for example, 10° then
                                    ' 350° gives 360 − 350 + 10 = 20°.
                                    If ugol1 / Math.PI * 180 < 180 And ugol / Math.PI * 180 > 270 And Math.Abs(ugol1 / Math.PI * 180 - ugol / Math.PI * 180) > 180 Or
                                    ugol1 / Math.PI * 180 <= 90 And ugol / Math.PI * 180 <= 270 And ugol / Math.PI * 180 > 180 And Math.Abs(ugol1 / Math.PI * 180 - ugol / Math.PI * 180) > 180 Then

                                        If Math.Abs((2 * Math.PI) - ugol + ugol1) / Math.PI * 180 <= CDbl(Form1.MassivOpor(0, 5)) Then
                                            nomerop(I - 1) = 0
                                        End If

                                        If Math.Abs((2 * Math.PI) - ugol + ugol1) / Math.PI * 180 > Form1.MassivOpor(0, 5) And
                                    Math.Abs((2 * Math.PI) - ugol + ugol1) / Math.PI * 180 <= PredelOpor1() And Form1.MassivOpor(1, 5) <> "-1" Then
                                            nomerop(I - 1) = 1
                                        End If
                                        If Math.Abs((2 * Math.PI) - ugol + ugol1) / Math.PI * 180 > PredelOpor1() And
                                    Math.Abs((2 * Math.PI) - ugol + ugol1) / Math.PI * 180 <= Form1.MassivOpor(2, 5) And Form1.MassivOpor(2, 3) = "2" Then
                                            nomerop(I - 1) = 2
                                        End If
                                        If Math.Abs((2 * Math.PI) - ugol + ugol1) / Math.PI * 180 > PredelOpor1() And
                                    Math.Abs((2 * Math.PI) - ugol + ugol1) / Math.PI * 180 <= Form1.MassivOpor(2, 5) And Form1.MassivOpor(2, 3) = "1" Then
                                            nomerop(I - 1) = 2
                                        End If
                                        If Math.Abs((2 * Math.PI) - ugol + ugol1) / Math.PI * 180 > PredelOpor1() And
                                    Math.Abs((2 * Math.PI) - ugol + ugol1) / Math.PI * 180 <= Form1.MassivOpor(2, 5) And Form1.MassivOpor(2, 3) = "3" Then
                                            nomerop(I - 1) = 2
                                        End If
                                        If Math.Abs((2 * Math.PI) - ugol + ugol1) / Math.PI * 180 > Form1.MassivOpor(2, 5) Then
                                            nomerop(I - 1) = 2
                                            kol = 1
                                        End If
                                    End If
                                Else
                                    ' A row whose mark matched the project keeps kind 4 whatever
                                    ' its turn. Its turn is only compared with that mark's own
                                    ' limit stored in column 0's Tag, and exceeding it sets kol,
                                    ' using the same three angle cases as above.
                                    nomerop(I - 1) = 4

                                    If ugol1 / Math.PI * 180 >= 90 And ugol / Math.PI * 180 > 180 And ugol / Math.PI * 180 <= 270 Or ugol1 / Math.PI * 180 <= 270 And ugol / Math.PI * 180 <= 180 And ugol / Math.PI * 180 >= 90 Or
                            ugol1 / Math.PI * 180 <= 180 And ugol / Math.PI * 180 <= 90 Or ugol1 / Math.PI * 180 >= 180 And ugol / Math.PI * 180 >= 180 Or ugol1 / Math.PI * 180 <= 90 And ugol / Math.PI * 180 <= 270 And ugol / Math.PI * 180 > 180 And Math.Abs(ugol1 / Math.PI * 180 - ugol / Math.PI * 180) < 180 Or
                            ugol1 / Math.PI * 180 > 270 And ugol / Math.PI * 180 >= 90 And ugol / Math.PI * 180 < 180 And Math.Abs(ugol1 / Math.PI * 180 - ugol / Math.PI * 180) < 180 Or ugol1 / Math.PI * 180 > 180 And ugol / Math.PI * 180 < 90 And Math.Abs(ugol1 / Math.PI * 180 - ugol / Math.PI * 180) < 180 Or
                            ugol1 / Math.PI * 180 < 180 And ugol / Math.PI * 180 > 270 And Math.Abs(ugol1 / Math.PI * 180 - ugol / Math.PI * 180) < 180 Then

                                        If Math.Abs(ugol - ugol1) / Math.PI * 180 > CDbl(DataGridView1.Item(0, I - 1).Tag) Then
                                            kol = 1
                                        End If
                                    End If
                                    If ugol1 / Math.PI * 180 > 180 And ugol / Math.PI * 180 < 90 And Math.Abs(ugol1 / Math.PI * 180 - ugol / Math.PI * 180) > 180 Or
                                         ugol1 / Math.PI * 180 > 270 And ugol / Math.PI * 180 >= 90 And ugol / Math.PI * 180 < 180 And Math.Abs(ugol1 / Math.PI * 180 - ugol / Math.PI * 180) > 180 Then
                                        If Math.Abs(2 * Math.PI + ugol - ugol1) / Math.PI * 180 > CDbl(DataGridView1.Item(0, I - 1).Tag) Then
                                            kol = 1
                                        End If
                                    End If

                                    If ugol1 / Math.PI * 180 < 180 And ugol / Math.PI * 180 > 270 And Math.Abs(ugol1 / Math.PI * 180 - ugol / Math.PI * 180) > 180 Or
                                    ugol1 / Math.PI * 180 <= 90 And ugol / Math.PI * 180 <= 270 And ugol / Math.PI * 180 > 180 And Math.Abs(ugol1 / Math.PI * 180 - ugol / Math.PI * 180) > 180 Then
                                        If Math.Abs((2 * Math.PI) - ugol + ugol1) / Math.PI * 180 > CDbl(DataGridView1.Item(0, I - 1).Tag) Then
                                            kol = 1
                                        End If
                                    End If
                                End If
                            End If
                            ' The outgoing direction of this row becomes the incoming direction of
                            ' the next one.
                            ugol1 = ugol
                        End If
                    Catch ex As Exception
                        ' A pole whose turn can't be graded would be drawn as the wrong kind, so
                        ' the error ends the command before anything is drawn.
                        Throw
                    End Try
                    tt6(0) = tt5(0)
                    tt6(1) = tt5(1)
                Next


                ' The last row has no outgoing direction, so it is kind 3 or 4 depending only on
                ' whether its mark was found in the project.
                If DataGridView1.Item(1, DataGridView1.RowCount - 1).Tag = "" Then
                    nomerop(DataGridView1.RowCount - 1) = 3
                Else
                    nomerop(DataGridView1.RowCount - 1) = 4

                End If

            Catch ex As Exception
                Throw
            End Try

            ' kol only produces this warning; the route is still drawn.
            If kol = 1 Then
                MsgBox("Угол поворота трассы больше допустимого для опоры!!!", vbOKOnly + vbCritical + vbSystemModal, "Ошибка")
            End If
            ' The form stays hidden while drawing runs and is shown again at the end of cleanup.
            ' Form4 carries the progress bar.
            Me.Hide()
            ' New poles make the statements' table stale, as after the main window's drawing.
            Form1.OKOF = 0
            Form4.Show()
            Try
                TN2(0) = 0
                TN2(1) = 0
                TK2(0) = 10
                TK2(1) = 10
                Activdoc.Application.ZoomWindow(TN2, TK2)
            Catch

            End Try

            ' F2 is cleared before Task_A starts on a background STA thread, which WinForms
            ' windows require. The loop that follows spins up to 10,000,001 times until F2 exists
            ' and is visible; while F2 is still Nothing, each test throws and the exception is
            ' swallowed.
            Form1.F2 = Nothing
            Form1.trd = New System.Threading.Thread(AddressOf Form1.Task_A)
            Form1.trd.IsBackground = True
            Form1.trd.SetApartmentState(ApartmentState.STA)
            Form1.trd.Start()

            Try
                For I As Integer = 0 To 10000000
                    Try
                        If Form1.F2.Visible = True Then Exit For
                    Catch ex As Exception
                    End Try

                Next
            Catch ex As Exception
            End Try
            ' The maximum is RowCount − 1, but PerformStep runs once per row. With 5 rows, the
            ' maximum is 4 and five steps are taken, and the last step stays at the maximum.
            Form4.ProgressBar1.Visible = True
            Form4.ProgressBar1.Minimum = 0
            Form4.ProgressBar1.Maximum = DataGridView1.RowCount - 1
            Form4.ProgressBar1.Value = 0
            Form4.ProgressBar1.Step = 1


            ' dsr holds a full snapshot of MassivOpor while row 3 is temporarily overwritten for
            ' the first pole.
            Dim dsr(200, 27) As String
            Dim otmeneno As Boolean = False

            ' The drawing routines read Form1.Activdoc, so it is pointed at this form's document.
            Form1.Activdoc = Activdoc

            Try
                ' In 2023 block mode the attribute layer is unlocked for drawing and locked again
                ' in cleanup.
                If Form1.BLOCK2023 = 1 Then
                    Activdoc.Layers.item("Блок_атрибут").Lock = False
                End If
            Catch
            End Try

            For J = 0 To DataGridView1.RowCount - 1
                Form4.ProgressBar1.PerformStep()

                Try
                    ' Cancelling means F2 is no longer visible. This is checked before each row,
                    ' so rows already drawn stay in the document. If F2 can't be read, the
                    ' exception is swallowed and drawing goes on.
                    If Form1.F2.Visible = False Then
                        Dim F12 As ToastForm
                        Try
                            Dim new10 As ToastForm = New ToastForm(rng.Next(2000, 2000), "ОТМЕНЕНО!!!")
                            new10.Height = rng.Next(100, 100)
                            F12 = new10
                            F12.Show()
                        Catch
                        End Try
                        otmeneno = True
                        Exit For
                    End If
                Catch
                End Try

                ' On the last row, TT2 is extended 10 units past the last point along the final
                ' span. For example, with a previous point (0,0) and a last point (30,40), dlin is
                ' 50, the factor is 60/50, and TT2 is (36,48). The default label is row 3's name,
                ' and VIDOP2 is 5.
                If J = DataGridView1.RowCount - 1 Then

                    TEXT98 = Form1.MassivOpor(3, 0)
                    ' A copy: the 2023 drawing routine moves TN on to the next point, and the table's points must stay.
                    Form1.TN = DataGridView1.Item(3, J).Value.Clone
                    ' TN2 and TK2 here refer to the table's own arrays and are only read. TT2 gets
                    ' a new array, so the table's points are left unchanged.
                    TN2 = DataGridView1.Item(3, J - 1).Value
                    TK2 = DataGridView1.Item(3, J).Value
                    Dim dlin As Double = Math.Sqrt((TN2(0) - TK2(0)) * (TN2(0) - TK2(0)) + (TN2(1) - TK2(1)) * (TN2(1) - TK2(1)))
                    TT2 = New Double(2) {}

                    TT2(0) = TN2(0) + (TK2(0) - TN2(0)) * (dlin + 10) / dlin
                    TT2(1) = TN2(1) + (TK2(1) - TN2(1)) * (dlin + 10) / dlin
                    TT2(2) = 0

                    ' VIDOP1 is this row's kind and VIDOP2 is the next row's kind, as the drawing
                    ' routines receive them through Form1.
                    Form1.VIDOP1 = nomerop(J)
                    Form1.VIDOP2 = 5

                Else

                    Form1.TN = DataGridView1.Item(3, J).Value.Clone
                    ' A copy: on the last row TT2 is moved 10 units beyond, and it must not move the last pole.
                    TT2 = DataGridView1.Item(3, J + 1).Value.Clone

                    TT2(2) = 0
                    Form1.VIDOP1 = nomerop(J)

                    Form1.VIDOP2 = nomerop(J + 1)
                End If

                ' For the first row, VIDOP2 is forced to 3 and UGOL to 1000. If its mark is in the
                ' project, MassivOpor is saved to dsr and the matching project row is copied into
                ' row 3, so row 3 describes this pole while it is drawn.
                If J = 0 Then
                    Form1.VIDOP2 = 3

                    Form1.UGOL = 1000

                    If DataGridView1.Item(1, J).Tag <> "" Then

                        For I1 = 0 To 200
                            For I2 = 0 To 27
                                dsr(I1, I2) = Form1.MassivOpor(I1, I2)
                            Next
                        Next

                        For I1 = 0 To 200

                            If Form1.MassivOpor(I1, 0) = DataGridView1.Item(1, J).Tag Then
                                For i2 = 0 To 27
                                    Form1.MassivOpor(3, i2) = Form1.MassivOpor(I1, i2)
                                Next
                                Exit For
                            End If

                        Next
                    End If
                End If
                ' Before the second row is drawn, the MassivOpor snapshot taken at the first row
                ' is put back.
                If J = 1 Then
                    If DataGridView1.Item(1, 0).Tag <> "" Then

                        For I1 = 0 To 200
                            For I2 = 0 To 27
                                Form1.MassivOpor(I1, I2) = dsr(I1, I2)
                            Next
                        Next
                    End If
                End If

                ' The label is the matched project mark. An unmatched row gets an empty label,
                ' except the last row, which keeps row 3's name set above.
                If DataGridView1.Item(1, J).Tag <> "" Then
                    TEXT98 = DataGridView1.Item(1, J).Tag
                Else
                    If J <> DataGridView1.RowCount - 1 Then
                        TEXT98 = ""
                    End If
                End If
                ' Without 2023 blocks, each host has its own routine, and a host that matches none
                ' of the three IDs draws nothing. In 2023 mode, drawing happens only when the host
                ' is AutoCAD.
                If Form1.BLOCK2023 = 0 Then

                    If Form1.progIDstr = "AutoCAD.Application" Then
                        Form1.RISOVANIE10(Form1.Activdoc, Form1.TN, Form1.UGOL, TEXT98, Form1.starBlock, TT2, length, kolkab)
                    End If


                    If Form1.progIDstr = "NanoCAD.Application" Then
                        Form1.RISOVANIE10N(Form1.Activdoc, Form1.TN, Form1.UGOL, TEXT98, Form1.starBlock, TT2, length, kolkab)
                    End If
                    If Form1.progIDstr = "BricscadApp.AcadApplication" Then
                        Form1.RISOVANIE10B(Form1.Activdoc, Form1.TN, Form1.UGOL, TEXT98, Form1.starBlock, TT2, length, kolkab)
                    End If

                Else
                    If J = DataGridView1.RowCount - 1 Then
                        Form1.Konc = 1
                    End If


                    If Form1.progIDstr = "AutoCAD.Application" Then
                        Form1.RISOVANIEpol2023(Form1.Activdoc, Form1.TN, Form1.UGOL, TEXT98, Form1.starBlock, TT2, length, kolkab)
                    End If
                    ' The point 10 beyond the last only turns the end pole; it has no span.
                    If Form1.Konc = 1 Then Form1.KONEC(TK2, TK2, Form1.starBlock.GetDynamicBlockProperties)

                End If
            Next

            ' After the loop, the view zooms to the window spanned by the first and last points of
            ' the route.
            TN2 = DataGridView1.Item(3, 0).Value
            TK2 = DataGridView1.Item(3, DataGridView1.RowCount - 1).Value

            Try
                If Form1.progIDstr = "BricscadApp.AcadApplication" Then
                    ' BricsCAD is sent "REGEN" and AutoCAD the underscore form, which always names
                    ' the English command. Other hosts get no regeneration.
                    Activdoc.SendCommand("REGEN " & vbCr)
                ElseIf Form1.progIDstr = "AutoCAD.Application" Then
                    Activdoc.SendCommand("_REGEN" & vbCr)
                End If
            Catch
            End Try

            Activdoc.Application.ZoomWindow(TN2, TK2)

            Try
                ' Task_A's thread is stopped once drawing ends. Any failure from Abort is ignored,
                ' and the same call is repeated in cleanup.
                Form1.trd.Abort()
            Catch
            End Try

            Form4.Close()
            ' The success message appears only when the loop was not cancelled.
            If Not otmeneno Then MsgBox("Команда выполнена УСПЕШНО!!!", vbOKOnly + vbInformation + vbSystemModal, "Сообщение")
        Catch ex As Exception
            ' 48 is the exclamation icon, so any error reaching here is shown with its text.
            MsgBox("Ошибка " & vbCr & ex.Message, 48 + vbApplicationModal)

        End Try
        ' Cleanup runs after normal completion or a caught error. An Exit Sub inside the outer Try
        ' leaves before reaching it.
        Try
            If Form1.BLOCK2023 = 1 Then
                Activdoc.Layers.item("Блок_атрибут").Lock = True
            End If
        Catch

        End Try

        Try
            Form1.trd.Abort()
        Catch
        End Try

        Try
            Form4.Close()
        Catch
        End Try

        Try
            For H = 0 To 200
                Form1.MassivPAM99(H, 0) = ""
                Form1.MassivPAM99(H, 1) = 0
            Next
        Catch
        End Try

        ' Resetting kolOSV makes the next road-axis capture fill MASSIVOSV from index 0 again.
        Form1.POSTRPOLY = 0
        Form1.kolOSV = 0

        ' Shows this form again after it was hidden for drawing.
        Me.Show()

    End Sub

    ''' <summary>
    ''' Gives the upper turn limit for kind 1: row 1's column 5 as a number, or row 0's when row 1
    ''' is empty. For example, "5" with "" gives 5, and "5" with "15" gives 15. Text that CDbl can't
    ''' convert throws, and the grading passes that exception on.
    ''' </summary>
    Private Function PredelOpor1() As Double
        If Form1.MassivOpor(1, 5) = "" Then Return CDbl(Form1.MassivOpor(0, 5))
        Return CDbl(Form1.MassivOpor(1, 5))
    End Function


End Class

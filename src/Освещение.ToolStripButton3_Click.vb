' Places light poles in the open CAD drawing at the route points listed in DataGridView1, after
' checking the table, the project's pole rows in Form1.MassivOpor and the drawing. Each point's
' insertion point is read back from the drawing by its handle. The turn of the route at each point
' is graded into a pole kind against the project's angle limits. One drawing call per row then
' draws the pole, chosen by Form1.progIDstr and Form1.BLOCK2023, with inputs passed through shared
' Form1 fields (TN, UGOL, VIDOP1, VIDOP2, Konc, MassivOpor) that must be set before each call. A
' separate thread and window F2 let the user cancel between poles, and every path, success
' included, ends at the LNET cleanup, which resets shared state and shows this form again.
Imports System.Drawing.Printing
Imports System.Data.OleDb
Imports System.Runtime.InteropServices

Partial Public Class Освещение
    Inherits System.Windows.Forms.Form


    Private Sub ToolStripButton3_Click(sender As Object, e As EventArgs) Handles ToolStripButton3.Click
        Try

            Try
                ' An empty route has nothing to place; the check has its own Try, so an error
                ' reading the grid is ignored and the command goes on.
                If DataGridView1.Rows.Count = 0 Then
                    MsgBox("Трасса не определена...!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    GoTo LNET

                End If
            Catch ex As Exception
            End Try

            Dim kodCAD As Integer = 0
            ' FunCADminus fills kodCAD by reference, and a value of 1 means the command must stop
            ' here.
            Form1.FunCADminus(kodCAD, AcadApp)
            If kodCAD = 1 Then
                GoTo LNET
            End If

            Try
                ' Activating the remembered document brings it forward and also proves it is still
                ' open, since a closed file throws and ends the command.
                Activdoc.Activate()

            Catch ex As Exception
                MsgBox("Файл был закрыт!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo LNET
            End Try

            Form1.FunMASHTAB(Activdoc)


            Dim osn1 = "РАССТАВИТЬ опоры по промежуточным точкам???"
            Dim oknocaption1 As MsgBoxStyle = MsgBoxStyle.YesNoCancel
            Dim title1 = "Сообщение"
            Dim myvar1 As MsgBoxResult
            ' Отображаем окно сообщения.
            myvar1 = MsgBox(osn1, oknocaption1 + vbQuestion + TopMostMsg, title1)
            ' Проверяем, какая кнопка была нажата пользователем.
            If myvar1 = MsgBoxResult.No Or myvar1 = MsgBoxResult.Cancel Or myvar1 = MsgBoxResult.Abort Or myvar1 = MsgBoxResult.Ignore Then
                GoTo LNET
            End If

            ' Shared Form1 state is reset before drawing: Konc marks the last pole for the
            ' 2023-block routine, all 201 rows of MassivPAM99 are cleared, and POSTRPOLY stays 1
            ' until the cleanup puts it back to 0.
            Form1.Konc = 0

            Try
                For hj As Integer = 0 To 200

                    Form1.MassivPAM99(hj, 0) = ""
                    Form1.MassivPAM99(hj, 1) = 0
                Next
            Catch ex As Exception
            End Try
            Form1.POSTRPOLY = 1

            Form1.NomAb = "1" 'номер абриса
            Form1.RIS = 0

            Form1.param199 = 0
            Form1.param299 = 0
            Form1.opora99 = ""
            Form1.OTVETVLEN = 0

            Try

                For i = 0 To DataGridView1.RowCount - 1

                    ' A cell holding Nothing also equals "" in Visual Basic, so a never-filled
                    ' mark stops the command too; an error while reading the grid skips the rest
                    ' of this check.
                    If DataGridView1.Item(2, i).Value = "" Then
                        MsgBox("В таблице есть ячейки с не указанными марками опор!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Сообщение")
                        GoTo LNET
                    End If
                Next

            Catch ex As Exception
            End Try

            Try

                ' For the first two ComboBox2 choices the size text is converted to a number; a
                ' value below 0.3 stops, and text that won't convert throws, so the Catch asks for
                ' correct sizes instead.
                If Form1.ComboBox2.SelectedIndex = 0 Or Form1.ComboBox2.SelectedIndex = 1 Then
                    If Form1.TextBox12.Text < 0.3 Then
                        MsgBox("Размеры опоры д.б. не менее 0,3м!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                        GoTo LNET
                    End If
                End If
            Catch ex As Exception
                MsgBox("Установите корректные размеры опоры!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo LNET
            End Try

            If Form1.ComboBox1.Text = "" Then
                MsgBox("Выберите ТИПОВОЙ ПРОЕКТ!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo LNET
            End If

            Try

                ' МаркаОпоры must list at least one pole mark from the project.
                If Form1.МаркаОпоры.Items.Count = 0 Then
                    MsgBox("В проекте не заполнены ОПОРЫ!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    GoTo LNET
                End If


                ' And binds tighter than Or, so this stops when row 0 or row 3 has no mark, or
                ' when rows 1 and 2 both lack one; one of rows 1 and 2 alone may be empty.
                If Form1.MassivOpor(0, 0) = "" Or Form1.MassivOpor(1, 0) = "" And Form1.MassivOpor(2, 0) = "" Or Form1.MassivOpor(3, 0) = "" Then
                    MsgBox("В проекте не заполнены основные ОПОРЫ!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    GoTo LNET
                End If

                ' When only row 1 is filled, all 28 columns move into row 2 and row 1 is left
                ' empty but for its limit, which takes row 0's as on loading a project. Row 2
                ' then supplies the angle limit that follows row 0.
                If Form1.MassivOpor(2, 0) = "" And Form1.MassivOpor(1, 0) <> "" Then
                    For gg = 0 To 27
                        Form1.MassivOpor(2, gg) = Form1.MassivOpor(1, gg)
                        Form1.MassivOpor(1, gg) = ""
                    Next
                    Form1.MassivOpor(1, 5) = Form1.MassivOpor(0, 5)
                End If

            Catch ex As Exception
            End Try

            ' Only a visible cable table is checked. The first row with an empty cable mark asks
            ' once, and Yes skips the rest of the check.
            If Form1.DataGridView2.Visible = True Then
                Form1.DataGridView2.CurrentCell = Nothing
                For i = 0 To Form1.DataGridView2.Rows.Count - 1
                    If Form1.DataGridView2.Item(0, i).Value = "" Then
                        osn1 = "Отсутствует марка кабеля, продолжить???"
                        myvar1 = MsgBox(osn1, oknocaption1 + vbQuestion + TopMostMsg, title1)
                        If myvar1 = MsgBoxResult.Yes Then
                        Else
                            GoTo LNET

                        End If
                        Exit For

                    End If
                Next
            End If

            Try
                Dim NOMMARKTAB As Integer = 0
                ' VINOSKA100 is told whether the table's second column is shown (1) or hidden (0),
                ' together with the chosen typical project; any error it raises is ignored.
                If Form1.DataGridView2.Columns(1).Visible = True Then NOMMARKTAB = 1
                Form1.VINOSKA100(Form1.DataGridView2, Form1.ComboBox1.Text, NOMMARKTAB)
            Catch ex As Exception
            End Try


            Try
                Dim oshib = 0

                ' Each row's mark is looked up in column 0 of MassivOpor rows 0 to 200, and the
                ' first match wins. A match copies the mark into column 2's Tag and that row's
                ' column 5 limit into column 3's Tag. A mark not in the project leaves Tag "" and,
                ' once the user agrees to go on, is graded from the route angle like a free point.
                For i = 0 To DataGridView1.RowCount - 1
                    Dim Опора As String = DataGridView1.Item(2, i).Value
                    DataGridView1.Item(2, i).Tag = ""
                    If Опора <> "" Then
                        Dim nn3 = 0
                        For j = 0 To 200
                            If Form1.MassivOpor(j, 0) = Опора Then
                                nn3 = 1
                                DataGridView1.Item(2, i).Tag = Опора
                                DataGridView1.Item(3, i).Tag = Form1.MassivOpor(j, 5)
                                Exit For
                            End If
                        Next

                        If nn3 = 0 Then oshib = 1


                    End If
                Next

                If oshib = 1 Then
                    osn1 = "В таблице есть марки опор, не соответствующие проекту, продолжить???"
                    myvar1 = MsgBox(osn1, oknocaption1 + vbQuestion + TopMostMsg, title1)
                    If myvar1 = MsgBoxResult.Yes Then
                    Else
                        GoTo LNET

                    End If
                End If

            Catch ex As Exception
            End Try


            Try
                Dim xx2 = Activdoc.GetVariable("OSNAPZ")
                ' OSNAPZ 1 makes object snaps take the current elevation instead of the snapped
                ' object's Z; the variable is only raised from 0, and any error here is ignored.
                If xx2 = CShort(0) Then
                    Activdoc.SetVariable("OSNAPZ", CShort(1))
                End If
            Catch ex As Exception
            End Try

            Try
                Dim dd2 = Activdoc.GetVariable("FIELDEVAL") 'можно посмотреть в справке автокада
                ' 31 is the sum of all FIELDEVAL bits (open, save, plot, eTransmit, regen), so
                ' fields also refresh on the REGEN sent after drawing.
                If dd2 <> CShort(31) Then
                    Activdoc.SetVariable("FIELDEVAL", CShort(31))
                End If

            Catch ex As Exception
            End Try

            Try


                Dim tmp As Object
                ' Column 1's Tag holds the drawing handle of each route point's object. Its
                ' current insertion point is read into column 4 on every run, so points moved
                ' since the table was filled are used. A handle that no longer resolves throws and
                ' ends the command.
                For i = 0 To DataGridView1.RowCount - 1
                    tmp = Activdoc.HandleToObject(DataGridView1.Item(1, i).Tag)

                    DataGridView1.Item(4, i).Value = tmp.InsertionPoint
                Next
            Catch ex As Exception
                MsgBox("На трассе удалены промежуточные точки, обновите таблицу!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo LNET

            End Try

            Try
                ' With CheckBox12 on and the fourth ComboBox21 entry chosen, the user also picks a
                ' road axis, whose segments are appended to Form1.MASSIVOSV starting at index
                ' kolOSV.
                If Form1.CheckBox12.Checked = True Then
                    If Form1.ComboBox21.SelectedIndex = 3 Then

                        Dim tmp8

                        tmp8 = New Object


                        Dim tn1(2) As Double
                        Form1.FunActiv()

                        Try
                            ' Each CAD branch ends with the picked entity in tmp8 and the pick
                            ' point in tn1, through its own temporaries; a pick that fails or is
                            ' cancelled throws and leads to the toast below.
                            If Form1.progIDstr = "AutoCAD.Application" Then

                                Dim TN2
                                TN2 = Nothing

                                Activdoc.Utility.GetEntity(tmp8, TN2, "Выберите ось дороги / полилинию!")
                                tn1 = TN2
                            End If

                            If Form1.progIDstr = "NanoCAD.Application" Then

                                Dim TN3
                                TN3 = Nothing
                                tn1 = Nothing

                                Activdoc.Utility.GetEntity(TN3, tn1, "Выберите ось дороги / полилинию!")
                                tmp8 = TN3
                            End If
                            If Form1.progIDstr = "BricscadApp.AcadApplication" Then

                                Dim TN4
                                TN4 = Nothing
                                Activdoc.Utility.GetEntity(tmp8, TN4, "Выберите ось дороги / полилинию!")
                                tn1 = TN4
                            End If


                        Catch ex As Exception
                            Try
                                Dim toastOkno As ToastForm
                                ' Random.Next with equal bounds returns that bound, so the toast
                                ' always gets 2000 and a height of 100.
                                toastOkno = New ToastForm(rng.Next(2000, 2000), "Выберите ось дороги / полилинию!")
                                toastOkno.Height = rng.Next(100, 100)
                                toastOkno.Show()

                            Catch
                            End Try

                            GoTo LNET

                        End Try


                        ' Explode adds the polyline's pieces to the drawing as new objects and
                        ' returns them; each piece is read and then deleted, so the drawing keeps
                        ' only the original polyline.
                        If tmp8.ObjectName = "AcDbPolyline" Then
                            Dim masss = tmp8.Explode
                            For i2 = 0 To masss.length - 1
                                If masss(i2).ObjectName = "AcDbLine" Then
                                    ' A line row holds kind 0, its length, its start point and its
                                    ' end point.
                                    Form1.MASSIVOSV(Form1.kolOSV, 0) = 0
                                    Form1.MASSIVOSV(Form1.kolOSV, 1) = masss(i2).Length
                                    Form1.MASSIVOSV(Form1.kolOSV, 2) = masss(i2).StartPoint
                                    Form1.MASSIVOSV(Form1.kolOSV, 3) = masss(i2).EndPoint
                                    Form1.kolOSV = Form1.kolOSV + 1
                                End If
                                If masss(i2).ObjectName = "AcDbArc" Then
                                    ' An arc row holds kind 1, the arc length, the polyline's
                                    ' vertices i2 and i2 + 1 as ends, the centre and the radius,
                                    ' taking piece i2 as the span between those two vertices.
                                    Form1.MASSIVOSV(Form1.kolOSV, 0) = 1
                                    Form1.MASSIVOSV(Form1.kolOSV, 1) = masss(i2).ArcLength
                                    Form1.MASSIVOSV(Form1.kolOSV, 2) = tmp8.Coordinate(i2)
                                    Form1.MASSIVOSV(Form1.kolOSV, 3) = tmp8.Coordinate(i2 + 1)
                                    Form1.MASSIVOSV(Form1.kolOSV, 4) = masss(i2).Center
                                    Form1.MASSIVOSV(Form1.kolOSV, 5) = masss(i2).Radius
                                    Form1.kolOSV = Form1.kolOSV + 1
                                End If
                                masss(i2).Delete()
                            Next
                        Else
                            MsgBox("Ось дороги д.б. полилинией!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                            GoTo LNET
                        End If
                    End If
                End If
            Catch ex As Exception
            End Try
            Dim tmp13 = New Object
            Dim MS1(2) As Double

            Dim yy1 = "" 'марка опоры
            Dim TV(2) As Double
            Dim K1(2) As Double
            Dim PT(2) As Double
            Dim MASSIVEND(100, 5) As Object
            Dim MASSIVK = 0
            ' One pole kind per route row, so at most 5001 rows, with the kinds as listed at the
            ' drawing loop. IIO1 becomes 1 when any turn exceeds what its pole allows.
            Dim MASIVRASOLTYPE(5000) As Integer
            Dim IIO1 = 0

            Try
                Dim NA1(2) As Double
                Dim NA2(2) As Double

                ' 1000 can't be a direction in radians, so it marks that no earlier segment exists
                ' yet; the first turn is graded at i = 2, for point 1.
                Dim UG0L1 As Double = 1000
                Dim UG0L As Double
                For i = 0 To DataGridView1.RowCount - 1

                    NA1 = DataGridView1.Item(4, i).Value
                    Try
                        ' The first point takes no angle: unnamed it gets 3, named 4. The last
                        ' point's span still grades the turn at the point before it.
                        If i = 0 Then

                            If DataGridView1.Item(2, i).Tag = "" Then
                                MASIVRASOLTYPE(0) = 3
                            Else
                                MASIVRASOLTYPE(0) = 4
                            End If

                        Else
                            ' AngleFromXAxis gives the direction from the previous point NA2 to
                            ' this one, in radians counterclockwise from the X axis; the turn at
                            ' point i - 1 is the change from the incoming direction UG0L1 to this
                            ' outgoing one.
                            UG0L = Activdoc.Utility.AngleFromXAxis(NA2, NA1)

                            If UG0L1 <> 1000 Then

                                If DataGridView1.Item(2, i - 1).Tag = "" Then
                                    ' And binds tighter than Or, so each line is one case. This
                                    ' block covers pairs whose raw difference is the turn, such as
                                    ' 80° then 100°, which gives 20°. The two blocks below take
                                    ' pairs on either side of 0°, where the raw difference is over
                                    ' 180°.
                                    If UG0L1 / Math.PI * 180 >= 90 And UG0L / Math.PI * 180 > 180 And UG0L / Math.PI * 180 <= 270 _
                                        Or UG0L1 / Math.PI * 180 <= 270 And UG0L / Math.PI * 180 <= 180 And UG0L / Math.PI * 180 >= 90 _
                                        Or UG0L1 / Math.PI * 180 <= 180 And UG0L / Math.PI * 180 <= 90 _
                                        Or UG0L1 / Math.PI * 180 >= 180 And UG0L / Math.PI * 180 >= 180 _
                                        Or UG0L1 / Math.PI * 180 <= 90 And UG0L / Math.PI * 180 <= 270 And UG0L / Math.PI * 180 > 180 And Math.Abs(UG0L1 / Math.PI * 180 - UG0L / Math.PI * 180) < 180 _
                                        Or UG0L1 / Math.PI * 180 > 270 And UG0L / Math.PI * 180 >= 90 And UG0L / Math.PI * 180 < 180 And Math.Abs(UG0L1 / Math.PI * 180 - UG0L / Math.PI * 180) < 180 _
                                        Or UG0L1 / Math.PI * 180 > 180 And UG0L / Math.PI * 180 < 90 And Math.Abs(UG0L1 / Math.PI * 180 - UG0L / Math.PI * 180) < 180 _
                                        Or UG0L1 / Math.PI * 180 < 180 And UG0L / Math.PI * 180 > 270 And Math.Abs(UG0L1 / Math.PI * 180 - UG0L / Math.PI * 180) < 180 Then

                                        ' The free point's kind follows the column 5 limits of
                                        ' project rows 0 to 2, in degrees. With limits 5, 30 and
                                        ' 60, a 3° turn gives 0 and 20° gives 1. A 45° turn gives
                                        ' 2 when row 2's column 3 is "1", "2" or "3", and 75°
                                        ' gives 2 and sets IIO1. A turn that no test matches keeps
                                        ' 0, the array's default.
                                        If Math.Abs(UG0L - UG0L1) / Math.PI * 180 <= Form1.MassivOpor(0, 5) Then MASIVRASOLTYPE(i - 1) = 0
                                        ' An empty row-1 limit, or "-1", skips kind 1.
                                        If Form1.MassivOpor(1, 5) <> "" Then
                                            If Math.Abs(UG0L - UG0L1) / Math.PI * 180 > Form1.MassivOpor(0, 5) And Math.Abs(UG0L - UG0L1) / Math.PI * 180 <= Form1.MassivOpor(1, 5) And Form1.MassivOpor(1, 5) <> "-1" Then MASIVRASOLTYPE(i - 1) = 1
                                        End If
                                        If Math.Abs(UG0L - UG0L1) / Math.PI * 180 > Form1.MassivOpor(1, 5) And Math.Abs(UG0L - UG0L1) / Math.PI * 180 <= Form1.MassivOpor(2, 5) And Form1.MassivOpor(2, 3) = "2" Then MASIVRASOLTYPE(i - 1) = 2
                                        If Math.Abs(UG0L - UG0L1) / Math.PI * 180 > Form1.MassivOpor(1, 5) And Math.Abs(UG0L - UG0L1) / Math.PI * 180 <= Form1.MassivOpor(2, 5) And Form1.MassivOpor(2, 3) = "1" Then MASIVRASOLTYPE(i - 1) = 2
                                        If Math.Abs(UG0L - UG0L1) / Math.PI * 180 > Form1.MassivOpor(1, 5) And Math.Abs(UG0L - UG0L1) / Math.PI * 180 <= Form1.MassivOpor(2, 5) And Form1.MassivOpor(2, 3) = "3" Then MASIVRASOLTYPE(i - 1) = 2
                                        If Math.Abs(UG0L - UG0L1) / Math.PI * 180 > Form1.MassivOpor(2, 5) Then
                                            MASIVRASOLTYPE(i - 1) = 2
                                            IIO1 = 1
                                        End If
                                    End If

                                    If UG0L1 / Math.PI * 180 > 180 And UG0L / Math.PI * 180 < 90 And Math.Abs(UG0L1 / Math.PI * 180 - UG0L / Math.PI * 180) > 180 _
                                        Or UG0L1 / Math.PI * 180 > 270 And UG0L / Math.PI * 180 >= 90 And UG0L / Math.PI * 180 < 180 And Math.Abs(UG0L1 / Math.PI * 180 - UG0L / Math.PI * 180) > 180 Then
                                        ' Here the incoming direction is near 360° and the
                                        ' outgoing one is just past 0°: 350° then 10° gives |360 +
                                        ' 10 - 350| = 20°, graded with the same limits.
                                        If Math.Abs(2 * Math.PI + UG0L - UG0L1) / Math.PI * 180 <= Form1.MassivOpor(0, 5) Then MASIVRASOLTYPE(i - 1) = 0
                                        If Math.Abs(2 * Math.PI + UG0L - UG0L1) / Math.PI * 180 > Form1.MassivOpor(0, 5) And Math.Abs(2 * Math.PI + UG0L - UG0L1) / Math.PI * 180 <= Form1.MassivOpor(1, 5) And Form1.MassivOpor(1, 5) <> "-1" Then MASIVRASOLTYPE(i - 1) = 1
                                        If Math.Abs(2 * Math.PI + UG0L - UG0L1) / Math.PI * 180 > Form1.MassivOpor(1, 5) And Math.Abs(2 * Math.PI + UG0L - UG0L1) / Math.PI * 180 <= Form1.MassivOpor(2, 5) And Form1.MassivOpor(2, 3) = "2" Then MASIVRASOLTYPE(i - 1) = 2
                                        If Math.Abs(2 * Math.PI + UG0L - UG0L1) / Math.PI * 180 > Form1.MassivOpor(1, 5) And Math.Abs(2 * Math.PI + UG0L - UG0L1) / Math.PI * 180 <= Form1.MassivOpor(2, 5) And Form1.MassivOpor(2, 3) = "1" Then MASIVRASOLTYPE(i - 1) = 2
                                        If Math.Abs(2 * Math.PI + UG0L - UG0L1) / Math.PI * 180 > Form1.MassivOpor(1, 5) And Math.Abs(2 * Math.PI + UG0L - UG0L1) / Math.PI * 180 <= Form1.MassivOpor(2, 5) And Form1.MassivOpor(2, 3) = "3" Then MASIVRASOLTYPE(i - 1) = 2
                                        If Math.Abs(2 * Math.PI + UG0L - UG0L1) / Math.PI * 180 > Form1.MassivOpor(2, 5) Then
                                            MASIVRASOLTYPE(i - 1) = 2
                                            IIO1 = 1
                                        End If
                                    End If
                                    If UG0L1 / Math.PI * 180 < 180 And UG0L / Math.PI * 180 > 270 And Math.Abs(UG0L1 / Math.PI * 180 - UG0L / Math.PI * 180) > 180 _
                                        Or UG0L1 / Math.PI * 180 <= 90 And UG0L / Math.PI * 180 <= 270 And UG0L / Math.PI * 180 > 180 And Math.Abs(UG0L1 / Math.PI * 180 - UG0L / Math.PI * 180) > 180 Then
                                        ' The mirror case: 10° then 350° gives |360 - 350 + 10| =
                                        ' 20°.
                                        If Math.Abs(2 * Math.PI - UG0L + UG0L1) / Math.PI * 180 <= Form1.MassivOpor(0, 5) Then MASIVRASOLTYPE(i - 1) = 0
                                        If Math.Abs(2 * Math.PI - UG0L + UG0L1) / Math.PI * 180 > Form1.MassivOpor(0, 5) And Math.Abs(2 * Math.PI - UG0L + UG0L1) / Math.PI * 180 <= Form1.MassivOpor(1, 5) And Form1.MassivOpor(1, 5) <> "-1" Then MASIVRASOLTYPE(i - 1) = 1
                                        If Math.Abs(2 * Math.PI - UG0L + UG0L1) / Math.PI * 180 > Form1.MassivOpor(1, 5) And Math.Abs(2 * Math.PI - UG0L + UG0L1) / Math.PI * 180 <= Form1.MassivOpor(2, 5) And Form1.MassivOpor(2, 3) = "2" Then MASIVRASOLTYPE(i - 1) = 2
                                        If Math.Abs(2 * Math.PI - UG0L + UG0L1) / Math.PI * 180 > Form1.MassivOpor(1, 5) And Math.Abs(2 * Math.PI - UG0L + UG0L1) / Math.PI * 180 <= Form1.MassivOpor(2, 5) And Form1.MassivOpor(2, 3) = "1" Then MASIVRASOLTYPE(i - 1) = 2
                                        If Math.Abs(2 * Math.PI - UG0L + UG0L1) / Math.PI * 180 > Form1.MassivOpor(1, 5) And Math.Abs(2 * Math.PI - UG0L + UG0L1) / Math.PI * 180 <= Form1.MassivOpor(2, 5) And Form1.MassivOpor(2, 3) = "3" Then MASIVRASOLTYPE(i - 1) = 2
                                        If Math.Abs(2 * Math.PI - UG0L + UG0L1) / Math.PI * 180 > Form1.MassivOpor(2, 5) Then
                                            MASIVRASOLTYPE(i - 1) = 2
                                            IIO1 = 1
                                        End If
                                    End If

                                Else
                                    ' A point with a project mark always becomes kind 4. Its turn,
                                    ' found through the same three angle cases, only sets IIO1
                                    ' when it passes that pole's own limit copied into column 3's
                                    ' Tag.
                                    MASIVRASOLTYPE(i - 1) = 4

                                    If UG0L1 / Math.PI * 180 >= 90 And UG0L / Math.PI * 180 > 180 And UG0L / Math.PI * 180 <= 270 _
                                        Or UG0L1 / Math.PI * 180 <= 270 And UG0L / Math.PI * 180 <= 180 And UG0L / Math.PI * 180 >= 90 _
                                        Or UG0L1 / Math.PI * 180 <= 180 And UG0L / Math.PI * 180 <= 90 _
                                        Or UG0L1 / Math.PI * 180 >= 180 And UG0L / Math.PI * 180 >= 180 _
                                        Or UG0L1 / Math.PI * 180 <= 90 And UG0L / Math.PI * 180 <= 270 And UG0L / Math.PI * 180 > 180 And Math.Abs(UG0L1 / Math.PI * 180 - UG0L / Math.PI * 180) < 180 _
                                        Or UG0L1 / Math.PI * 180 > 270 And UG0L / Math.PI * 180 >= 90 And UG0L / Math.PI * 180 < 180 And Math.Abs(UG0L1 / Math.PI * 180 - UG0L / Math.PI * 180) < 180 _
                                        Or UG0L1 / Math.PI * 180 > 180 And UG0L / Math.PI * 180 < 90 And Math.Abs(UG0L1 / Math.PI * 180 - UG0L / Math.PI * 180) < 180 _
                                        Or UG0L1 / Math.PI * 180 < 180 And UG0L / Math.PI * 180 > 270 And Math.Abs(UG0L1 / Math.PI * 180 - UG0L / Math.PI * 180) < 180 Then
                                        If Math.Abs(UG0L - UG0L1) / Math.PI * 180 > DataGridView1.Item(3, i - 1).Tag Then
                                            IIO1 = 1

                                        End If
                                    End If
                                    If UG0L1 / Math.PI * 180 > 180 And UG0L / Math.PI * 180 < 90 And Math.Abs(UG0L1 / Math.PI * 180 - UG0L / Math.PI * 180) > 180 _
                                        Or UG0L1 / Math.PI * 180 > 270 And UG0L / Math.PI * 180 >= 90 And UG0L / Math.PI * 180 < 180 And Math.Abs(UG0L1 / Math.PI * 180 - UG0L / Math.PI * 180) > 180 _
                                        Then
                                        If Math.Abs(2 * Math.PI + UG0L - UG0L1) / Math.PI * 180 > DataGridView1.Item(3, i - 1).Tag Then IIO1 = 1
                                    End If
                                    If UG0L1 / Math.PI * 180 < 180 And UG0L / Math.PI * 180 > 270 And Math.Abs(UG0L1 / Math.PI * 180 - UG0L / Math.PI * 180) > 180 _
                                        Or UG0L1 / Math.PI * 180 <= 90 And UG0L / Math.PI * 180 <= 270 And UG0L / Math.PI * 180 > 180 And Math.Abs(UG0L1 / Math.PI * 180 - UG0L / Math.PI * 180) > 180 Then
                                        If Math.Abs(2 * Math.PI - UG0L + UG0L1) / Math.PI * 180 > DataGridView1.Item(3, i - 1).Tag Then IIO1 = 1
                                    End If
                                End If

                            End If

                            ' The outgoing direction becomes the next point's incoming one.
                            UG0L1 = UG0L

                        End If

                    Catch ex As Exception
                        ' A pole whose turn can't be graded would be drawn as the wrong kind, so
                        ' the error ends the command before anything is drawn.
                        Throw
                    End Try
                    ' Only X and Y are copied, so NA2's Z stays 0 and the angle is taken in plan.
                    NA2(0) = NA1(0)
                    NA2(1) = NA1(1)
                Next

                ' The loop grades only points 1 to RowCount - 2. The last point, like the first,
                ' is an end: 3 if unnamed, 4 if named.
                If DataGridView1.Item(2, DataGridView1.RowCount - 1).Tag = "" Then
                    MASIVRASOLTYPE(DataGridView1.RowCount - 1) = 3
                Else
                    MASIVRASOLTYPE(DataGridView1.RowCount - 1) = 4
                End If
            Catch ex As Exception
                MsgBox("Не удалось определить угол поворота опоры: " & ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo LNET
            End Try
            ' Asked once, however many turns were too sharp.
            If IIO1 = 1 Then
                osn1 = "Угол поворота трассы больше допустимого для опоры, продолжить???"
                title1 = "Сообщение"
                myvar1 = MsgBox(osn1, oknocaption1 + vbQuestion + TopMostMsg, title1)
                If myvar1 = MsgBoxResult.No Or myvar1 = MsgBoxResult.Cancel Or myvar1 = MsgBoxResult.Abort Or myvar1 = MsgBoxResult.Ignore Then
                    GoTo LNET

                End If

            End If


            ' The form stays hidden while the poles are drawn.
            Me.Hide()
            ' New poles make the statements' table stale, as after the main window's drawing.
            Form1.OKOF = 0
            Form4.Show()

            Try

                MS1(0) = 0
                MS1(1) = 0

                PT(0) = 10
                PT(1) = 10

                Activdoc.Application.ZoomWindow(MS1, PT)
            Catch ex As Exception
            End Try

            F2 = Nothing

            ' Task_A runs on a background STA thread, the apartment Windows Forms windows need,
            ' and a background thread doesn't keep the process alive. F2 is cleared first so that
            ' the wait below reacts only to a window that appears after this point.
            trd = New Threading.Thread(AddressOf Task_A)
            trd.IsBackground = True
            trd.SetApartmentState(Threading.ApartmentState.STA)
            trd.Start()

            Try
                ' This busy-waits, for at most 10,000,001 passes, until F2 is visible; while F2 is
                ' still Nothing, reading Visible throws and the error is ignored.
                For i = 0 To 10000000

                    Try
                        If F2.Visible = True Then Exit For
                    Catch ex As Exception
                    End Try

                Next

            Catch ex As Exception
            End Try

            Form4.ProgressBar1.Visible = True
            Form4.ProgressBar1.Minimum = 0
            Form4.ProgressBar1.Value = 0
            Form4.ProgressBar1.Step = 1
            ' One step per row, from 0 up to RowCount - 1.
            Form4.ProgressBar1.Maximum = DataGridView1.RowCount - 1

            Dim MassivOporBack(200, 27) As String

            ' The drawing routines read the document from Form1.Activdoc, so it must point at this
            ' run's document.
            Form1.Activdoc = Activdoc
            Try
                ' The attribute layer is unlocked for the 2023 blocks. No jump to LNET follows
                ' this point, so the relock after the outer Try runs whether drawing succeeds or
                ' throws.
                If Form1.BLOCK2023 = 1 Then Activdoc.Layers.item("Блок_атрибут").Lock = False
            Catch

            End Try
            'для схемы освещения / велодор


            For i = 0 To DataGridView1.RowCount - 1
                Form4.ProgressBar1.PerformStep()
                Try
                    ' A hidden F2 means the user cancelled, and poles already drawn stay in the
                    ' drawing; an error reading F2 is ignored and drawing goes on.
                    If F2.Visible = False Then
                        Try
                            Dim toastOkno As ToastForm
                            toastOkno = New ToastForm(rng.Next(2000, 2000), "ОТМЕНЕНО!!!")
                            toastOkno.Height = rng.Next(100, 100)
                            toastOkno.Show()

                        Catch ex1 As Exception
                        End Try
                        Exit For


                    End If
                Catch ex As Exception
                End Try


                If i = DataGridView1.RowCount - 1 Then
                    ' The last row draws with project row 3's mark unless it has its own, and it
                    ' gets a direction point K1 placed 10 units past it along the last span.
                    yy1 = Form1.MassivOpor(3, 0)
                    Form1.TN = DataGridView1.Item(4, i).Value
                    MS1 = DataGridView1.Item(4, i - 1).Value
                    PT = DataGridView1.Item(4, i).Value
                    Dim dd12 = Math.Sqrt((MS1(0) - PT(0)) * (MS1(0) - PT(0)) + (MS1(1) - PT(1)) * (MS1(1) - PT(1)))
                    ' K1 extends MS1→PT by 10: with MS1 (0,0) and PT (30,40), dd12 is 50 and K1 is
                    ' (36,48).
                    K1(0) = MS1(0) + (PT(0) - MS1(0)) * (dd12 + 10) / dd12
                    K1(1) = MS1(1) + (PT(1) - MS1(1)) * (dd12 + 10) / dd12
                    K1(2) = 0
                    Form1.VIDOP1 = MASIVRASOLTYPE(i) '0 - анкерная A, 1- анкерная B, 2-промежуточная, 3- концевая опора, 4- промежуточная точка
                    ' On the last row VIDOP2 is 5, a value MASIVRASOLTYPE never holds.
                    Form1.VIDOP2 = 5
                Else
                    ' A copy: the drawing routine moves TN on to the next point, and the table's points must stay.
                    Form1.TN = DataGridView1.Item(4, i).Value.Clone
                    ' A copy too: on the last row K1 is rewritten 10 units beyond, and it must not move the last point.
                    K1 = DataGridView1.Item(4, i + 1).Value.Clone
                    ' Z is zeroed on the copy only, so the direction point lies in plan.
                    K1(2) = 0
                    Form1.VIDOP1 = MASIVRASOLTYPE(i) '0 - анкерная A, 1- анкерная B, 2-промежуточная, 3- концевая опора, 4- промежуточная точка
                    ' VIDOP1 and VIDOP2 give the drawing routine this pole's kind and the next
                    ' one's.
                    Form1.VIDOP2 = MASIVRASOLTYPE(i + 1)

                End If

                ' The first pole always sees VIDOP2 3, whatever the next row's kind, and UGOL
                ' starts at 1000 on each run.
                If i = 0 Then
                    Form1.VIDOP2 = 3
                    Form1.UGOL = 1000
                    ' A named first pole puts its own full row into project row 3, the row the
                    ' last pole's mark comes from, after the whole table is backed up. The backup
                    ' is restored at i = 1, so only the first drawing call sees the swap.
                    If DataGridView1.Item(2, i).Tag <> "" Then
                        For m3 = 0 To 200
                            For f = 0 To 27
                                MassivOporBack(m3, f) = Form1.MassivOpor(m3, f)
                            Next
                        Next
                        For m3 = 0 To 200
                            If Form1.MassivOpor(m3, 0) = DataGridView1.Item(2, i).Tag Then
                                For f = 0 To 27
                                    Form1.MassivOpor(3, f) = Form1.MassivOpor(m3, f)

                                Next
                                Exit For
                            End If
                        Next
                    End If
                End If

                If i = 1 Then
                    If DataGridView1.Item(2, 0).Tag <> "" Then
                        For m3 = 0 To 200
                            For f = 0 To 27
                                Form1.MassivOpor(m3, f) = MassivOporBack(m3, f)

                            Next
                        Next
                    End If
                End If




                ' yy1 is the pole's own project mark, or else "", except on the last row, which
                ' keeps row 3's mark set above.
                If DataGridView1.Item(2, i).Tag <> "" Then
                    yy1 = DataGridView1.Item(2, i).Tag
                Else
                    If i <> DataGridView1.RowCount - 1 Then yy1 = ""
                End If
                ' With BLOCK2023 set to 0, each CAD has its own drawing routine. With 1, only the
                ' AutoCAD routine draws, and Konc set to 1 on the last row lets KONEC finish the
                ' end pole.
                If Form1.BLOCK2023 = 0 Then
                    If Form1.progIDstr = "AutoCAD.Application" Then Form1.RISOVANIE10(Form1.Activdoc, Form1.TN, Form1.UGOL, yy1, Form1.starBlock, K1, MASSIVEND, MASSIVK)
                    If Form1.progIDstr = "NanoCAD.Application" Then Form1.RISOVANIE10N(Form1.Activdoc, Form1.TN, Form1.UGOL, yy1, Form1.starBlock, K1, MASSIVEND, MASSIVK)
                    If Form1.progIDstr = "BricscadApp.AcadApplication" Then Form1.RISOVANIE10B(Form1.Activdoc, Form1.TN, Form1.UGOL, yy1, Form1.starBlock, K1, MASSIVEND, MASSIVK)
                Else
                    If i = DataGridView1.RowCount - 1 Then Form1.Konc = 1
                    If Form1.progIDstr = "AutoCAD.Application" Then Form1.RISOVANIEpol2023(Form1.Activdoc, Form1.TN, Form1.UGOL, yy1, Form1.starBlock, K1, MASSIVEND, MASSIVK)
                    ' The point 10 beyond the last only turns the end pole; it has no span.
                    If Form1.Konc = 1 Then Form1.KONEC(PT, PT, Form1.starBlock.GetDynamicBlockProperties)


                End If

            Next

            ' After drawing, the view zooms to the window between the first and last route points.
            MS1 = DataGridView1.Item(4, 0).Value
            PT = DataGridView1.Item(4, DataGridView1.RowCount - 1).Value

            Try

                ' The trailing carriage return acts as Enter. The AutoCAD command keeps its
                ' underscore prefix so the English name works in any language version, and no
                ' regen is sent for NanoCAD.
                If Form1.progIDstr = "BricscadApp.AcadApplication" Then
                    Dim st44 As String, sendstr As [String]
                    st44 = "REGEN "
                    sendstr = st44 & vbCr
                    Activdoc.SendCommand(sendstr)
                ElseIf Form1.progIDstr = "AutoCAD.Application" Then
                    Dim st44 As String, sendstr As [String]
                    st44 = "_REGEN"
                    sendstr = st44 & vbCr
                    Activdoc.SendCommand(sendstr)

                End If
            Catch ex As Exception
            End Try


            Activdoc.Application.ZoomWindow(MS1, PT)

            Try
                trd.Abort()
            Catch ex As Exception
            End Try

            Form4.Close()


            ' After the success message, control falls through to LNET, so the same cleanup
            ' follows success, cancel and every caught error.
            MsgBox("Команда выполнена УСПЕШНО!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
        Catch ex As Exception
        End Try

        Try
            If Form1.BLOCK2023 = 1 Then Activdoc.Layers.item("Блок_атрибут").Lock = True
        Catch
        End Try


' Every exit gathers here: the thread is stopped, the progress window is closed and the shared
' Form1 state set by this command is reset.
LNET:

        Try
            ' On success the thread was already aborted above; this second Abort and any error
            ' from it are ignored.
            trd.Abort()
        Catch ex As Exception
        End Try
        Try
            Form4.Close()
        Catch ex As Exception
        End Try


        Try
            For i = 0 To 200

                Form1.MassivPAM99(i, 0) = ""
                Form1.MassivPAM99(i, 1) = 0
            Next
        Catch ex As Exception
        End Try
        Form1.POSTRPOLY = 0

        ' Resetting kolOSV lets the next run's road axis fill MASSIVOSV from index 0.
        Form1.kolOSV = 0
        ' This undoes the Me.Hide before drawing, and it also shows the form after an early stop,
        ' when it was never hidden.
        MyBase.Show()

    End Sub


End Class

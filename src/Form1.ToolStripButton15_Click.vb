' Draws a route of poles along a polyline the user picks in the CAD document held in Activdoc. The
' click handler checks the form settings and pole tables. It grades each interior vertex by its
' turn angle into code 0, 1 or 2 in NomOporBlock, codes both ends 3, and stops if a turn exceeds
' the largest limit. When a maximum anchor span DLINAPROLET(12) is set, segments are grouped into
' stretches that end at code 2 or 3 vertices, and long stretches get extra code-3 points. Each
' piece goes to a host-specific RISOVANIE routine once TN, VIDOP1, VIDOP2 and NomYchOp are set.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Control leaves through three labels. metka1 is the common exit: it aborts trd, closes Form4
    ''' and shows the form again. metkaaa sits inside the stride-2 drawing path; it ends drawing on
    ''' cancel but still runs the regen, the final zoom and the success message. none is reached
    ''' only when FunCAD reports failure, and it skips the cleanup entirely. The success path also
    ''' ends at metka1, because after the success message control falls past the outer Catch into
    ''' that label.
    ''' </summary>
    Private Sub ToolStripButton15_Click(sender As Object, e As EventArgs) Handles ToolStripButton15.Click

        ' Any exception not caught nearer lands in the Catch at the bottom, which shows a toast
        ' asking for a polyline and then falls into metka1. One such exception is the late-bound
        ' ObjectName read after a failed pick.
        Try 'Форма не отвечает
            Dim poz1 As Integer
            Dim i, k As String
            Dim l As MsgBoxStyle
            Dim m As MsgBoxResult
            Dim ent1 As Object
            Dim temp As Object
            Dim Point01 As Double()
            Dim NomYchOp As String
            Dim Point2A, Point02, Point2BB As Double()


            ' When MOZHNO99 is 1 nothing is built. Control still reaches metka1, so the thread
            ' abort, the Form4 close and the form show there run anyway.
            If Первоначальная.MOZHNO99 <> 1 Then


                Try
                    ' Field 14 of the caret-separated general settings string becomes RAZprovod.
                    ' If the string has fewer than 15 fields, the index error is swallowed and
                    ' RAZprovod keeps whatever value it already had.
                    Dim format1() As String = My.Settings.Общиенастройки.Split(New Char() {"^"c})
                    RAZprovod = format1(14)
                Catch ex As Exception

                End Try

                ' Gold37, and RIS and OTVETVLEN after the prompt, are set at the start of each
                ' run, so a run does not begin from whatever an earlier run left in them.
                Gold37 = -1000

                poz1 = 0

                ' poz1 starts at 0 and is handed to FunCAD with AcadApp and Activdoc. If poz1 is 1
                ' afterwards, the handler jumps to none, past metka1. At this point the form has
                ' not been hidden and no thread has been started in this run.
                FunCAD(poz1, AcadApp, Activdoc)
                If poz1 = 1 Then GoTo none

                i = "Вы уверены, что хотите ПОСТРОИТЬ трассу по полилинии???"
                l = MsgBoxStyle.YesNoCancel
                k = "Сообщение"
                ' The style sum adds TopMostMsg to the YesNoCancel and Question flags. l and k
                ' keep these values and are reused by the empty cable mark prompt further down.
                m = MsgBox(i, l + MsgBoxStyle.Question + TopMostMsg, k)
                ' Only Yes continues; every other listed result leaves through metka1 without
                ' touching the drawing.
                If m = MsgBoxResult.Cancel Or m = MsgBoxResult.Abort Or m = MsgBoxResult.Ignore Or m = MsgBoxResult.No Then
                    GoTo metka1
                End If

                RIS = 0
                OTVETVLEN = 0

                ' FunMASHTAB runs before the first MASHTAB-scaled comparison. Every span and
                ' anchor check below multiplies either the measured length or DLINAPROLET(12) by
                ' MASHTAB.
                FunMASHTAB(Activdoc)

                'пункт 2.1

                Try
                    ' Pole size is checked only when ComboBox2 is at index 0 or 1. TextBox12.Text
                    ' is compared with the Double 0.3, so Visual Basic converts the text to a
                    ' number using the current culture. Text that cannot convert, including an
                    ' empty box, throws, and the Catch reports it as an incorrect size rather than
                    ' a too-small one.
                    If ComboBox2.SelectedIndex = 0 Or ComboBox2.SelectedIndex = 1 Then
                        If TextBox12.Text < 0.3 Then
                            MsgBox("Размеры опоры д.б. не менее 0,3м!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                            GoTo metka1
                        End If
                    End If
                Catch ex As Exception
                    MsgBox("Установите корректные размеры опоры!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                    GoTo metka1
                End Try

                'пункт 2.2

                Try
                    ' Indexes 1 and 3 of ComboBox7 are refused outright. Of the first four
                    ' indexes, only 2 reaches the span table check that follows; index 0 skips it.
                    If ComboBox7.SelectedIndex = 1 Or ComboBox7.SelectedIndex = 3 Then
                        MsgBox("Уберите ограничение длины (строго)!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                        GoTo metka1
                    End If
                    If ComboBox7.SelectedIndex > 0 Then
                        ' When DLINAPROLET(13) equals "0", every one of entries 0 through 9 must
                        ' differ from "0", or the user is asked to set the span length. Any
                        ' exception in these checks is swallowed and the run goes on.
                        If DLINAPROLET(13) = "0" Then
                            If DLINAPROLET(0) = "0" Or DLINAPROLET(1) = "0" Or DLINAPROLET(2) = "0" Or DLINAPROLET(3) = "0" Or DLINAPROLET(4) = "0" Or DLINAPROLET(5) = "0" Or DLINAPROLET(6) = "0" Or DLINAPROLET(7) = "0" Or DLINAPROLET(8) = "0" Or DLINAPROLET(9) = "0" Then
                                MsgBox("Установите длину пролёта!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                                GoTo metka1
                            End If
                        End If
                    End If
                Catch ex As Exception

                End Try

                If ComboBox1.Text = "" Then
                    MsgBox("Выберите ТИПОВОЙ ПРОЕКТ!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                    GoTo metka1
                End If

                Try
                    ' An empty МаркаОпоры list ends the run before the MassivOpor rows are
                    ' examined.
                    If МаркаОпоры.Items.Count = 0 Then
                        MsgBox("В проекте не заполнены ОПОРЫ!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                        GoTo metka1
                    End If

                    ' And binds tighter than Or, so this reads A Or (B And C) Or D. The error
                    ' fires when row 0 or row 3 is empty in column 0, or when rows 1 and 2 are
                    ' both empty there. For example, row 1 empty with row 2 filled passes, and the
                    ' same rows with row 3 empty fail.
                    If MassivOpor(0, 0) = "" Or MassivOpor(1, 0) = "" And MassivOpor(2, 0) = "" Or MassivOpor(3, 0) = "" Then
                        MsgBox("В проекте не заполнены основные ОПОРЫ!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                        GoTo metka1
                    End If
                    ' The classification needs row 2. A lone row 1 is therefore moved into row 2
                    ' across all 28 columns, and row 1 is left empty but for its limit, which
                    ' takes row 0's.
                    If MassivOpor(2, 0) = "" And MassivOpor(1, 0) <> "" Then
                        For poz = 0 To 27
                            MassivOpor(2, poz) = MassivOpor(1, poz)
                            MassivOpor(1, poz) = ""
                        Next
                        MassivOpor(1, 5) = MassivOpor(0, 5)
                    End If
                Catch ex As Exception

                End Try


                ' This check runs only while DataGridView2 is shown. Clearing CurrentCell moves
                ' the grid off its current cell, which ends any edit in progress before column 0
                ' is read. Only the first row with an empty mark prompts. Yes continues and Exit
                ' For stops the scan; any other answer leaves through metka1.
                If DataGridView2.Visible Then 'проверка на заполнение марок кабеля
                    Dim poz As Integer
                    DataGridView2.CurrentCell = Nothing
                    For poz = 0 To DataGridView2.Rows.Count - 1
                        If DataGridView2.Item(0, poz).Value = "" Then
                            i = "Отсутствует марка кабеля, продолжить???"
                            m = MsgBox(i, l + MsgBoxStyle.Question + TopMostMsg, k)
                            If m = MsgBoxResult.Yes Then
                            Else
                                GoTo metka1
                            End If
                            Exit For
                        End If
                    Next poz

                End If
                ' FunActiv is called before the grid is handed on. vino is 1 only while grid
                ' column 1 is visible, and it goes to VINOSKA100 together with the grid and the
                ' project name from ComboBox1. A failure there is ignored.
                FunActiv()
                Try
                    Dim vino As Integer = 0
                    If DataGridView2.Columns(1).Visible = True Then
                        vino = 1
                    End If
                    VINOSKA100(Me.DataGridView2, ComboBox1.Text, vino)
                Catch ex As Exception

                End Try

                Try 'область видимости экрана
                    ' FIELDEVAL is written only when its current value differs from 31. Any
                    ' failure of the get or the set is ignored.
                    If Activdoc.GetVariable("FIELDEVAL") <> CShort(31) Then
                        Activdoc.SetVariable("FIELDEVAL", CShort(31))
                    End If
                Catch ex As Exception

                End Try


                ' The form is hidden while the user picks in the CAD window. MyBase.Show at metka1
                ' brings it back on every later exit.
                Me.Hide()

                ' ent1 starts as a plain Object. If no pick replaces it, the late-bound ObjectName
                ' read below throws, and the outer Catch reports that a polyline must be selected.
                ' The three point arrays are fresh three-element buffers that are reused as
                ' scratch points later.
                ent1 = New Object
                Point01 = New Double(2) {}
                NomYchOp = ""
                Point2A = New Double(2) {}
                Point02 = New Double(2) {}
                Point2BB = New Double(2) {}

                Try 'Вставки в проект
                    ' Each host is matched by its progID string, and at most one branch runs. An
                    ' unknown progID leaves ent1 as the placeholder object, so the run ends in the
                    ' outer Catch. Pick errors, such as a cancelled selection, are swallowed here
                    ' and surface the same way.
                    If progIDstr = "AutoCAD.Application" Then
                        temp = Nothing
                        Activdoc.Utility.GetEntity(ent1, temp, "Выберите полилинию!!!")
                        Point01 = temp
                    End If
                    If progIDstr = "NanoCAD.Application" Then
                        Try
                            ' This branch clears the current selection first and ignores any
                            ' failure of that command. It then receives the pick point in Point02
                            ' instead of temp.
                            Activdoc.SendCommand("UnSelectAll" & vbCr)
                        Catch ex As Exception

                        End Try
                        Dim ent4 As Object = Nothing
                        Point02 = Nothing
                        Activdoc.Utility.GetEntity(ent4, Point02, "Выберите полилинию!!!")
                        ent1 = ent4
                    End If
                    If progIDstr = "BricscadApp.AcadApplication" Then
                        temp = Nothing
                        Activdoc.Utility.GetEntity(ent1, temp, "Выберите полилинию!!!")
                        Point01 = temp
                    End If
                Catch ex As Exception

                End Try

                Dim ent3 As Object = ent1

                Dim objectname As String
                Dim Point0A() As Double
                ' ObjectName is read late-bound. Only the two polyline types go on; anything else
                ' shows a toast and leaves through metka1.
                objectname = ent3.ObjectName


                If objectname = "AcDbPolyline" Or objectname = "AcDb2dPolyline" Then

                    NomYchOp = ""

                    ' Coordinates is a flat Double array. The code reads it as x,y pairs for
                    ' AcDbPolyline (stride 2) and as x,y,z triples for AcDb2dPolyline (stride 3),
                    ' so vertex k starts at offset 2k or 3k. Every loop below follows that split,
                    ' and z is never read.
                    Point0A = ent3.Coordinates

                    ' UGOL is set to 1000 here and passed to every drawing call in this handler.
                    UGOL = 1000
                    ' MassivStar1 (101 by 6) and the counter star are passed to the AutoCAD and
                    ' NanoCAD drawing routines. The Bricscad routine takes neither.
                    Dim MassivStar1 As Object(,) = New Object(100, 5) {}
                    Dim star As Integer = 0

                    ' NomOporBlock holds one code per vertex, indexed by vertex number, for up to
                    ' 5001 vertices; entries never set stay 0. The codes are 0, 1 or 2 from the
                    ' turn grading and 3 for both ends. numberuzel becomes 1 when any turn passes
                    ' the last limit.
                    Dim NomOporBlock(5000) As Integer
                    Dim numberuzel As Integer = 0

                    Try
                        ' With ComboBox7 at index 2, DLINAPROLET(12) must exceed the pole spacing.
                        ' When DLINAPROLET(13) is nonzero it must exceed that value; otherwise it
                        ' must exceed each of entries 1 through 9. A zero DLINAPROLET(12) skips
                        ' both checks. Exceptions from entries that are not numbers are swallowed
                        ' and the run continues.
                        If ComboBox7.SelectedIndex = 2 Then
                            If DLINAPROLET(12) <> 0 Then
                                If DLINAPROLET(13) <> 0 Then

                                    If DLINAPROLET(12) <= DLINAPROLET(13) Then
                                        MsgBox("Длина анкерного пролета не может быть меньше расстояния между опорами!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                                        GoTo metka1
                                    End If
                                Else

                                    If DLINAPROLET(12) <= DLINAPROLET(1) Or DLINAPROLET(12) <= DLINAPROLET(2) Or DLINAPROLET(12) <= DLINAPROLET(3) Or DLINAPROLET(12) <= DLINAPROLET(4) Or DLINAPROLET(12) <= DLINAPROLET(5) Or DLINAPROLET(12) <= DLINAPROLET(6) Or DLINAPROLET(12) <= DLINAPROLET(7) Or DLINAPROLET(12) <= DLINAPROLET(8) Or DLINAPROLET(12) <= DLINAPROLET(9) Then
                                        MsgBox("Длина анкерного пролета не может быть меньше расстояния между опорами!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                                        GoTo metka1
                                    End If
                                End If
                            End If
                        Else


                            ' For every other ComboBox7 index, a nonzero DLINAPROLET(12) is
                            ' checked against each real segment of the polyline instead of against
                            ' the table.
                            Dim Point1AA, Point2AA As Double()
                            Point1AA = New Double(2) {}
                            Point2AA = New Double(2) {}
                            Dim RISTON As Double = 1000   '+1 предыдущая опора 

                            If objectname = "AcDbPolyline" Then
                                Dim tempi As Integer = Point0A.Length - 1
                                For poz = 0 To tempi Step 2
                                    Point1AA(0) = Point0A(poz)
                                    Point1AA(1) = Point0A(poz + 1)

                                    If poz = 0 Then

                                    Else
                                        Dim ras As Double
                                        ' ras is the plain 2D distance between consecutive
                                        ' vertices in drawing units, and it is scaled by MASHTAB
                                        ' before the comparison. Example: a 30-unit segment with
                                        ' MASHTAB 2 gives 60, so a DLINAPROLET(12) of 50 fails
                                        ' because 50 <= 60. The first vertex only seeds Point2AA.
                                        ras = Math.Sqrt((Point1AA(0) - Point2AA(0)) * (Point1AA(0) - Point2AA(0)) + (Point1AA(1) - Point2AA(1)) * (Point1AA(1) - Point2AA(1)))
                                        If DLINAPROLET(12) <> 0 Then
                                            If DLINAPROLET(12) <= ras * MASHTAB Then
                                                MsgBox("Длина анкерного пролета не может быть меньше расстояния между опорами!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                                                GoTo metka1
                                            End If
                                        End If
                                    End If
                                    Point2AA(0) = Point1AA(0)
                                    Point2AA(1) = Point1AA(1)

                                Next
                            Else
                                ' This is the same check for AcDb2dPolyline. It steps three values
                                ' per vertex and ignores z.
                                Dim tempi As Integer = Point0A.Length - 1
                                For poz = 0 To tempi Step 3
                                    Point1AA(0) = Point0A(poz)
                                    Point1AA(1) = Point0A(poz + 1)

                                    If poz = 0 Then

                                    Else
                                        Dim ras As Double
                                        ras = Math.Sqrt((Point1AA(0) - Point2AA(0)) * (Point1AA(0) - Point2AA(0)) + (Point1AA(1) - Point2AA(1)) * (Point1AA(1) - Point2AA(1)))
                                        If DLINAPROLET(12) <> 0 Then
                                            If DLINAPROLET(12) <= ras * MASHTAB Then
                                                MsgBox("Длина анкерного пролета не может быть меньше расстояния между опорами!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                                                GoTo metka1
                                            End If
                                        End If
                                    End If
                                    Point2AA(0) = Point1AA(0)
                                    Point2AA(1) = Point1AA(1)
                                Next
                            End If
                        End If
                    Catch ex As Exception

                    End Try


                    Try
                        Dim Point1Aq, Point2Aq As Double()
                        Point1Aq = New Double(2) {}
                        Point2Aq = New Double(2) {}
                        ' RISTONq holds the bearing of the previous segment in radians. Its start
                        ' value 1000 lies outside 0 to 2π, so the first real segment only records
                        ' its bearing and no turn is graded for it.
                        Dim RISTONq As Double = 1000   '+1 предыдущая опора 

                        ' Each pass treats vertex iii/2 as the end of a segment. The turn is
                        ' graded at the previous vertex, between the incoming bearing RISTONq and
                        ' the outgoing bearing Uguo, and is stored in NomOporBlock(iii/2 - 1).
                        ' Example with four vertices (Length 8): iii 0 codes vertex 0 as 3, and
                        ' iii 2 only records a bearing. iii 4 grades vertex 1 and iii 6 grades
                        ' vertex 2, and the statement after the loop codes vertex 3 as 3.
                        If objectname = "AcDbPolyline" Then
                            'Поиск разницы градусов между 2мя опорами в СМЕЖНЫХ ПЕРЕХОДАХ
                            For iii = 0 To Point0A.Length - 1 Step 2
                                Point1Aq(0) = Point0A(iii)
                                Point1Aq(1) = Point0A(iii + 1)

                                Try
                                    If iii = 0 Then
                                        NomOporBlock(0) = 3
                                    Else
                                        ' AngleFromXAxis gives the angle of the segment from the X
                                        ' axis in radians. The tests below turn every bearing into
                                        ' degrees with the factor 180/π and reason about them on a
                                        ' 0 to 360 circle.
                                        Dim Uguo As Double = Activdoc.Utility.AngleFromXAxis(Point2Aq, Point1Aq)
                                        If RISTONq <> 1000 Then
                                            ' This case covers bearing pairs whose plain
                                            ' difference is the turn, so the turn in degrees is
                                            ' |Uguo - RISTONq|·180/π. Example: a bearing of 10°
                                            ' followed by one of 40° gives a 30° turn.
                                            If (RISTONq / Math.PI * 180 >= 90 And Uguo / Math.PI * 180 > 180 And Uguo / Math.PI * 180 <= 270) Or (RISTONq / Math.PI * 180 <= 270 And Uguo / Math.PI * 180 <= 180 And Uguo / Math.PI * 180 >= 90) Or (RISTONq / Math.PI * 180 <= 180 And Uguo / Math.PI * 180 <= 90) Or (RISTONq / Math.PI * 180 >= 180 And Uguo / Math.PI * 180 >= 180) Or (RISTONq / Math.PI * 180 <= 90 And Uguo / Math.PI * 180 <= 270 And Uguo / Math.PI * 180 > 180 And Math.Abs(RISTONq / Math.PI * 180 - Uguo / Math.PI * 180) < 180) Or (RISTONq / Math.PI * 180 > 270 And Uguo / Math.PI * 180 >= 90 And Uguo / Math.PI * 180 < 180 And Math.Abs(RISTONq / Math.PI * 180 - Uguo / Math.PI * 180) < 180) Or (RISTONq / Math.PI * 180 > 180 And Uguo / Math.PI * 180 < 90 And Math.Abs(RISTONq / Math.PI * 180 - Uguo / Math.PI * 180) < 180) Or (RISTONq / Math.PI * 180 < 180 And Uguo / Math.PI * 180 > 270 And Math.Abs(RISTONq / Math.PI * 180 - Uguo / Math.PI * 180) < 180) Then
                                                ' The bands are tested in order, and each later
                                                ' match overwrites the code. A turn up to the row 0
                                                ' limit MassivOpor(0, 5) gives 0. Above that and up
                                                ' to the row 1 limit it gives 1, unless that limit
                                                ' is "-1". Above the row 1 limit and up to the row 2
                                                ' limit it gives 2 when MassivOpor(2, 3) is "1", "2"
                                                ' or "3". Example with limits 15, 45 and 90: a 30°
                                                ' turn gets 1 and a 60° turn gets 2.
                                                If Math.Abs(Uguo - RISTONq) / Math.PI * 180 <= MassivOpor(0, 5) Then
                                                    NomOporBlock(iii / 2 - 1) = 0
                                                End If
                                                ' The code-1 band is skipped when row 1 has no limit
                                                ' text, and a limit of "-1" turns it off as well.
                                                If MassivOpor(1, 5) <> "" Then
                                                    If Math.Abs(Uguo - RISTONq) / Math.PI * 180 > MassivOpor(0, 5) And Math.Abs(Uguo - RISTONq) / Math.PI * 180 <= MassivOpor(1, 5) And MassivOpor(1, 5) <> "-1" Then
                                                        NomOporBlock(iii / 2 - 1) = 1
                                                    End If
                                                End If
                                                If Math.Abs(Uguo - RISTONq) / Math.PI * 180 > MassivOpor(1, 5) And Math.Abs(Uguo - RISTONq) / Math.PI * 180 <= MassivOpor(2, 5) And MassivOpor(2, 3) = "2" Then
                                                    NomOporBlock(iii / 2 - 1) = 2
                                                End If
                                                If Math.Abs(Uguo - RISTONq) / Math.PI * 180 > MassivOpor(1, 5) And Math.Abs(Uguo - RISTONq) / Math.PI * 180 <= MassivOpor(2, 5) And MassivOpor(2, 3) = "1" Then
                                                    NomOporBlock(iii / 2 - 1) = 2
                                                End If
                                                If Math.Abs(Uguo - RISTONq) / Math.PI * 180 > MassivOpor(1, 5) And Math.Abs(Uguo - RISTONq) / Math.PI * 180 <= MassivOpor(2, 5) And MassivOpor(2, 3) = "3" Then
                                                    NomOporBlock(iii / 2 - 1) = 2
                                                End If
                                                ' A turn beyond the row 2 limit is still coded 2,
                                                ' but it also sets numberuzel. That flag stops the
                                                ' run with a message once every vertex has been
                                                ' graded.
                                                If Math.Abs(Uguo - RISTONq) / Math.PI * 180 > MassivOpor(2, 5) Then
                                                    NomOporBlock(iii / 2 - 1) = 2
                                                    numberuzel = 1
                                                End If
                                            End If
                                            ' Here the two bearings straddle 0°, with the outgoing
                                            ' one just past it, so the turn is 2π + Uguo -
                                            ' RISTONq. Example: 350° followed by 20° gives a plain
                                            ' difference of 330°, which is over 180°. The turn is
                                            ' 360 + 20 - 350 = 30°, and it is graded with the same
                                            ' bands as above.
                                            If (RISTONq / Math.PI * 180 > 180 And Uguo / Math.PI * 180 < 90 And Math.Abs(RISTONq / Math.PI * 180 - Uguo / Math.PI * 180) > 180) Or (RISTONq / Math.PI * 180 > 270 And Uguo / Math.PI * 180 >= 90 And Uguo / Math.PI * 180 < 180 And Math.Abs(RISTONq / Math.PI * 180 - Uguo / Math.PI * 180) > 180) Then
                                                If Math.Abs(2 * Math.PI + Uguo - RISTONq) / Math.PI * 180 <= MassivOpor(0, 5) Then
                                                    NomOporBlock(iii / 2 - 1) = 0
                                                End If
                                                If Math.Abs(2 * Math.PI + Uguo - RISTONq) / Math.PI * 180 > MassivOpor(0, 5) And Math.Abs(2 * Math.PI + Uguo - RISTONq) / Math.PI * 180 <= MassivOpor(1, 5) And MassivOpor(1, 5) <> "-1" Then
                                                    NomOporBlock(iii / 2 - 1) = 1
                                                End If
                                                If Math.Abs(2 * Math.PI + Uguo - RISTONq) / Math.PI * 180 > MassivOpor(1, 5) And Math.Abs(2 * Math.PI + Uguo - RISTONq) / Math.PI * 180 <= MassivOpor(2, 5) And MassivOpor(2, 3) = "2" Then
                                                    NomOporBlock(iii / 2 - 1) = 2
                                                End If
                                                If Math.Abs(2 * Math.PI + Uguo - RISTONq) / Math.PI * 180 > MassivOpor(1, 5) And Math.Abs(2 * Math.PI + Uguo - RISTONq) / Math.PI * 180 <= MassivOpor(2, 5) And MassivOpor(2, 3) = "1" Then
                                                    NomOporBlock(iii / 2 - 1) = 2
                                                End If
                                                If Math.Abs(2 * Math.PI + Uguo - RISTONq) / Math.PI * 180 > MassivOpor(1, 5) And Math.Abs(2 * Math.PI + Uguo - RISTONq) / Math.PI * 180 <= MassivOpor(2, 5) And MassivOpor(2, 3) = "3" Then
                                                    NomOporBlock(iii / 2 - 1) = 2
                                                End If
                                                If Math.Abs(2 * Math.PI + Uguo - RISTONq) / Math.PI * 180 > MassivOpor(2, 5) Then
                                                    NomOporBlock(iii / 2 - 1) = 2
                                                    numberuzel = 1
                                                End If
                                            End If
                                            ' This is the mirror case, where the difference is
                                            ' over 180° the other way, and the turn is 2π - Uguo +
                                            ' RISTONq. Example: 10° followed by 350° gives 360 -
                                            ' 350 + 10 = 20°.
                                            If (RISTONq / Math.PI * 180 < 180 And Uguo / Math.PI * 180 > 270 And Math.Abs(RISTONq / Math.PI * 180 - Uguo / Math.PI * 180) > 180) Or (RISTONq / Math.PI * 180 <= 90 And Uguo / Math.PI * 180 <= 270 And Uguo / Math.PI * 180 > 180 And Math.Abs(RISTONq / Math.PI * 180 - Uguo / Math.PI * 180) > 180) Then
                                                If Math.Abs(2 * Math.PI - Uguo + RISTONq) / Math.PI * 180 <= MassivOpor(0, 5) Then
                                                    NomOporBlock(iii / 2 - 1) = 0
                                                End If
                                                If Math.Abs(2 * Math.PI - Uguo + RISTONq) / Math.PI * 180 > MassivOpor(0, 5) And Math.Abs(2 * Math.PI - Uguo + RISTONq) / Math.PI * 180 <= MassivOpor(1, 5) And MassivOpor(1, 5) <> "-1" Then
                                                    NomOporBlock(iii / 2 - 1) = 1
                                                End If
                                                If Math.Abs(2 * Math.PI - Uguo + RISTONq) / Math.PI * 180 > MassivOpor(1, 5) And Math.Abs(2 * Math.PI - Uguo + RISTONq) / Math.PI * 180 <= MassivOpor(2, 5) And MassivOpor(2, 3) = "2" Then
                                                    NomOporBlock(iii / 2 - 1) = 2
                                                End If
                                                If Math.Abs(2 * Math.PI - Uguo + RISTONq) / Math.PI * 180 > MassivOpor(1, 5) And Math.Abs(2 * Math.PI - Uguo + RISTONq) / Math.PI * 180 <= MassivOpor(2, 5) And MassivOpor(2, 3) = "1" Then
                                                    NomOporBlock(iii / 2 - 1) = 2
                                                End If
                                                If Math.Abs(2 * Math.PI - Uguo + RISTONq) / Math.PI * 180 > MassivOpor(1, 5) And Math.Abs(2 * Math.PI - Uguo + RISTONq) / Math.PI * 180 <= MassivOpor(2, 5) And MassivOpor(2, 3) = "3" Then
                                                    NomOporBlock(iii / 2 - 1) = 2
                                                End If
                                                If Math.Abs(2 * Math.PI - Uguo + RISTONq) / Math.PI * 180 > MassivOpor(2, 5) Then
                                                    NomOporBlock(iii / 2 - 1) = 2
                                                    numberuzel = 1
                                                End If
                                            End If
                                        End If

                                        ' The outgoing bearing becomes the incoming one for the
                                        ' next vertex. This also runs on the first real segment,
                                        ' where it replaces the 1000 start value.
                                        RISTONq = Uguo
                                    End If
                                Catch ex As Exception
                                    ' A pole whose turn can't be graded would be drawn as the wrong
                                    ' kind, so the error ends the command before anything is drawn.
                                    Throw
                                End Try

                                ' The current vertex becomes the start of the next segment. Only x
                                ' and y are copied, so AngleFromXAxis always receives these arrays
                                ' with z left at 0.
                                Point2Aq(0) = Point1Aq(0)
                                Point2Aq(1) = Point1Aq(1)
                            Next
                            ' The last vertex is coded 3 after the loop. Length / 2 is a Double
                            ' division in Visual Basic; it is exact here because a pair array has
                            ' even length, and the result becomes an Integer index.
                            NomOporBlock(Point0A.Length / 2 - 1) = 3
                        Else
                            'Поиск разницы градусов между 2мя опорами в СМЕЖНЫХ ПЕРЕХОДАХ

                            For iii = 0 To Point0A.Length - 1 Step 3
                                ' This is the same grading for AcDb2dPolyline. The current vertex
                                ' is iii / 3 and the graded one is iii / 3 - 1; both are exact
                                ' because iii steps by 3.
                                Point1Aq(0) = Point0A(iii)
                                Point1Aq(1) = Point0A(iii + 1)

                                Try
                                    If iii = 0 Then
                                        NomOporBlock(0) = 3
                                    Else

                                        Dim Uguo As Double = Activdoc.Utility.AngleFromXAxis(Point2Aq, Point1Aq)
                                        If RISTONq <> 1000 Then
                                            If (RISTONq / Math.PI * 180 >= 90 And Uguo / Math.PI * 180 > 180 And Uguo / Math.PI * 180 <= 270) Or (RISTONq / Math.PI * 180 <= 270 And Uguo / Math.PI * 180 <= 180 And Uguo / Math.PI * 180 >= 90) Or (RISTONq / Math.PI * 180 <= 180 And Uguo / Math.PI * 180 <= 90) Or (RISTONq / Math.PI * 180 >= 180 And Uguo / Math.PI * 180 >= 180) Or (RISTONq / Math.PI * 180 <= 90 And Uguo / Math.PI * 180 <= 270 And Uguo / Math.PI * 180 > 180 And Math.Abs(RISTONq / Math.PI * 180 - Uguo / Math.PI * 180) < 180) Or (RISTONq / Math.PI * 180 > 270 And Uguo / Math.PI * 180 >= 90 And Uguo / Math.PI * 180 < 180 And Math.Abs(RISTONq / Math.PI * 180 - Uguo / Math.PI * 180) < 180) Or (RISTONq / Math.PI * 180 > 180 And Uguo / Math.PI * 180 < 90 And Math.Abs(RISTONq / Math.PI * 180 - Uguo / Math.PI * 180) < 180) Or (RISTONq / Math.PI * 180 < 180 And Uguo / Math.PI * 180 > 270 And Math.Abs(RISTONq / Math.PI * 180 - Uguo / Math.PI * 180) < 180) Then
                                                If Math.Abs(Uguo - RISTONq) / Math.PI * 180 <= MassivOpor(0, 5) Then
                                                    NomOporBlock(iii / 3 - 1) = 0
                                                End If
                                                If MassivOpor(1, 5) <> "" Then
                                                    If Math.Abs(Uguo - RISTONq) / Math.PI * 180 > MassivOpor(0, 5) And Math.Abs(Uguo - RISTONq) / Math.PI * 180 <= MassivOpor(1, 5) And MassivOpor(1, 5) <> "-1" Then
                                                        NomOporBlock(iii / 3 - 1) = 1
                                                    End If
                                                End If
                                                If Math.Abs(Uguo - RISTONq) / Math.PI * 180 > MassivOpor(1, 5) And Math.Abs(Uguo - RISTONq) / Math.PI * 180 <= MassivOpor(2, 5) And MassivOpor(2, 3) = "2" Then
                                                    NomOporBlock(iii / 3 - 1) = 2
                                                End If
                                                If Math.Abs(Uguo - RISTONq) / Math.PI * 180 > MassivOpor(1, 5) And Math.Abs(Uguo - RISTONq) / Math.PI * 180 <= MassivOpor(2, 5) And MassivOpor(2, 3) = "1" Then
                                                    NomOporBlock(iii / 3 - 1) = 2
                                                End If
                                                If Math.Abs(Uguo - RISTONq) / Math.PI * 180 > MassivOpor(1, 5) And Math.Abs(Uguo - RISTONq) / Math.PI * 180 <= MassivOpor(2, 5) And MassivOpor(2, 3) = "3" Then
                                                    NomOporBlock(iii / 3 - 1) = 2
                                                End If
                                                If Math.Abs(Uguo - RISTONq) / Math.PI * 180 > MassivOpor(2, 5) Then
                                                    NomOporBlock(iii / 3 - 1) = 2
                                                    numberuzel = 1
                                                End If
                                            End If
                                            If (RISTONq / Math.PI * 180 > 180 And Uguo / Math.PI * 180 < 90 And Math.Abs(RISTONq / Math.PI * 180 - Uguo / Math.PI * 180) > 180) Or (RISTONq / Math.PI * 180 > 270 And Uguo / Math.PI * 180 >= 90 And Uguo / Math.PI * 180 < 180 And Math.Abs(RISTONq / Math.PI * 180 - Uguo / Math.PI * 180) > 180) Then
                                                If Math.Abs(2 * Math.PI + Uguo - RISTONq) / Math.PI * 180 <= MassivOpor(0, 5) Then
                                                    NomOporBlock(iii / 3 - 1) = 0
                                                End If
                                                If Math.Abs(2 * Math.PI + Uguo - RISTONq) / Math.PI * 180 > MassivOpor(0, 5) And Math.Abs(2 * Math.PI + Uguo - RISTONq) / Math.PI * 180 <= MassivOpor(1, 5) And MassivOpor(1, 5) <> "-1" Then
                                                    NomOporBlock(iii / 3 - 1) = 1
                                                End If
                                                If Math.Abs(2 * Math.PI + Uguo - RISTONq) / Math.PI * 180 > MassivOpor(1, 5) And Math.Abs(2 * Math.PI + Uguo - RISTONq) / Math.PI * 180 <= MassivOpor(2, 5) And MassivOpor(2, 3) = "2" Then
                                                    NomOporBlock(iii / 3 - 1) = 2
                                                End If
                                                If Math.Abs(2 * Math.PI + Uguo - RISTONq) / Math.PI * 180 > MassivOpor(1, 5) And Math.Abs(2 * Math.PI + Uguo - RISTONq) / Math.PI * 180 <= MassivOpor(2, 5) And MassivOpor(2, 3) = "1" Then
                                                    NomOporBlock(iii / 3 - 1) = 2
                                                End If
                                                If Math.Abs(2 * Math.PI + Uguo - RISTONq) / Math.PI * 180 > MassivOpor(1, 5) And Math.Abs(2 * Math.PI + Uguo - RISTONq) / Math.PI * 180 <= MassivOpor(2, 5) And MassivOpor(2, 3) = "3" Then
                                                    NomOporBlock(iii / 3 - 1) = 2
                                                End If
                                                If Math.Abs(2 * Math.PI + Uguo - RISTONq) / Math.PI * 180 > MassivOpor(2, 5) Then
                                                    NomOporBlock(iii / 3 - 1) = 2
                                                    numberuzel = 1
                                                End If
                                            End If
                                            If (RISTONq / Math.PI * 180 < 180 And Uguo / Math.PI * 180 > 270 And Math.Abs(RISTONq / Math.PI * 180 - Uguo / Math.PI * 180) > 180) Or (RISTONq / Math.PI * 180 <= 90 And Uguo / Math.PI * 180 <= 270 And Uguo / Math.PI * 180 > 180 And Math.Abs(RISTONq / Math.PI * 180 - Uguo / Math.PI * 180) > 180) Then
                                                If Math.Abs(2 * Math.PI - Uguo + RISTONq) / Math.PI * 180 <= MassivOpor(0, 5) Then
                                                    NomOporBlock(iii / 3 - 1) = 0
                                                End If
                                                If Math.Abs(2 * Math.PI - Uguo + RISTONq) / Math.PI * 180 > MassivOpor(0, 5) And Math.Abs(2 * Math.PI - Uguo + RISTONq) / Math.PI * 180 <= MassivOpor(1, 5) And MassivOpor(1, 5) <> "-1" Then
                                                    NomOporBlock(iii / 3 - 1) = 1
                                                End If
                                                If Math.Abs(2 * Math.PI - Uguo + RISTONq) / Math.PI * 180 > MassivOpor(1, 5) And Math.Abs(2 * Math.PI - Uguo + RISTONq) / Math.PI * 180 <= MassivOpor(2, 5) And MassivOpor(2, 3) = "2" Then
                                                    NomOporBlock(iii / 3 - 1) = 2
                                                End If
                                                If Math.Abs(2 * Math.PI - Uguo + RISTONq) / Math.PI * 180 > MassivOpor(1, 5) And Math.Abs(2 * Math.PI - Uguo + RISTONq) / Math.PI * 180 <= MassivOpor(2, 5) And MassivOpor(2, 3) = "1" Then
                                                    NomOporBlock(iii / 3 - 1) = 2
                                                End If
                                                If Math.Abs(2 * Math.PI - Uguo + RISTONq) / Math.PI * 180 > MassivOpor(1, 5) And Math.Abs(2 * Math.PI - Uguo + RISTONq) / Math.PI * 180 <= MassivOpor(2, 5) And MassivOpor(2, 3) = "3" Then
                                                    NomOporBlock(iii / 3 - 1) = 2
                                                End If
                                                If Math.Abs(2 * Math.PI - Uguo + RISTONq) / Math.PI * 180 > MassivOpor(2, 5) Then
                                                    NomOporBlock(iii / 3 - 1) = 2
                                                    numberuzel = 1
                                                End If
                                            End If
                                        End If
                                        RISTONq = Uguo
                                    End If
                                Catch ex As Exception
                                    Throw
                                End Try

                                Point2Aq(0) = Point1Aq(0)
                                Point2Aq(1) = Point1Aq(1)
                            Next
                            ' Length / 3 - 1 is the index of the last vertex when coordinates come
                            ' in triples.
                            NomOporBlock(Point0A.Length / 3 - 1) = 3

                        End If
                    Catch ex As Exception
                        ' A failure anywhere in the grading, including the one rethrown from a
                        ' single vertex, is shown with its message. It ends the run before Form4
                        ' appears.
                        MsgBox("Не удалось определить угол поворота опоры: " & ex.Message, MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                        GoTo metka1
                    End Try

                    ' numberuzel is checked only after every vertex has been graded, so one
                    ' message covers all turns that are too sharp.
                    If numberuzel = 1 Then
                        MsgBox("Угол поворота трассы больше допустимого для опоры!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")

                        GoTo metka1
                    End If


                    ' Form4 holds ProgressBar1, which is set up below. It is closed at the end of
                    ' a successful run and again at metka1.
                    Form4.Show()

                    Try
                        ' Point02 and Point2BB serve here as the corners of a fixed window from 0
                        ' to 10 in drawing units. Both arrays are overwritten with vertex data
                        ' later, and the final zoom uses them again. A failure of this zoom is
                        ' ignored.
                        Point02(0) = 0.0
                        Point02(1) = 0.0
                        Point2BB(0) = 10
                        Point2BB(1) = 10
                        Activdoc.Application.ZoomWindow(Point02, Point2BB)
                    Catch ex As Exception

                    End Try

                    ' F2 is cleared before the thread starts, so only an F2 assigned after this
                    ' point can end the wait below. trd runs Task_A as a background STA thread, so
                    ' it does not keep the process alive on its own.
                    F2 = Nothing

                    trd = New System.Threading.Thread(AddressOf Task_A)
                    trd.IsBackground = True
                    trd.SetApartmentState(Threading.ApartmentState.STA)
                    trd.Start()

                    Try
                        Dim requete As Integer = 0
                        ' While + 1 is always true. The loop spins until F2 is visible. While F2
                        ' is still Nothing, each Visible read throws and is swallowed, so the only
                        ' other exit is the counter passing 10,000,000. The spin runs on the UI
                        ' thread inside this click handler.
                        While + 1
                            Try
                                If F2.Visible = True Then Exit While
                            Catch ex As Exception

                            End Try
                            requete = (requete + 1)
                            If requete > 10000000 Then Exit While
                        End While
                    Catch ex As Exception

                    End Try


                    If objectname = "AcDbPolyline" Then

                        ' The bar maximum is the vertex count. With ComboBox7 at index 2, the
                        ' late-bound ent1.Length divided by DLINAPROLET(0) is used instead when
                        ' that gives a nonzero count. volumprogress is an Integer, so the quotient
                        ' is rounded on assignment. A failed division or conversion leaves it at
                        ' 0.
                        Form4.ProgressBar1.Visible = True
                        Form4.ProgressBar1.Minimum = 0
                        Dim volumprogress As Integer = 0
                        If ComboBox7.SelectedIndex = 2 Then
                            Try
                                volumprogress = ent1.Length / DLINAPROLET(0)
                            Catch ex As Exception

                            End Try
                        End If
                        If volumprogress = 0 Then
                            Form4.ProgressBar1.Maximum = (Point0A.Length / 2)
                        Else
                            Form4.ProgressBar1.Maximum = Convert.ToInt32(Math.Truncate(volumprogress))
                        End If

                        Form4.ProgressBar1.Value = 0
                        Form4.ProgressBar1.Step = 1
                        ' poslnext keeps the offset of the last vertex visited, so the final zoom
                        ' can cover the part drawn even after a cancel. MassDLINAPROLET holds
                        ' stretch lengths, up to 1001 of them, and entries never written stay 0.
                        Dim poslnext As Integer = 0
                        Dim MassDLINAPROLET(1000) As Double


                        'Культяпки-проделки
                        Dim poz245 As Integer = 0
                        ' Before drawing, the segments are summed into stretches. A stretch closes
                        ' at each segment whose end vertex has code 2 or 3, and its length in
                        ' drawing units goes into MassDLINAPROLET. Example: codes 3,0,2,1,3 with
                        ' segment lengths 10,20,30,40 give the stretches 30 and 70.
                        Dim DLINAANKER As Double = 0

                        Try
                            If DLINAPROLET(12) <> 0 Then
                                For poz = 0 To Point0A.Length - 1 Step 2
                                    ' The last vertex has no following segment, so the final
                                    ' segment is rebuilt only to give rasuch a value. The guard
                                    ' below keeps that segment from being counted twice.
                                    If poz = Point0A.Length - 2 Then
                                        Point02(0) = Point0A(Point0A.Length - 4)
                                        Point02(1) = Point0A(Point0A.Length - 3)
                                        Point2BB(0) = Point0A(Point0A.Length - 2)
                                        Point2BB(1) = Point0A(Point0A.Length - 1)
                                    Else
                                        Point02(0) = Point0A(poz)
                                        Point02(1) = Point0A(poz + 1)
                                        Point2BB(0) = Point0A(poz + 2)
                                        Point2BB(1) = Point0A(poz + 3)
                                    End If
                                    Dim rasuch As Double = Math.Sqrt((Point02(0) - Point2BB(0)) * (Point02(0) - Point2BB(0)) + (Point02(1) - Point2BB(1)) * (Point02(1) - Point2BB(1)))
                                    If poz <> Point0A.Length - 2 Then
                                        If NomOporBlock(poz / 2 + 1) = 1 Or NomOporBlock(poz / 2 + 1) = 0 Then
                                            DLINAANKER = DLINAANKER + rasuch
                                        Else
                                            DLINAANKER = DLINAANKER + rasuch
                                            MassDLINAPROLET(poz245) = DLINAANKER
                                            poz245 = poz245 + 1
                                            DLINAANKER = 0
                                        End If
                                    End If
                                Next
                            End If
                        Catch ex As Exception

                        End Try

                        poz245 = 0
                        Dim DLINAPOLNAA As Double = 0
                        Dim DLINAPOLNAAA As Double = MassDLINAPROLET(poz245)
                        ' The first stretch length is snapped down when its fraction is under
                        ' 0.0001. Example: with a scaled span of 50, 100.00003 would give a ratio
                        ' just over 2 and so three pieces. Snapped to 100, it gives exactly two.
                        If DLINAPOLNAAA - Math.Truncate(DLINAPOLNAAA) < 0.0001 Then DLINAPOLNAAA = Math.Truncate(DLINAPOLNAAA)

                        Dim poz234cc As Integer = 0
                        Dim DLINAPOLNAAAaa As Double = 0
                        If DLINAPROLET(12) <> 0 Then
                            ' poz234cc is the ceiling of the stretch length over the scaled anchor
                            ' span, and DLINAPOLNAAAaa is the equal piece length. Example: 130
                            ' over 50 gives 2.6; Fix gives 2, and since that is not whole the
                            ' count becomes 3, with pieces of about 43.33. A stretch of length 0
                            ' gives 0 pieces and a NaN piece length from the Double 0/0.
                            poz234cc = CInt(Fix(DLINAPOLNAAA / (DLINAPROLET(12) * MASHTAB)))
                            If Math.Truncate(DLINAPOLNAAA / (DLINAPROLET(12) * MASHTAB)) <> DLINAPOLNAAA / (DLINAPROLET(12) * MASHTAB) Then poz234cc = poz234cc + 1

                            DLINAPOLNAAAaa = DLINAPOLNAAA / (poz234cc)

                            ' PROVANKER1 receives the piece length, the count, the coordinates,
                            ' the start offset 0, the stretch length and the vertex codes. Each
                            ' later switch to a new stretch repeats this call with the offset of
                            ' the vertex where that stretch begins.
                            PROVANKER1(DLINAPOLNAAAaa, poz234cc, Point0A, 0, DLINAPOLNAAA, NomOporBlock)
                        End If

                        poz245 = 0
                        Dim DLINAPOLNAA1 As Double = 0


                        ' Main pass, one vertex per step. DLINAPOLNAAA is the length still left in
                        ' the current stretch, and DLINAPOLNAA1 is the distance carried toward the
                        ' next inserted point. poz245 indexes MassDLINAPROLET, and poz234cc is the
                        ' number of pieces left in the stretch.
                        For poz = 0 To Point0A.Length - 1 Step 2
                            poslnext = poz

                            Try
                                ' A hidden F2 means the user cancelled. A toast shows and the loop
                                ' ends, continuing at metkaaa. rng.Next(2000, 2000) returns 2000
                                ' and rng.Next(100, 100) returns 100, because Random.Next returns
                                ' the lower bound when both bounds match.
                                If F2.Visible = False Then
                                    Try
                                        Dim ToastWinMain As New ToastForm(rng.Next(2000, 2000), "ОТМЕНЕНО!!!")
                                        ToastWinMain.Height = rng.Next(100, 100)
                                        Dim T = ToastWinMain
                                        T.Show()
                                    Catch ex As Exception

                                    End Try
                                    Exit For
                                End If
                            Catch ex As Exception
                            End Try

                            ' Any exception while handling this vertex is swallowed by the
                            ' matching Catch. The rest of that vertex is skipped and the loop
                            ' moves on to the next one.
                            Try

                                ' The last vertex draws toward a point 10 drawing units past it
                                ' along the final segment. Example: for a final segment from (0,0)
                                ' to (30,0), ras3 is 30, so Point2A = 0 + 30 × 40 / 30 = 40,
                                ' giving (40,0). VIDOP2 is 5 only for this end piece.
                                If poz = Point0A.Length - 2 Then
                                    NomYchOp = MassivOpor(3, 0)
                                    TN(0) = Point0A(poz)
                                    TN(1) = Point0A(poz + 1)
                                    TN(2) = 0
                                    Point02(0) = Point0A(Point0A.Length - 4)
                                    Point02(1) = Point0A(Point0A.Length - 3)
                                    Point2BB(0) = Point0A(Point0A.Length - 2)
                                    Point2BB(1) = Point0A(Point0A.Length - 1)
                                    Dim ras3 As Double
                                    ras3 = Math.Sqrt((Point02(0) - Point2BB(0)) * (Point02(0) - Point2BB(0)) + (Point02(1) - Point2BB(1)) * (Point02(1) - Point2BB(1)))
                                    Point2A(0) = Point02(0) + (Point2BB(0) - Point02(0)) * (ras3 + 10) / ras3
                                    Point2A(1) = Point02(1) + (Point2BB(1) - Point02(1)) * (ras3 + 10) / ras3
                                    Point2A(2) = 0
                                    VIDOP1 = NomOporBlock(poz / 2)
                                    VIDOP2 = 5
                                Else
                                    ' For other vertices, the piece runs to the next vertex, and
                                    ' VIDOP1 and VIDOP2 are the codes of its two ends. NomYchOp
                                    ' keeps whatever value it last received.
                                    TN(0) = Point0A(poz)
                                    TN(1) = Point0A(poz + 1)
                                    TN(2) = 0
                                    Point2A(0) = Point0A(poz + 2)
                                    Point2A(1) = Point0A(poz + 3)
                                    Point2A(2) = 0
                                    VIDOP1 = NomOporBlock(poz / 2)
                                    VIDOP2 = NomOporBlock(poz / 2 + 1)
                                End If

                                ' Splitting only happens with a nonzero anchor span and never on
                                ' the last vertex. Otherwise the segment is drawn whole in the
                                ' final Else.
                                If DLINAPROLET(12) <> 0 And poz <> Point0A.Length - 2 Then

                                    ' Extra points are needed only while the length left in the
                                    ' stretch plus the carried distance is more than the scaled
                                    ' span DLINAPROLET(12) × MASHTAB.
                                    If DLINAPROLET(12) * MASHTAB < DLINAPOLNAAA + DLINAPOLNAA1 Then

                                        Dim rasstoyanieuzla As Double

                                        rasstoyanieuzla = Math.Sqrt((TN(0) - Point2A(0)) * (TN(0) - Point2A(0)) + (TN(1) - Point2A(1)) * (TN(1) - Point2A(1)))

                                        ' A next vertex coded 0 or 1 means the stretch continues
                                        ' through it. Code 2 or 3 means the stretch ends there,
                                        ' which the outer Else handles.
                                        If NomOporBlock(poz / 2 + 1) = 1 Or NomOporBlock(poz / 2 + 1) = 0 Then

                                            ' If this segment does not reach the next piece
                                            ' boundary, it is drawn whole and its length is added
                                            ' to the carried distance. Example: piece length
                                            ' 43.33, carry 0, segment 20: the segment is drawn
                                            ' whole and the carry becomes 20.
                                            If rasstoyanieuzla + DLINAPOLNAA1 < DLINAPOLNAAAaa Then

                                                DLINAPOLNAAA = DLINAPOLNAAA - rasstoyanieuzla

                                                If progIDstr = "AutoCAD.Application" Then
                                                    RISOVANIE1(Activdoc, TN, UGOL, NomYchOp, starBlock, Point2A, MassivStar1, star)
                                                End If
                                                If progIDstr = "NanoCAD.Application" Then
                                                    RISOVANIE1N(Activdoc, TN, UGOL, NomYchOp, starBlock, Point2A, MassivStar1, star)
                                                End If
                                                If progIDstr = "BricscadApp.AcadApplication" Then
                                                    RISOVANIE1B(Activdoc, TN, UGOL, NomYchOp, starBlock, Point2A)
                                                End If

                                                DLINAPOLNAA1 = DLINAPOLNAA1 + rasstoyanieuzla

                                            Else
                                                ' Otherwise the segment is split by a loop of at
                                                ' most poz234cc points. Each point is drawn from TN
                                                ' to a new Point02, and TN then moves to that point.
                                                DLINAPOLNAAA = DLINAPOLNAAA - rasstoyanieuzla


                                                For poz23 = 0 To poz234cc - 1
                                                    Try
                                                        If F2.Visible = False Then
                                                            Try
                                                                Dim ToastWinMain As New ToastForm(rng.Next(2000, 2000), "ОТМЕНЕНО!!!")
                                                                ToastWinMain.Height = rng.Next(100, 100)
                                                                Dim T = ToastWinMain
                                                                T.Show()
                                                            Catch ex As Exception

                                                            End Try
                                                            ' This jump leaves both the piece loop and the
                                                            ' vertex loop and lands at metkaaa, which still runs
                                                            ' the regen, the zoom and the success message.
                                                            GoTo metkaaa
                                                        End If
                                                    Catch ex As Exception

                                                    End Try
                                                    ' The first piece ends at an inserted point (code
                                                    ' 3). Later pieces start at one, and the last piece
                                                    ' of the count ends with the code of the next
                                                    ' vertex.
                                                    If poz23 = 0 Then
                                                        VIDOP2 = 3
                                                    Else
                                                        NomYchOp = MassivOpor(3, 0)
                                                        VIDOP1 = 3
                                                        If poz23 = poz234cc - 1 Then
                                                            VIDOP2 = NomOporBlock(poz / 2 + 1)
                                                        Else
                                                            VIDOP2 = 3
                                                        End If
                                                    End If


                                                    Dim rasproles3 As Double = 0

                                                    If DLINAPOLNAA1 = 0 Then
                                                        Try
                                                            Dim logica11, logica12 As Integer
                                                            ' rasproles3 is the scaled span for a pair of end
                                                            ' codes, taken from DLINAPROLET in either order. The
                                                            ' pairs are 0-0 to entry 0, 1-1 to 1, 3-3 to 2, 2-2
                                                            ' to 3, 0-1 to 4, 0-3 to 5, 0-2 to 6, 1-3 to 7, 1-2
                                                            ' to 8 and 2-3 to 9. With nothing carried, the pair
                                                            ' is an inserted point and the code of the next
                                                            ' vertex.
                                                            logica11 = 3
                                                            logica12 = NomOporBlock(poz / 2 + 1)
                                                            If logica11 = 0 And logica12 = 0 Then
                                                                rasproles3 = DLINAPROLET(0) * MASHTAB
                                                            End If
                                                            If logica11 = 1 And logica12 = 1 Then
                                                                rasproles3 = DLINAPROLET(1) * MASHTAB
                                                            End If
                                                            If logica11 = 2 And logica12 = 2 Then
                                                                rasproles3 = DLINAPROLET(3) * MASHTAB
                                                            End If
                                                            If logica11 = 3 And logica12 = 3 Then
                                                                rasproles3 = DLINAPROLET(2) * MASHTAB
                                                            End If
                                                            If logica11 = 0 And logica12 = 1 Or logica11 = 1 And logica12 = 0 Then
                                                                rasproles3 = DLINAPROLET(4) * MASHTAB
                                                            End If
                                                            If logica11 = 0 And logica12 = 2 Or logica11 = 2 And logica12 = 0 Then
                                                                rasproles3 = DLINAPROLET(6) * MASHTAB
                                                            End If
                                                            If logica11 = 0 And logica12 = 3 Or logica11 = 3 And logica12 = 0 Then
                                                                rasproles3 = DLINAPROLET(5) * MASHTAB
                                                            End If
                                                            If logica11 = 1 And logica12 = 2 Or logica11 = 2 And logica12 = 1 Then
                                                                rasproles3 = DLINAPROLET(8) * MASHTAB
                                                            End If
                                                            If logica11 = 1 And logica12 = 3 Or logica11 = 3 And logica12 = 1 Then
                                                                rasproles3 = DLINAPROLET(7) * MASHTAB
                                                            End If
                                                            If logica11 = 2 And logica12 = 3 Or logica11 = 3 And logica12 = 2 Then
                                                                rasproles3 = DLINAPROLET(9) * MASHTAB
                                                            End If
                                                        Catch ex As Exception

                                                        End Try


                                                        ' If more than one span would remain after a full
                                                        ' piece, the point goes a full piece length along.
                                                        ' Otherwise the rest of the segment is divided
                                                        ' evenly by the span. Example: segment 100, piece
                                                        ' 43.33, span 40: 56.67 > 40, so the point lands
                                                        ' 43.33 from TN and 56.67 remains.
                                                        If rasstoyanieuzla - DLINAPOLNAAAaa > rasproles3 Then
                                                            Point02(0) = TN(0) + (Point2A(0) - TN(0)) * DLINAPOLNAAAaa / rasstoyanieuzla
                                                            Point02(1) = TN(1) + (Point2A(1) - TN(1)) * DLINAPOLNAAAaa / rasstoyanieuzla
                                                            rasstoyanieuzla = rasstoyanieuzla - DLINAPOLNAAAaa

                                                        Else

                                                            ' Even division works as count = ceiling(rest /
                                                            ' span) and span = rest / count, and the point sits
                                                            ' one span short of the segment end. Example: rest
                                                            ' 100 and span 40 give 2.5, rounded up to 3; the
                                                            ' span becomes 33.33, the point is 66.67 from TN,
                                                            ' and 33.33 is left.
                                                            Dim poz234c As Integer = CInt(Fix(rasstoyanieuzla / rasproles3))

                                                            If Math.Truncate(rasstoyanieuzla / rasproles3) <> rasstoyanieuzla / rasproles3 Then poz234c = poz234c + 1
                                                            rasproles3 = rasstoyanieuzla / poz234c


                                                            Point02(0) = TN(0) + (Point2A(0) - TN(0)) * (rasstoyanieuzla - rasproles3) / rasstoyanieuzla
                                                            Point02(1) = TN(1) + (Point2A(1) - TN(1)) * (rasstoyanieuzla - rasproles3) / rasstoyanieuzla
                                                            rasstoyanieuzla = rasproles3
                                                        End If
                                                    Else

                                                        Try
                                                            Dim logica11, logica12 As Integer
                                                            ' With a distance carried, the pair is the code of
                                                            ' the current vertex and an inserted point.
                                                            logica11 = NomOporBlock(poz / 2)
                                                            logica12 = 3
                                                            If logica11 = 0 And logica12 = 0 Then
                                                                rasproles3 = DLINAPROLET(0) * MASHTAB
                                                            End If
                                                            If logica11 = 1 And logica12 = 1 Then
                                                                rasproles3 = DLINAPROLET(1) * MASHTAB
                                                            End If
                                                            If logica11 = 2 And logica12 = 2 Then
                                                                rasproles3 = DLINAPROLET(3) * MASHTAB
                                                            End If
                                                            If logica11 = 3 And logica12 = 3 Then
                                                                rasproles3 = DLINAPROLET(2) * MASHTAB
                                                            End If
                                                            If logica11 = 0 And logica12 = 1 Or logica11 = 1 And logica12 = 0 Then
                                                                rasproles3 = DLINAPROLET(4) * MASHTAB
                                                            End If
                                                            If logica11 = 0 And logica12 = 2 Or logica11 = 2 And logica12 = 0 Then
                                                                rasproles3 = DLINAPROLET(6) * MASHTAB
                                                            End If
                                                            If logica11 = 0 And logica12 = 3 Or logica11 = 3 And logica12 = 0 Then
                                                                rasproles3 = DLINAPROLET(5) * MASHTAB
                                                            End If
                                                            If logica11 = 1 And logica12 = 2 Or logica11 = 2 And logica12 = 1 Then
                                                                rasproles3 = DLINAPROLET(8) * MASHTAB
                                                            End If
                                                            If logica11 = 1 And logica12 = 3 Or logica11 = 3 And logica12 = 1 Then
                                                                rasproles3 = DLINAPROLET(7) * MASHTAB
                                                            End If
                                                            If logica11 = 2 And logica12 = 3 Or logica11 = 3 And logica12 = 2 Then
                                                                rasproles3 = DLINAPROLET(9) * MASHTAB
                                                            End If
                                                        Catch ex As Exception

                                                        End Try


                                                        ' If what is still owed to the piece exceeds one
                                                        ' span, the point goes that far, completing the
                                                        ' piece and clearing the carry. Otherwise the
                                                        ' segment is divided evenly and the point sits one
                                                        ' span from TN. Example: piece 43.33, carry 20, span
                                                        ' 15: 23.33 > 15, so the point is 23.33 along.
                                                        If DLINAPOLNAAAaa - DLINAPOLNAA1 > rasproles3 Then
                                                            Point02(0) = TN(0) + (Point2A(0) - TN(0)) * (DLINAPOLNAAAaa - DLINAPOLNAA1) / rasstoyanieuzla
                                                            Point02(1) = TN(1) + (Point2A(1) - TN(1)) * (DLINAPOLNAAAaa - DLINAPOLNAA1) / rasstoyanieuzla
                                                            rasstoyanieuzla = rasstoyanieuzla - (DLINAPOLNAAAaa - DLINAPOLNAA1)
                                                            DLINAPOLNAA1 = 0
                                                        Else

                                                            Dim poz234c As Integer = CInt(Fix(rasstoyanieuzla / rasproles3))

                                                            If Math.Truncate(rasstoyanieuzla / rasproles3) <> rasstoyanieuzla / rasproles3 Then poz234c = poz234c + 1

                                                            rasproles3 = rasstoyanieuzla / poz234c


                                                            Point02(0) = TN(0) + (Point2A(0) - TN(0)) * rasproles3 / rasstoyanieuzla
                                                            Point02(1) = TN(1) + (Point2A(1) - TN(1)) * rasproles3 / rasstoyanieuzla
                                                            rasstoyanieuzla = rasstoyanieuzla - rasproles3
                                                            DLINAPOLNAA1 = 0
                                                        End If

                                                    End If

                                                    Point02(2) = 0

                                                    ' TN to Point02 is drawn on the host matched by
                                                    ' progIDstr. TN then advances, so the next piece
                                                    ' starts at the inserted point.
                                                    If progIDstr = "AutoCAD.Application" Then
                                                        RISOVANIE1(Activdoc, TN, UGOL, NomYchOp, starBlock, Point02, MassivStar1, star)
                                                    End If

                                                    If progIDstr = "NanoCAD.Application" Then
                                                        RISOVANIE1N(Activdoc, TN, UGOL, NomYchOp, starBlock, Point02, MassivStar1, star)
                                                    End If

                                                    If progIDstr = "BricscadApp.AcadApplication" Then
                                                        RISOVANIE1B(Activdoc, TN, UGOL, NomYchOp, starBlock, Point02)
                                                    End If

                                                    TN(0) = Point02(0)
                                                    TN(1) = Point02(1)
                                                    TN(2) = 0


                                                    ' Once less than a piece length is left, the rest of
                                                    ' the segment is drawn from the last inserted point
                                                    ' to the next vertex, with VIDOP1 set to 3 and
                                                    ' VIDOP2 set to the code of the next vertex. The
                                                    ' loop then exits.
                                                    If rasstoyanieuzla < DLINAPOLNAAAaa Then
                                                        NomYchOp = MassivOpor(3, 0)
                                                        VIDOP1 = 3
                                                        VIDOP2 = NomOporBlock(poz / 2 + 1)
                                                        Point02(0) = Point0A(poz + 2)
                                                        Point02(1) = Point0A(poz + 3)
                                                        Point02(2) = 0


                                                        If progIDstr = "AutoCAD.Application" Then
                                                            RISOVANIE1(Activdoc, TN, UGOL, NomYchOp, starBlock, Point02, MassivStar1, star)
                                                        End If

                                                        If progIDstr = "NanoCAD.Application" Then
                                                            RISOVANIE1N(Activdoc, TN, UGOL, NomYchOp, starBlock, Point02, MassivStar1, star)
                                                        End If

                                                        If progIDstr = "BricscadApp.AcadApplication" Then
                                                            RISOVANIE1B(Activdoc, TN, UGOL, NomYchOp, starBlock, Point02)
                                                        End If


                                                        ' The pieces used here, poz23 + 1, come off the
                                                        ' count, so the next segment of the same stretch
                                                        ' only lays the remainder. Example: with 3 pieces,
                                                        ' an exit on poz23 0 leaves 2.
                                                        poz234cc = poz234cc - poz23 - 1


                                                        ' The carry into the next segment is the leftover
                                                        ' length when that is longer than the span.
                                                        ' Otherwise it is the piece length minus the
                                                        ' leftover.
                                                        If rasstoyanieuzla > rasproles3 Then
                                                            DLINAPOLNAA1 = rasstoyanieuzla
                                                        Else
                                                            DLINAPOLNAA1 = DLINAPOLNAAAaa - rasstoyanieuzla
                                                        End If


                                                        Exit For
                                                    End If

                                                Next

                                            End If


                                        Else
                                            ' The stretch ends at the end vertex of this segment.
                                            ' poz245 moves to the next stored stretch now, and the
                                            ' remaining pieces are laid here. rasproles2 carries
                                            ' any overshoot from an evenly divided piece into the
                                            ' next piece.
                                            poz245 = poz245 + 1
                                            Dim rasproles2 As Double = 0

                                            For poz23 = 0 To poz234cc - 1
                                                If poz23 = 0 Then
                                                    VIDOP2 = 3
                                                Else
                                                    NomYchOp = MassivOpor(3, 0)
                                                    VIDOP1 = 3
                                                    If poz23 = poz234cc - 1 Then
                                                        VIDOP2 = NomOporBlock(poz / 2 + 1)
                                                    Else
                                                        VIDOP2 = 3
                                                    End If
                                                End If

                                                If DLINAPOLNAA1 = 0 Then
                                                    ' Points here are placed at a fraction of TN→Point2A
                                                    ' whose denominator is DLINAPOLNAAA, the stretch
                                                    ' length still left. That length is then reduced by
                                                    ' the distance laid.
                                                    Point02(0) = TN(0) + (Point2A(0) - TN(0)) * (DLINAPOLNAAAaa - rasproles2) / DLINAPOLNAAA
                                                    Point02(1) = TN(1) + (Point2A(1) - TN(1)) * (DLINAPOLNAAAaa - rasproles2) / DLINAPOLNAAA
                                                    DLINAPOLNAAA = DLINAPOLNAAA - (DLINAPOLNAAAaa - rasproles2)
                                                    rasproles2 = 0
                                                Else
                                                    Dim rasproles3 As Double = 0
                                                    Try
                                                        ' This is the same span table, keyed instead by the
                                                        ' VIDOP1 and VIDOP2 values just set for this piece.
                                                        If VIDOP1 = 0 And VIDOP2 = 0 Then
                                                            rasproles3 = DLINAPROLET(0) * MASHTAB
                                                        End If
                                                        If VIDOP1 = 1 And VIDOP2 = 1 Then
                                                            rasproles3 = DLINAPROLET(1) * MASHTAB
                                                        End If
                                                        If VIDOP1 = 2 And VIDOP2 = 2 Then
                                                            rasproles3 = DLINAPROLET(3) * MASHTAB
                                                        End If
                                                        If VIDOP1 = 3 And VIDOP2 = 3 Then
                                                            rasproles3 = DLINAPROLET(2) * MASHTAB
                                                        End If
                                                        If VIDOP1 = 0 And VIDOP2 = 1 Or VIDOP1 = 1 And VIDOP2 = 0 Then
                                                            rasproles3 = DLINAPROLET(4) * MASHTAB
                                                        End If
                                                        If VIDOP1 = 0 And VIDOP2 = 2 Or VIDOP1 = 2 And VIDOP2 = 0 Then
                                                            rasproles3 = DLINAPROLET(6) * MASHTAB
                                                        End If
                                                        If VIDOP1 = 0 And VIDOP2 = 3 Or VIDOP1 = 3 And VIDOP2 = 0 Then
                                                            rasproles3 = DLINAPROLET(5) * MASHTAB
                                                        End If
                                                        If VIDOP1 = 1 And VIDOP2 = 2 Or VIDOP1 = 2 And VIDOP2 = 1 Then
                                                            rasproles3 = DLINAPROLET(8) * MASHTAB
                                                        End If
                                                        If VIDOP1 = 1 And VIDOP2 = 3 Or VIDOP1 = 3 And VIDOP2 = 1 Then
                                                            rasproles3 = DLINAPROLET(7) * MASHTAB
                                                        End If
                                                        If VIDOP1 = 2 And VIDOP2 = 3 Or VIDOP1 = 3 And VIDOP2 = 2 Then
                                                            rasproles3 = DLINAPROLET(9) * MASHTAB
                                                        End If
                                                    Catch ex As Exception

                                                    End Try

                                                    If DLINAPOLNAAAaa - DLINAPOLNAA1 > rasproles3 Then
                                                        Point02(0) = TN(0) + (Point2A(0) - TN(0)) * (DLINAPOLNAAAaa - DLINAPOLNAA1) / DLINAPOLNAAA
                                                        Point02(1) = TN(1) + (Point2A(1) - TN(1)) * (DLINAPOLNAAAaa - DLINAPOLNAA1) / DLINAPOLNAAA
                                                        DLINAPOLNAAA = DLINAPOLNAAA - (DLINAPOLNAAAaa - DLINAPOLNAA1)
                                                        DLINAPOLNAA1 = 0
                                                    Else
                                                        Dim poz234c As Integer = CInt(Fix(rasstoyanieuzla / rasproles3))

                                                        If Math.Truncate(rasstoyanieuzla / rasproles3) <> rasstoyanieuzla / rasproles3 Then poz234c = poz234c + 1

                                                        rasproles3 = rasstoyanieuzla / poz234c

                                                        Point02(0) = TN(0) + (Point2A(0) - TN(0)) * rasproles3 / DLINAPOLNAAA
                                                        Point02(1) = TN(1) + (Point2A(1) - TN(1)) * rasproles3 / DLINAPOLNAAA
                                                        DLINAPOLNAAA = DLINAPOLNAAA - rasproles3
                                                        ' rasproles2 records how far the evenly divided span
                                                        ' overshoots what was owed to the piece. The next
                                                        ' piece laid with nothing carried is shortened by
                                                        ' it.
                                                        rasproles2 = rasproles3 - (DLINAPOLNAAAaa - DLINAPOLNAA1)
                                                        DLINAPOLNAA1 = 0
                                                    End If
                                                End If

                                                Point02(2) = 0
                                                If progIDstr = "AutoCAD.Application" Then
                                                    RISOVANIE1(Activdoc, TN, UGOL, NomYchOp, starBlock, Point02, MassivStar1, star)
                                                End If

                                                If progIDstr = "NanoCAD.Application" Then
                                                    RISOVANIE1N(Activdoc, TN, UGOL, NomYchOp, starBlock, Point02, MassivStar1, star)
                                                End If

                                                If progIDstr = "BricscadApp.AcadApplication" Then
                                                    RISOVANIE1B(Activdoc, TN, UGOL, NomYchOp, starBlock, Point02)
                                                End If

                                                TN(0) = Point02(0)
                                                TN(1) = Point02(1)
                                                TN(2) = 0

                                            Next

                                            ' After the loop, the length, piece count and piece
                                            ' length of the next stretch are loaded. PROVANKER1
                                            ' gets the offset poz + 2, which is the vertex where
                                            ' that stretch begins.
                                            DLINAPOLNAAA = MassDLINAPROLET(poz245)
                                            poz234cc = CInt(Fix(DLINAPOLNAAA / (DLINAPROLET(12) * MASHTAB)))
                                            If Math.Truncate(DLINAPOLNAAA / (DLINAPROLET(12) * MASHTAB)) <> DLINAPOLNAAA / (DLINAPROLET(12) * MASHTAB) Then poz234cc = poz234cc + 1

                                            DLINAPOLNAAAaa = DLINAPOLNAAA / (poz234cc)


                                            PROVANKER1(DLINAPOLNAAAaa, poz234cc, Point0A, poz + 2, DLINAPOLNAAA, NomOporBlock)


                                        End If

                                    Else


                                        ' The stretch fits within one span, so the segment is
                                        ' drawn whole, the next stored stretch is loaded as above
                                        ' and the carry is cleared.
                                        If progIDstr = "AutoCAD.Application" Then
                                            RISOVANIE1(Activdoc, TN, UGOL, NomYchOp, starBlock, Point2A, MassivStar1, star)
                                        End If

                                        If progIDstr = "NanoCAD.Application" Then
                                            RISOVANIE1N(Activdoc, TN, UGOL, NomYchOp, starBlock, Point2A, MassivStar1, star)
                                        End If

                                        If progIDstr = "BricscadApp.AcadApplication" Then
                                            RISOVANIE1B(Activdoc, TN, UGOL, NomYchOp, starBlock, Point2A)
                                        End If


                                        poz245 = poz245 + 1

                                        DLINAPOLNAAA = MassDLINAPROLET(poz245)
                                        poz234cc = CInt(Fix(DLINAPOLNAAA / (DLINAPROLET(12) * MASHTAB)))
                                        If Math.Truncate(DLINAPOLNAAA / (DLINAPROLET(12) * MASHTAB)) <> DLINAPOLNAAA / (DLINAPROLET(12) * MASHTAB) Then poz234cc = poz234cc + 1

                                        DLINAPOLNAAAaa = DLINAPOLNAAA / (poz234cc)

                                        PROVANKER1(DLINAPOLNAAAaa, poz234cc, Point0A, poz + 2, DLINAPOLNAAA, NomOporBlock)

                                        DLINAPOLNAA1 = 0
                                    End If
                                Else
                                    ' With no anchor span, or on the last vertex, the piece goes
                                    ' straight to Point2A, which is either the next vertex or the
                                    ' point past the end.
                                    If progIDstr = "AutoCAD.Application" Then
                                        RISOVANIE1(Activdoc, TN, UGOL, NomYchOp, starBlock, Point2A, MassivStar1, star)
                                    End If

                                    If progIDstr = "NanoCAD.Application" Then
                                        RISOVANIE1N(Activdoc, TN, UGOL, NomYchOp, starBlock, Point2A, MassivStar1, star)
                                    End If

                                    If progIDstr = "BricscadApp.AcadApplication" Then
                                        RISOVANIE1B(Activdoc, TN, UGOL, NomYchOp, starBlock, Point2A)
                                    End If

                                End If
                            Catch ex As Exception
                            End Try

                        Next

' This point is reached after the vertex loop or on a cancel inside the piece loop. The zoom
' window runs from the first vertex to poslnext, so after a cancel it spans only the part reached.
metkaaa:

                        Point02(0) = Point0A(0)
                        Point02(1) = Point0A(1)
                        Point2BB(0) = Point0A(poslnext)
                        Point2BB(1) = Point0A(poslnext + 1)


                    Else

                        ' AcDb2dPolyline goes through the same steps with stride 3.
                        Form4.ProgressBar1.Visible = True
                        Form4.ProgressBar1.Minimum = 0
                        Dim volumprogress As Integer = 0
                        If ComboBox7.SelectedIndex = 2 Then
                            Try
                                volumprogress = ent1.Length / DLINAPROLET(0)
                            Catch ex As Exception

                            End Try
                        End If
                        If volumprogress = 0 Then
                            ' The default maximum counts vertices as triples. The index 2 override
                            ' works the same as in the stride-2 path.
                            Form4.ProgressBar1.Maximum = (Point0A.Length / 3)
                        Else
                            Form4.ProgressBar1.Maximum = Convert.ToInt32(Math.Truncate(volumprogress))
                        End If

                        Form4.ProgressBar1.Value = 0
                        Form4.ProgressBar1.Step = 1
                        Dim poslnext As Integer = 0
                        Dim MassDLINAPROLET(1000) As Double


                        'Культяпки-проделки
                        Dim poz245 As Integer = 0
                        Dim DLINAANKER As Double = 0

                        Try
                            If DLINAPROLET(12) <> 0 Then
                                ' This is the same stretch pre-pass with stride 3. The next vertex
                                ' is read at poz + 3 and poz + 4, and the final pass rebuilds the
                                ' last segment from the offsets Length - 6 and Length - 3.
                                For poz = 0 To Point0A.Length - 1 Step 3
                                    If poz = Point0A.Length - 3 Then
                                        Point02(0) = Point0A(Point0A.Length - 6)
                                        Point02(1) = Point0A(Point0A.Length - 5)
                                        Point2BB(0) = Point0A(Point0A.Length - 3)
                                        Point2BB(1) = Point0A(Point0A.Length - 2)
                                    Else
                                        Point02(0) = Point0A(poz)
                                        Point02(1) = Point0A(poz + 1)
                                        Point2BB(0) = Point0A(poz + 3)
                                        Point2BB(1) = Point0A(poz + 4)
                                    End If
                                    Dim rasuch As Double = Math.Sqrt((Point02(0) - Point2BB(0)) * (Point02(0) - Point2BB(0)) + (Point02(1) - Point2BB(1)) * (Point02(1) - Point2BB(1)))
                                    If poz <> Point0A.Length - 3 Then
                                        If NomOporBlock(poz / 3 + 1) = 1 Or NomOporBlock(poz / 3 + 1) = 0 Then
                                            DLINAANKER = DLINAANKER + rasuch
                                        Else
                                            DLINAANKER = DLINAANKER + rasuch
                                            MassDLINAPROLET(poz245) = DLINAANKER
                                            poz245 = poz245 + 1
                                            DLINAANKER = 0
                                        End If
                                    End If
                                Next
                            End If
                        Catch ex As Exception

                        End Try

                        poz245 = 0
                        Dim DLINAPOLNAA1 As Double = 0
                        ' Unlike the stride-2 path, the first stretch length is used without the
                        ' 0.0001 snap. A length slightly over a whole multiple of the span
                        ' therefore gets one more piece. The count and piece length follow the
                        ' same ceiling rule.
                        Dim DLINAPOLNAAA As Double = MassDLINAPROLET(poz245)
                        Dim poz234cc As Integer = 0
                        Dim DLINAPOLNAAAaa As Double = 0

                        If DLINAPROLET(12) <> 0 Then
                            poz234cc = CInt(Fix(DLINAPOLNAAA / (DLINAPROLET(12) * MASHTAB)))
                            If Math.Truncate(DLINAPOLNAAA / (DLINAPROLET(12) * MASHTAB)) <> DLINAPOLNAAA / (DLINAPROLET(12) * MASHTAB) Then poz234cc = poz234cc + 1

                            DLINAPOLNAAAaa = DLINAPOLNAAA / poz234cc

                            PROVANKER1(DLINAPOLNAAAaa, poz234cc, Point0A, 0, DLINAPOLNAAA, NomOporBlock)
                        End If


                        ' Main pass for triples. DLINAPOLNAAA, DLINAPOLNAA1, poz245 and poz234cc
                        ' play the same roles as in the stride-2 pass.
                        For poz = 0 To Point0A.Length - 1 Step 3
                            poslnext = poz
                            Try
                                If F2.Visible = False Then
                                    Try
                                        Dim ToastWinMain As New ToastForm(rng.Next(2000, 2000), "ОТМЕНЕНО!!!")
                                        ToastWinMain.Height = rng.Next(100, 100)
                                        Dim T = ToastWinMain
                                        T.Show()
                                    Catch ex As Exception

                                    End Try

                                    Exit For
                                End If
                            Catch ex As Exception

                            End Try

                            Try

                                ' Length - 6 and Length - 5 are x and y of the second-to-last
                                ' vertex, and Length - 3 and Length - 2 those of the last. The
                                ' extension point again lies 10 drawing units past the end.
                                If poz = Point0A.Length - 3 Then
                                    NomYchOp = MassivOpor(3, 0)
                                    TN(0) = Point0A(poz)
                                    TN(1) = Point0A(poz + 1)
                                    TN(2) = 0
                                    Point02(0) = Point0A(Point0A.Length - 6)
                                    Point02(1) = Point0A(Point0A.Length - 5)
                                    Point2BB(0) = Point0A(Point0A.Length - 3)
                                    Point2BB(1) = Point0A(Point0A.Length - 2)
                                    Dim ras3 As Double
                                    ras3 = Math.Sqrt((Point02(0) - Point2BB(0)) * (Point02(0) - Point2BB(0)) + (Point02(1) - Point2BB(1)) * (Point02(1) - Point2BB(1)))
                                    Point2A(0) = Point02(0) + (Point2BB(0) - Point02(0)) * (ras3 + 10) / ras3
                                    Point2A(1) = Point02(1) + (Point2BB(1) - Point02(1)) * (ras3 + 10) / ras3
                                    Point2A(2) = 0
                                    VIDOP1 = NomOporBlock(poz / 3)
                                    VIDOP2 = 5
                                Else
                                    TN(0) = Point0A(poz)
                                    TN(1) = Point0A(poz + 1)
                                    TN(2) = 0
                                    Point2A(0) = Point0A(poz + 3)
                                    Point2A(1) = Point0A(poz + 4)
                                    Point2A(2) = 0
                                    VIDOP1 = NomOporBlock(poz / 3)
                                    VIDOP2 = NomOporBlock(poz / 3 + 1)
                                End If

                                If DLINAPROLET(12) <> 0 And poz <> Point0A.Length - 3 Then

                                    If DLINAPROLET(12) * MASHTAB < DLINAPOLNAAA + DLINAPOLNAA1 Then

                                        If NomOporBlock(poz / 3 + 1) = 1 Or NomOporBlock(poz / 3 + 1) = 0 Then

                                            Dim rasstoyanieuzla As Double = Math.Sqrt((TN(0) - Point2A(0)) * (TN(0) - Point2A(0)) + (TN(1) - Point2A(1)) * (TN(1) - Point2A(1)))

                                            ' As in the stride-2 pass, a segment that falls short
                                            ' of the next piece boundary is drawn whole and added
                                            ' to the carry.
                                            If rasstoyanieuzla + DLINAPOLNAA1 < DLINAPOLNAAAaa Then

                                                DLINAPOLNAAA = DLINAPOLNAAA - rasstoyanieuzla

                                                If progIDstr = "AutoCAD.Application" Then
                                                    RISOVANIE1(Activdoc, TN, UGOL, NomYchOp, starBlock, Point2A, MassivStar1, star)
                                                End If
                                                If progIDstr = "NanoCAD.Application" Then
                                                    RISOVANIE1N(Activdoc, TN, UGOL, NomYchOp, starBlock, Point2A, MassivStar1, star)
                                                End If
                                                If progIDstr = "BricscadApp.AcadApplication" Then
                                                    RISOVANIE1B(Activdoc, TN, UGOL, NomYchOp, starBlock, Point2A)
                                                End If

                                                DLINAPOLNAA1 = DLINAPOLNAA1 + rasstoyanieuzla

                                            Else
                                                DLINAPOLNAAA = DLINAPOLNAAA - rasstoyanieuzla
                                                For poz23 = 0 To poz234cc - 1

                                                    ' In this pass each inserted point goes a full piece
                                                    ' length, or what is still owed to the piece when a
                                                    ' distance is carried. There is no span-table
                                                    ' fallback.
                                                    If DLINAPOLNAA1 = 0 Then
                                                        Point02(0) = TN(0) + (Point2A(0) - TN(0)) * DLINAPOLNAAAaa / rasstoyanieuzla
                                                        Point02(1) = TN(1) + (Point2A(1) - TN(1)) * DLINAPOLNAAAaa / rasstoyanieuzla
                                                        rasstoyanieuzla = rasstoyanieuzla - DLINAPOLNAAAaa
                                                    Else

                                                        Point02(0) = TN(0) + (Point2A(0) - TN(0)) * (DLINAPOLNAAAaa - DLINAPOLNAA1) / rasstoyanieuzla
                                                        Point02(1) = TN(1) + (Point2A(1) - TN(1)) * (DLINAPOLNAAAaa - DLINAPOLNAA1) / rasstoyanieuzla
                                                        rasstoyanieuzla = rasstoyanieuzla - (DLINAPOLNAAAaa - DLINAPOLNAA1)
                                                        DLINAPOLNAA1 = 0
                                                    End If

                                                    Point02(2) = 0
                                                    ' VIDOP2 becomes 3 for the first piece. Later pieces
                                                    ' set VIDOP1 to 3, and except on the last piece of
                                                    ' the count they leave VIDOP2 at that 3.
                                                    If poz23 = 0 Then
                                                        VIDOP2 = 3
                                                    Else
                                                        NomYchOp = MassivOpor(3, 0)
                                                        VIDOP1 = 3
                                                        If poz23 = poz234cc - 1 Then
                                                            VIDOP2 = NomOporBlock(poz / 3 + 1)
                                                        Else
                                                            VIDOP1 = 3
                                                        End If
                                                    End If


                                                    If progIDstr = "AutoCAD.Application" Then
                                                        RISOVANIE1(Activdoc, TN, UGOL, NomYchOp, starBlock, Point02, MassivStar1, star)
                                                    End If

                                                    If progIDstr = "NanoCAD.Application" Then
                                                        RISOVANIE1N(Activdoc, TN, UGOL, NomYchOp, starBlock, Point02, MassivStar1, star)
                                                    End If

                                                    If progIDstr = "BricscadApp.AcadApplication" Then
                                                        RISOVANIE1B(Activdoc, TN, UGOL, NomYchOp, starBlock, Point02)
                                                    End If

                                                    TN(0) = Point02(0)
                                                    TN(1) = Point02(1)
                                                    TN(2) = 0


                                                    If rasstoyanieuzla < DLINAPOLNAAAaa Then
                                                        NomYchOp = MassivOpor(3, 0)
                                                        VIDOP1 = 3
                                                        VIDOP2 = NomOporBlock(poz / 3 + 1)
                                                        Point02(0) = Point0A(poz + 3)
                                                        Point02(1) = Point0A(poz + 4)
                                                        Point02(2) = 0


                                                        If progIDstr = "AutoCAD.Application" Then
                                                            RISOVANIE1(Activdoc, TN, UGOL, NomYchOp, starBlock, Point02, MassivStar1, star)
                                                        End If

                                                        If progIDstr = "NanoCAD.Application" Then
                                                            RISOVANIE1N(Activdoc, TN, UGOL, NomYchOp, starBlock, Point02, MassivStar1, star)
                                                        End If

                                                        If progIDstr = "BricscadApp.AcadApplication" Then
                                                            RISOVANIE1B(Activdoc, TN, UGOL, NomYchOp, starBlock, Point02)
                                                        End If

                                                        poz234cc = poz234cc - poz23 - 1

                                                        ' The leftover past the last inserted point becomes
                                                        ' the carry into the next segment, with no
                                                        ' comparison against a span.
                                                        DLINAPOLNAA1 = rasstoyanieuzla

                                                        Exit For
                                                    End If

                                                Next

                                            End If

                                        Else
                                            ' The stretch ends at this vertex. Pieces are laid
                                            ' along TN→Point2A with the remaining stretch length
                                            ' as the denominator, and then the next stretch is
                                            ' loaded. This branch makes no PROVANKER1 call.
                                            poz245 = poz245 + 1

                                            For poz23 = 0 To poz234cc - 1

                                                If DLINAPOLNAA1 = 0 Then
                                                    Point02(0) = TN(0) + (Point2A(0) - TN(0)) * DLINAPOLNAAAaa / DLINAPOLNAAA
                                                    Point02(1) = TN(1) + (Point2A(1) - TN(1)) * DLINAPOLNAAAaa / DLINAPOLNAAA
                                                    DLINAPOLNAAA = DLINAPOLNAAA - DLINAPOLNAAAaa

                                                Else
                                                    Point02(0) = TN(0) + (Point2A(0) - TN(0)) * (DLINAPOLNAAAaa - DLINAPOLNAA1) / DLINAPOLNAAA
                                                    Point02(1) = TN(1) + (Point2A(1) - TN(1)) * (DLINAPOLNAAAaa - DLINAPOLNAA1) / DLINAPOLNAAA
                                                    DLINAPOLNAAA = DLINAPOLNAAA - (DLINAPOLNAAAaa - DLINAPOLNAA1)
                                                    DLINAPOLNAA1 = 0
                                                End If

                                                Point02(2) = 0
                                                If poz23 = 0 Then
                                                    VIDOP2 = 3
                                                Else

                                                    NomYchOp = MassivOpor(3, 0)
                                                    VIDOP1 = 3
                                                    If poz23 = poz234cc - 1 Then
                                                        VIDOP2 = NomOporBlock(poz / 3 + 1)
                                                    Else
                                                        VIDOP1 = 3
                                                    End If

                                                End If


                                                If progIDstr = "AutoCAD.Application" Then
                                                    RISOVANIE1(Activdoc, TN, UGOL, NomYchOp, starBlock, Point02, MassivStar1, star)
                                                End If

                                                If progIDstr = "NanoCAD.Application" Then
                                                    RISOVANIE1N(Activdoc, TN, UGOL, NomYchOp, starBlock, Point02, MassivStar1, star)
                                                End If

                                                If progIDstr = "BricscadApp.AcadApplication" Then
                                                    RISOVANIE1B(Activdoc, TN, UGOL, NomYchOp, starBlock, Point02)
                                                End If

                                                TN(0) = Point02(0)
                                                TN(1) = Point02(1)
                                                TN(2) = 0

                                            Next

                                            DLINAPOLNAAA = MassDLINAPROLET(poz245)
                                            poz234cc = CInt(Fix(DLINAPOLNAAA / (DLINAPROLET(12) * MASHTAB)))
                                            If Math.Truncate(DLINAPOLNAAA / (DLINAPROLET(12) * MASHTAB)) <> DLINAPOLNAAA / (DLINAPROLET(12) * MASHTAB) Then poz234cc = poz234cc + 1

                                            DLINAPOLNAAAaa = DLINAPOLNAAA / poz234cc

                                        End If

                                    Else


                                        ' The stretch fits, so the segment is drawn whole, the
                                        ' next stretch is loaded and PROVANKER1 gets the offset
                                        ' poz + 3.
                                        If progIDstr = "AutoCAD.Application" Then
                                            RISOVANIE1(Activdoc, TN, UGOL, NomYchOp, starBlock, Point2A, MassivStar1, star)
                                        End If

                                        If progIDstr = "NanoCAD.Application" Then
                                            RISOVANIE1N(Activdoc, TN, UGOL, NomYchOp, starBlock, Point2A, MassivStar1, star)
                                        End If

                                        If progIDstr = "BricscadApp.AcadApplication" Then
                                            RISOVANIE1B(Activdoc, TN, UGOL, NomYchOp, starBlock, Point2A)
                                        End If
                                        poz245 = poz245 + 1

                                        DLINAPOLNAAA = MassDLINAPROLET(poz245)
                                        poz234cc = CInt(Fix(DLINAPOLNAAA / (DLINAPROLET(12) * MASHTAB)))
                                        If Math.Truncate(DLINAPOLNAAA / (DLINAPROLET(12) * MASHTAB)) <> DLINAPOLNAAA / (DLINAPROLET(12) * MASHTAB) Then poz234cc = poz234cc + 1

                                        DLINAPOLNAAAaa = DLINAPOLNAAA / poz234cc

                                        PROVANKER1(DLINAPOLNAAAaa, poz234cc, Point0A, poz + 3, DLINAPOLNAAA, NomOporBlock)

                                    End If


                                Else


                                    ' With no anchor span, or on the last vertex, the segment is
                                    ' drawn whole. The stretch bookkeeping after it still divides
                                    ' by DLINAPROLET(12) × MASHTAB. When that is 0, any exception
                                    ' lands in the per-vertex Catch after the segment is drawn.
                                    If progIDstr = "AutoCAD.Application" Then
                                        RISOVANIE1(Activdoc, TN, UGOL, NomYchOp, starBlock, Point2A, MassivStar1, star)
                                    End If

                                    If progIDstr = "NanoCAD.Application" Then
                                        RISOVANIE1N(Activdoc, TN, UGOL, NomYchOp, starBlock, Point2A, MassivStar1, star)
                                    End If

                                    If progIDstr = "BricscadApp.AcadApplication" Then
                                        RISOVANIE1B(Activdoc, TN, UGOL, NomYchOp, starBlock, Point2A)
                                    End If
                                    poz245 = poz245 + 1

                                    DLINAPOLNAAA = MassDLINAPROLET(poz245)
                                    poz234cc = CInt(Fix(DLINAPOLNAAA / (DLINAPROLET(12) * MASHTAB)))
                                    If Math.Truncate(DLINAPOLNAAA / (DLINAPROLET(12) * MASHTAB)) <> DLINAPOLNAAA / (DLINAPROLET(12) * MASHTAB) Then poz234cc = poz234cc + 1

                                    DLINAPOLNAAAaa = DLINAPOLNAAA / poz234cc

                                    ' PROVANKER1 is not called for the last vertex, since no
                                    ' stretch starts there.
                                    If poz <> Point0A.Length - 3 Then
                                        PROVANKER1(DLINAPOLNAAAaa, poz234cc, Point0A, poz + 3, DLINAPOLNAAA, NomOporBlock)
                                    End If

                                    DLINAPOLNAA1 = 0

                                End If
                            Catch ex As Exception
                            End Try

                        Next

                        ' The zoom corners are the first vertex and the last vertex offset visited
                        ' in this pass.
                        Point02(0) = Point0A(0)
                        Point02(1) = Point0A(1)
                        Point2BB(0) = Point0A(poslnext)
                        Point2BB(1) = Point0A(poslnext + 1)

                    End If


                    ' A regen is sent for the Bricscad and AutoCAD progIDs, each with its own
                    ' command text; the NanoCAD progID gets none. Failures are ignored.
                    Try
                        If progIDstr = "BricscadApp.AcadApplication" Then
                            Dim commandebb As String = "REGEN "
                            Activdoc.SendCommand(commandebb & vbCr)

                        ElseIf progIDstr = "AutoCAD.Application" Then
                            Dim command As String = "_REGEN"
                            Activdoc.SendCommand(command & vbCr)
                        Else

                        End If
                    Catch ex As Exception

                    End Try


                    ' This zoom is outside any Try. A failure here goes to the outer Catch and
                    ' shows the select-a-polyline toast instead of the success message.
                    Activdoc.Application.ZoomWindow(Point02, Point2BB)
                    Try
                        ' The thread is aborted and Form4 closed here, and metka1 repeats both
                        ' inside Try blocks.
                        trd.Abort()
                    Catch ex As Exception
                    End Try
                    Form4.Close()
                    OKOF = 0
                    MsgBox("Команда выполнена УСПЕШНО!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Information, "Сообщение")

                Else
                    ' Any entity other than the two polyline types gets the same toast as a failed
                    ' pick and leaves through metka1.
                    Try
                        Dim ToastWinMain As New ToastForm(rng.Next(2000, 2000), "Выберите полилинию!!!")
                        ToastWinMain.Height = rng.Next(100, 100)
                        Dim T = ToastWinMain
                        T.Show()
                    Catch ex As Exception

                    End Try

                    GoTo metka1
                End If

            End If

        Catch ex As Exception
            ' This is the same toast the non-polyline branch shows, so a failed pick, a wrong
            ' entity and any other escaped error all look alike to the user.
            Try
                Dim ToastWinMain As New ToastForm(rng.Next(2000, 2000), "Выберите полилинию!!!")
                ToastWinMain.Height = rng.Next(100, 100)
                Dim T = ToastWinMain
                T.Show()
            Catch ex1 As Exception

            End Try
        End Try
' This is the common exit. It is reached by every GoTo metka1, after the outer Catch and at the
' end of a successful run.
metka1:

        Try
            ' The Try also covers a trd that is Nothing because no thread was started in this run.
            trd.Abort()
        Catch ex As Exception
        End Try
        Try
            Form4.Close()
        Catch ex As Exception
        End Try

        ' MyBase.Show undoes the Me.Hide above. On exits taken before the hide there is nothing to
        ' undo.
        MyBase.Show()

' This label is reached only from the FunCAD check near the top, and it skips the metka1 cleanup.
none:
    End Sub
End Class

' Snaps this dialog to the edges of its monitor's working area while it is being moved, tints its
' background from a shared style setting, and on its button re-divides a chosen stretch of a
' lighting line into intermediate points. The stretch runs between the two point numbers picked in
' ComboBox1 and ComboBox2. Rows of Освещение.DataGridView1 hold the points: column 1's Tag has the
' handle of each point's drawing block, column 0's Tag has a frozen flag and column 2 has the
' support mark. The button handler deletes unfrozen points inside the stretch, checks each
' remaining support mark against Form1.MassivOpor, then walks each span that starts at the
' stretch's first point or at a frozen point and inserts point blocks and grid rows along it,
' sized from Form1.DLINAPROLET and Form1.MASHTAB. Finally it renumbers every row and block, zooms
' to the reworked area and closes.
Imports System.Runtime.InteropServices

Public Class Освещение_разбить
    ''' <summary>
    ''' Added to every MsgBox style in this class; the value equals MsgBoxStyle.SystemModal, which
    ''' keeps the message box above other windows.
    ''' </summary>
    Const TopMostMsg As Integer = &H1000

    ''' <summary>
    ''' Used only for the toast's two numbers; each Next call passes equal bounds, and Random.Next
    ''' then returns that bound, so the values are always 2000 and 100.
    ''' </summary>
    Dim rng As New Random()
    ''' <summary>
    ''' Snap threshold in pixels: an edge within this distance of the working area's edge, or past
    ''' it, is pulled onto that edge.
    ''' </summary>
    Const DISTANCE As Integer = 10

    ''' <summary>
    ''' Edits the proposed position in place inside the message's lParam block before MyBase.WndProc
    ''' runs, so default processing applies the rewritten coordinates.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        Const WM_MOVING As Integer = &H46

        ' Snapping applies only to message &H46 and only while Первоначальная.OKNO is 1; And
        ' evaluates both operands every time.
        If m.Msg = WM_MOVING And Первоначальная.OKNO = 1 Then
            ' lParam points at a structure that starts with two pointer-sized fields; the four
            ' Int32 values after them are read as X, Y, Width and Height, which is why the offset
            ' is IntPtr.Size * 2 in both 32- and 64-bit processes.
            Dim rect As Rectangle = CType(Marshal.PtrToStructure((IntPtr.Size * 2) + m.LParam, GetType(Rectangle)), Rectangle)

            ' WorkingArea excludes the taskbar, so the window snaps to the usable region of the
            ' monitor that holds most of the proposed rectangle.
            Dim screen As Rectangle = Windows.Forms.Screen.FromRectangle(rect).WorkingArea
            ' A position on no screen at all, such as the one proposed on minimize, is left as is.
            If Windows.Forms.Screen.FromRectangle(rect).Bounds.IntersectsWith(rect) Then
            ' Left edge: with Left 0 and X 7, 7 <= 10, so X is rewritten to 0; an X of -30 is also
            ' pulled back to 0.
            If rect.X <= screen.Left + DISTANCE Then Marshal.WriteInt32(m.LParam, IntPtr.Size * 2, screen.Left)
            ' Checked after the left edge, so for a window nearly as wide as the working area both
            ' tests fire and the right-aligned X, written last, wins. Example: Right 1920, width
            ' 800, X 1115 gives 1915 >= 1910, so X becomes 1120.
            If rect.X + rect.Width >= screen.Right - DISTANCE Then Marshal.WriteInt32(m.LParam, IntPtr.Size * 2, screen.Right - rect.Width)

            ' Same rule vertically; Y is the Int32 four bytes after X.
            If rect.Y <= screen.Top + DISTANCE Then Marshal.WriteInt32(m.LParam, IntPtr.Size * 2 + 4, screen.Top)
            If rect.Y + rect.Height >= screen.Bottom - DISTANCE Then Marshal.WriteInt32(m.LParam, IntPtr.Size * 2 + 4, screen.Bottom - rect.Height)
            End If
        End If

        ' Default processing reads the edited structure, so the snapped coordinates take effect.
        MyBase.WndProc(m)

    End Sub
    ''' <summary>
    ''' The background follows the shared style code Первоначальная.STILLEPRPO: 1 gives dark grey, 2
    ''' gives maroon, and 0 or any other value keeps the designer colour. Any exception is
    ''' swallowed, so loading does not fail here.
    ''' </summary>
    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            If Первоначальная.STILLEPRPO = 0 Then
            End If
            If Первоначальная.STILLEPRPO = 1 Then
                Me.BackColor = Color.FromArgb(64, 64, 64)
            End If
            If Первоначальная.STILLEPRPO = 2 Then
                Me.BackColor = Color.Maroon
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Runs confirmation and input checks, deletes the old unfrozen points, validates support
    ''' marks, inserts new points span by span, then renumbers and zooms. Each stage has its own
    ''' Try, so a swallowed failure in one stage still lets later stages run. A failed validation
    ''' leaves the sub before anything is inserted.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Try
            Dim zag, tips As String, STIL As MsgBoxStyle, METKA As MsgBoxResult
            zag = "Вы уверены, что хотите разбить участок???"
            STIL = vbYesNoCancel
            tips = "Сообщение"
            ' The style is Yes/No/Cancel plus the question icon plus the system-modal flag.
            METKA = MsgBox(zag, STIL + vbQuestion + TopMostMsg, tips)
            ' Only Yes continues. Abort and Ignore cannot come from a Yes/No/Cancel box, so
            ' testing them has no effect.
            If METKA = vbCancel Or METKA = vbAbort Or METKA = vbIgnore Or METKA = vbNo Then Exit Sub
            Try
                ' The start must come before the end in list order, and equal indices are rejected
                ' too. If reading the indices throws, the check is skipped silently and the run
                ' goes on.
                If ComboBox1.SelectedIndex < ComboBox2.SelectedIndex Then
                Else
                    MsgBox("Участок д.б. от меньшей точки к большей!!!", vbCritical + vbOKOnly + TopMostMsg, "Ошибка")
                    Exit Sub
                End If
            Catch ex As Exception
            End Try

            Dim OTKAT As Integer
            OTKAT = 0
            ' OTKAT is passed ByRef and comes back as 1 when Form1.FunCADminus refuses the run,
            ' which ends the handler before the drawing is touched.
            Form1.FunCADminus(OTKAT, Освещение.AcadApp)
            If OTKAT = 1 Then Exit Sub

            ' Activation brings the stored document forward for the edits below and also detects a
            ' closed document, because activation then throws and the run stops with a message.
            Try
                Освещение.Activdoc.Activate()
            Catch ex As Exception
                MsgBox("Файл был закрыт!!!", vbCritical + vbOKOnly + TopMostMsg, "Ошибка")
                Exit Sub
            End Try
            ' Late-bound holder for blocks fetched by handle, used first for deletion and later
            ' for renumbering.
            Dim LastEnt_LINE_000 As Object = New Object
            Try
                ' Walks the rows backwards, so RemoveAt does not shift rows that are still to be
                ' visited.
                For n As Integer = Освещение.DataGridView1.RowCount - 1 To 0 Step -1
                    ' Removes only unfrozen rows (column 0 Tag = 0) whose point number lies
                    ' strictly between the two chosen numbers. The stretch's end points and any
                    ' frozen points stay and become span ends below. And evaluates every CDbl, so
                    ' a non-numeric cell throws and the outer Catch quietly ends the deletion
                    ' pass.
                    If Освещение.DataGridView1.Item(0, n).Tag = 0 And CDbl(ComboBox1.Text) < CDbl(Освещение.DataGridView1.Item(1, n).Value) And CDbl(ComboBox2.Text) > CDbl(Освещение.DataGridView1.Item(1, n).Value) Then
                        Try
                            ' The block is looked up by the handle stored in column 1's Tag. If
                            ' the lookup or delete fails, the error is ignored but the row is
                            ' still removed.
                            LastEnt_LINE_000 = Освещение.Activdoc.HandleToObject(Освещение.DataGridView1.Item(1, n).Tag)
                            LastEnt_LINE_000.delete()
                        Catch ex As Exception
                        End Try
                        Освещение.DataGridView1.Rows.RemoveAt(n)
                    End If
                Next
            Catch ex As Exception
            End Try
            Try
                ' Each remaining row of the stretch, end points included, needs a non-empty
                ' support mark that exists in Form1.MassivOpor; the first failure aborts before
                ' any point is inserted.
                For n As Integer = Освещение.DataGridView1.RowCount - 1 To 0 Step -1
                    If CDbl(ComboBox1.Text) <= CDbl(Освещение.DataGridView1.Item(1, n).Value) And CDbl(ComboBox2.Text) >= CDbl(Освещение.DataGridView1.Item(1, n).Value) Then
                        If Освещение.DataGridView1.Item(2, n).Value = "" Then
                            MsgBox("Не установлена марка опоры!!!", vbCritical + vbOKOnly + Освещение_разбить.TopMostMsg, "Ошибка")
                            Exit Sub
                        Else
                            Dim nom_opor As Integer = 0
                            Dim l As Integer = 0
                            Do
                                ' Scans column 0 of MassivOpor for the mark, up to index 200. An
                                ' empty entry ends the scan except at index 1, which may be empty
                                ' without stopping it. An empty entry at index 0 therefore ends
                                ' the scan at once, and the mark counts as missing.
                                If Form1.MassivOpor(l, 0) = "" And l <> 1 Then Exit Do
                                If Form1.MassivOpor(l, 0) <> "" Then
                                    If Form1.MassivOpor(l, 0) = Освещение.DataGridView1.Item(2, n).Value Then
                                        nom_opor = 1
                                        Exit Do
                                    End If
                                End If
                                l = l + 1
                            Loop Until l > 200
                            If nom_opor = 0 Then
                                MsgBox("Марка опоры не соответствует проекту!!!", vbCritical + vbOKOnly + Освещение_разбить.TopMostMsg, "Ошибка")
                                Exit Sub
                            End If
                        End If
                    End If
                Next
            Catch ex As Exception
                ' Any exception during validation, such as a non-numeric point number, is shown
                ' and stops the run.
                MsgBox(ex.Message, vbCritical + vbOKOnly + TopMostMsg, "Ошибка")
                Exit Sub
            End Try
            ' bezOshibok decides whether the success toast appears. kol22 records that the first
            ' span's start has been stored in promtoch22, and tonaprva holds the end of the latest
            ' split span, so the two arrays give the corners of the final zoom window.
            Dim kolonc2 As Integer = 0
            Dim bezOshibok As Boolean = True
            Dim kol22 As Integer = 0
            Dim promtoch22(2), tonaprva(2) As Double
            ' p0 is the last row index. It grows with every inserted row, so the walk below
            ' reaches rows that did not exist when the For bound was fixed.
            Dim p0 As Integer = Освещение.DataGridView1.RowCount - 1
            Dim nameslaya As String = "Блок_промежуточная точка"
            Try
                ' The For bound is evaluated only once, so after each row the code advances p by
                ' hand and jumps back to SledTochka while p0 > p. When p reaches p0, Next pushes p
                ' past the original bound and the loop ends. With 5 rows and 3 insertions, p ends
                ' at 7.
                For p As Integer = 0 To p0
SledTochka:
                    If CDbl(ComboBox1.Text) <= CDbl(Освещение.DataGridView1.Item(1, p).Value) And CDbl(ComboBox2.Text) >= CDbl(Освещение.DataGridView1.Item(1, p).Value) Then
                        ' A span is split only when it starts at the stretch's first point or at a
                        ' frozen point (Tag 1), and not when it starts at the last point. The
                        ' span's far end is the block of row p + 1.
                        If (CDbl(ComboBox1.Text) = CDbl(Освещение.DataGridView1.Item(1, p).Value) Or Освещение.DataGridView1.Item(0, p).Tag = 1) And Not (CDbl(ComboBox2.Text) = CDbl(Освещение.DataGridView1.Item(1, p).Value)) Then
                            Dim DDTok1(2), DDTok2(2), DDTok3(2), DDTok(2) As Double
                            Dim BlokNachalo As New Object
                            Dim BlokKonec As New Object
                            ' Both ends are read from the drawing by handle, and Insertionpoint
                            ' returns their coordinates as three-element arrays. DDTok2 is the
                            ' moving start, and DDTok1 is later reused for each computed point.
                            BlokNachalo = Освещение.Activdoc.HandleToObject(Освещение.DataGridView1.Item(1, p).Tag)
                            BlokKonec = Освещение.Activdoc.HandleToObject(Освещение.DataGridView1.Item(1, p + 1).Tag)
                            DDTok2 = BlokNachalo.Insertionpoint 'Вставка начала существующего спана 
                            DDTok1 = BlokKonec.Insertionpoint 'Вставка конца существующего спана
                            ' A non-zero DLINAPROLET(13) is a fixed step: the span is cut into
                            ' equal parts no longer than that step, whatever the support types.
                            If Form1.DLINAPROLET(13) <> 0 Then 'Если есть разбивка
                                Dim jk, lkldldk, jdk, uiosuds As Double
                                Dim dkelmo, shag As Integer
                                jk = Form1.DLINAPROLET(13)
                                dkelmo = 1
                                ' Planar length of the span (X and Y only), reduced by 0.0001 so
                                ' that an exact multiple of the step does not add a part: a length
                                ' of 90 with step 30 gives trunc(89.9999 / 30) + 1 = 3 parts, not
                                ' 4.
                                lkldldk = (Math.Sqrt(Math.Abs(DDTok1(0) - DDTok2(0)) * Math.Abs(DDTok1(0) - DDTok2(0)) + Math.Abs(DDTok1(1) - DDTok2(1)) * Math.Abs(DDTok1(1) - DDTok2(1)))) - 0.0001

                                ' The step is in real units and is multiplied by MASHTAB to get
                                ' drawing units. Example: length 100, step 30, scale 1 gives
                                ' trunc(3.33) + 1 = 4 parts of 25. A step at least as long as the
                                ' span leaves one part, and nothing is inserted.
                                If jk * Form1.MASHTAB < lkldldk Then dkelmo = CInt(Math.Truncate(lkldldk / (jk * Form1.MASHTAB)) + 1) 'Количество спанов на существующем расстоянии
                                ' jdk is the part length; uiosuds keeps it while lkldldk is used
                                ' up pass by pass.
                                jdk = lkldldk / dkelmo
                                uiosuds = jdk

                                ' DDTok3 fixes the span end, because DDTok1 is overwritten by each
                                ' computed point.
                                DDTok3(0) = DDTok1(0)
                                DDTok3(1) = DDTok1(1)
                                DDTok3(2) = 0
                                ' Only the first split span stores its start, so the zoom window
                                ' begins at the earliest reworked point.
                                If kol22 = 0 Then
                                    promtoch22(0) = DDTok2(0) 'Тут будем сохранять первую точку квартала
                                    promtoch22(1) = DDTok2(1) 'Тут будем сохранять первую точку квартала
                                    promtoch22(2) = 0
                                    kol22 = 1
                                End If

                                tonaprva(0) = DDTok1(0)
                                tonaprva(1) = DDTok1(1)
                                tonaprva(2) = 0

                                ' Each pass moves the fraction uiosuds / remaining length from the
                                ' current start toward DDTok3, then shrinks the remaining length,
                                ' so each new point lies exactly uiosuds further along. A block
                                ' goes at the current start on every pass but the first, giving
                                ' dkelmo - 1 new points: 3 for the 4 parts above, at 25, 50 and
                                ' 75.
                                For shag = 1 To dkelmo
                                    DDTok(0) = DDTok2(0)
                                    DDTok(1) = DDTok2(1)
                                    DDTok(2) = DDTok2(2)
                                    DDTok1(0) = DDTok(0) + (DDTok3(0) - DDTok(0)) * uiosuds / lkldldk
                                    DDTok1(1) = DDTok(1) + (DDTok3(1) - DDTok(1)) * uiosuds / lkldldk
                                    DDTok1(2) = 0
                                    lkldldk = lkldldk - uiosuds
                                    If shag <> 1 Then
                                        Dim NovyiBlok As Object = Nothing
                                        Try
                                            ' If the insert fails, it is retried after
                                            ' Освещение.InsertBlock1, then retried again as is,
                                            ' then retried after inserting the template drawing
                                            ' from the program's Файлы folder. If every attempt
                                            ' fails, the user is told and the handler ends without
                                            ' renumbering.
                                            NovyiBlok = Освещение.Activdoc.ModelSpace.InsertBlock(DDTok2, "Промежуточная точка", 1, 1, 1, 0)
                                        Catch ex As Exception
                                            Try
                                                Освещение.InsertBlock1()
                                                NovyiBlok = Освещение.Activdoc.ModelSpace.InsertBlock(DDTok2, "Промежуточная точка", 1, 1, 1, 0)
                                            Catch ex2 As Exception
                                                Try
                                                    NovyiBlok = Освещение.Activdoc.ModelSpace.InsertBlock(DDTok2, "Промежуточная точка", 1, 1, 1, 0)
                                                Catch ex21 As Exception
                                                    Try
                                                        Освещение.InsertBlock(Application.StartupPath & "\Файлы\Шаблон файла ВЛ.dwg", 0)
                                                        NovyiBlok = Освещение.Activdoc.ModelSpace.InsertBlock(DDTok2, "Промежуточная точка", 1, 1, 1, 0)
                                                    Catch ex7 As Exception
                                                        MsgBox("Нет доступа к шаблону блоков, вставь блок в файл вручную!!!", vbCritical + vbOKOnly + Освещение_разбить.TopMostMsg, "Ошибка")
                                                        Exit Sub
                                                    End Try
                                                End Try
                                            End Try
                                        End Try
                                        Try
                                            ' A failure to set the layer is ignored, and the block
                                            ' is kept.
                                            NovyiBlok.Layer = nameslaya
                                        Catch ex As Exception
                                        End Try
                                        Dim NovyiBlok_Attributes = NovyiBlok.GetAttributes()
                                        ' The first attribute gets a placeholder 0; the final pass
                                        ' over all rows writes the real sequence number.
                                        NovyiBlok_Attributes(0).Textstring = CStr(0)

                                        ' The new row goes directly after row p, and then p and p0
                                        ' are advanced. This puts the next point after it in
                                        ' drawing order and keeps the outer walk from treating the
                                        ' new unfrozen row as a span start. Its number reads "0"
                                        ' until renumbering, and column 2 takes the first mark in
                                        ' MassivOpor.
                                        Try
                                            Освещение.DataGridView1.Rows.Insert(p + 1)
                                            Освещение.DataGridView1.Item(0, p + 1).Value = DBNull.Value
                                            Освещение.DataGridView1.Item(0, p + 1).Tag = 0
                                            Освещение.DataGridView1.Item(0, p + 1).ToolTipText = "Точка разморожена"
                                            Освещение.DataGridView1.Item(1, p + 1).Value = CStr(0)

                                            Освещение.DataGridView1.Item(1, p + 1).Tag = NovyiBlok.Handle
                                            Освещение.DataGridView1.Item(2, p + 1).Value = Form1.MassivOpor(0, 0)
                                            p = p + 1
                                            p0 = p0 + 1
                                        Catch ex As Exception
                                        End Try
                                    End If
                                    ' The point just computed becomes the start of the next part.
                                    DDTok2(0) = DDTok1(0)
                                    DDTok2(1) = DDTok1(1)
                                    DDTok2(2) = DDTok1(2)
                                Next
                            Else 'Если разбивки нет
                                ' Without a fixed step, part lengths come from the support types
                                ' at both ends. An end that is not frozen keeps the standard span
                                ' DLINAPROLET(0) and class 0.
                                Dim kolojd As Integer
                                Dim lpopri As Integer = 0
                                Dim lpopri2 As Integer = 0
                                Dim dddCCC As Double = 0
                                Dim dddL As Double = 0
                                Dim dlinstolba, dlinproletR, dlinproletL, dlinproletLZ, dddR, dddLL, dlinrazbivki As Double


                                ' dlinproletR limits the part next to the span start and
                                ' dlinproletL the part next to its end. lpopri and lpopri2 record
                                ' each end's class: 0 straight intermediate, 1 angled
                                ' intermediate, 2 angled anchor or end, 3 straight anchor or end.
                                dlinproletR = Form1.DLINAPROLET(0) 'Длина стандартного (Если проектный ОП больше стандартного пролета)
                                dlinproletL = Form1.DLINAPROLET(0) 'Длина стандартного (Если проектный ОП больше стандартного пролета)
                                If Освещение.DataGridView1.Item(0, p).Tag = 1 Then
                                    ' The type text in column 1 of MassivOpor is matched by
                                    ' substring. The anchor/end test runs after the intermediate
                                    ' test, so text that matches both lands in class 2 or 3, and
                                    ' text that matches neither keeps the defaults.
                                    For lz As Integer = 0 To 200
                                        If Form1.MassivOpor(lz, 0) <> "" Then
                                            If Form1.MassivOpor(lz, 0) = Освещение.DataGridView1.Item(2, p).Value Then
                                                If Form1.MassivOpor(lz, 1).ToLower.Contains("промеж") Then
                                                    If Form1.MassivOpor(lz, 1).ToLower.Contains("углов") Then
                                                        dlinproletR = Form1.DLINAPROLET(4)
                                                        lpopri = 1
                                                    Else
                                                        dlinproletR = Form1.DLINAPROLET(0) 'Длина стандартного (Если проектный ОП больше стандартного пролета)
                                                        lpopri = 0
                                                    End If
                                                End If
                                                If Form1.MassivOpor(lz, 1).ToLower.Contains("анкер") Or Form1.MassivOpor(lz, 1).ToLower.Contains("конц") Then
                                                    If Form1.MassivOpor(lz, 1).ToLower.Contains("углов") Then
                                                        dlinproletR = Form1.DLINAPROLET(6)
                                                        lpopri = 2
                                                    Else
                                                        dlinproletR = Form1.DLINAPROLET(5)
                                                        lpopri = 3
                                                    End If
                                                End If
                                                Exit For
                                            End If
                                        End If
                                    Next
                                End If
                                ' Same classification for the span's far end, row p + 1, filling
                                ' dlinproletL and lpopri2.
                                If Освещение.DataGridView1.Item(0, p + 1).Tag = 1 Then
                                    For lz As Integer = 0 To 200
                                        If Form1.MassivOpor(lz, 0) <> "" Then
                                            If Form1.MassivOpor(lz, 0) = Освещение.DataGridView1.Item(2, p + 1).Value Then
                                                If Form1.MassivOpor(lz, 1).ToLower.Contains("промеж") Then
                                                    If Form1.MassivOpor(lz, 1).ToLower.Contains("углов") Then
                                                        dlinproletL = Form1.DLINAPROLET(4)
                                                        lpopri2 = 1
                                                    Else
                                                        dlinproletL = Form1.DLINAPROLET(0) 'Длина стандартного (Если проектный ОП больше стандартного пролета)
                                                        lpopri2 = 0
                                                    End If
                                                End If
                                                If Form1.MassivOpor(lz, 1).ToLower.Contains("анкер") Or Form1.MassivOpor(lz, 1).ToLower.Contains("конц") Then
                                                    If Form1.MassivOpor(lz, 1).ToLower.Contains("углов") Then
                                                        dlinproletL = Form1.DLINAPROLET(6)
                                                        lpopri2 = 2
                                                    Else
                                                        dlinproletL = Form1.DLINAPROLET(5)
                                                        lpopri2 = 3
                                                    End If
                                                End If
                                                Exit For
                                            End If
                                        End If
                                    Next
                                End If


                                ' Span length in drawing units, again shortened by 0.0001.
                                dlinstolba = (Math.Sqrt(Math.Abs(DDTok1(0) - DDTok2(0)) * Math.Abs(DDTok1(0) - DDTok2(0)) + Math.Abs(DDTok1(1) - DDTok2(1)) * Math.Abs(DDTok1(1) - DDTok2(1)))) - 0.0001

                                Try
                                    dlinrazbivki = 0
                                    ' Each of the ten class pairs, order ignored, picks one
                                    ' allowed span from DLINAPROLET(0) to DLINAPROLET(9). And
                                    ' binds tighter than Or, so each Or line tests both orders of
                                    ' one pair.
                                    If lpopri = 0 And lpopri2 = 0 Then dlinrazbivki = Form1.DLINAPROLET(0) ' нормальный пролет
                                    If lpopri = 1 And lpopri2 = 1 Then dlinrazbivki = Form1.DLINAPROLET(1) 'анкерный пролет ( Для всех промежуточных углов)
                                    If lpopri = 3 And lpopri2 = 3 Then dlinrazbivki = Form1.DLINAPROLET(2) 'анкерный пролет ( Для всех анкерных)
                                    If lpopri = 2 And lpopri2 = 2 Then dlinrazbivki = Form1.DLINAPROLET(3) ' анкерный пролет  (Для конечных углов)
                                    If lpopri = 0 And lpopri2 = 1 Or lpopri = 1 And lpopri2 = 0 Then dlinrazbivki = Form1.DLINAPROLET(4) 'Переходный пролет между нормальным и угловым промежуточным
                                    If lpopri = 0 And lpopri2 = 3 Or lpopri = 3 And lpopri2 = 0 Then dlinrazbivki = Form1.DLINAPROLET(5) 'Переходный пролет между нормальным и анкерным
                                    If lpopri = 0 And lpopri2 = 2 Or lpopri = 2 And lpopri2 = 0 Then dlinrazbivki = Form1.DLINAPROLET(6) 'Переходный пролет между нормальным и конеченым углоым пролетом
                                    If lpopri = 3 And lpopri2 = 1 Or lpopri = 1 And lpopri2 = 3 Then dlinrazbivki = Form1.DLINAPROLET(7) 'Переходный пролет между усиленным и угловым промежуточным
                                    If lpopri = 2 And lpopri2 = 1 Or lpopri = 1 And lpopri2 = 2 Then dlinrazbivki = Form1.DLINAPROLET(8) 'Переходный пролет между угловым конечным и угловым промежуточным
                                    If lpopri = 2 And lpopri2 = 3 Or lpopri = 3 And lpopri2 = 2 Then dlinrazbivki = Form1.DLINAPROLET(9) 'Переходный пролет между усиленным и угловым конечным

                                    dlinrazbivki = dlinrazbivki * Form1.MASHTAB
                                    ' If the allowed span for this pair is at least the span's
                                    ' length, no point is needed, and GoTo jumps to KonecRazbivki,
                                    ' which is still inside this span's If, so the walk carries
                                    ' on. Example: an allowed 40 against a span of 35.9999 skips
                                    ' the split.
                                    If dlinrazbivki >= dlinstolba Then GoTo KonecRazbivki 'Если пролет не меньше длины существующего спана, то не выполняеся разбиение
                                Catch ex As Exception
                                End Try

                                ' From here on, lpopri is reused as the number of parts, starting
                                ' at 1. dddR and dddLL keep the scaled end limits for the final
                                ' check. dlinproletR and dlinproletL become the first and last
                                ' part lengths, and dddL becomes the length of each middle part.
                                dlinproletLZ = Form1.DLINAPROLET(0) * Form1.MASHTAB
                                lpopri = 1
                                dlinproletR = dlinproletR * Form1.MASHTAB
                                dlinproletL = dlinproletL * Form1.MASHTAB

                                dddR = dlinproletR
                                dddLL = dlinproletL

                                ' When the two end limits together cover the span, two parts are
                                ' used, and if both limits reach half the span the parts are equal
                                ' halves. Example: span 60 with limits 40 and 25: only the start
                                ' limit reaches 30, so the first part becomes 60 - 25 = 35 and the
                                ' last part 25.
                                If dlinproletR + dlinproletL >= dlinstolba Then
                                    If dlinproletR >= dlinstolba / 2 And dlinproletL >= dlinstolba / 2 Then 'Если положение опор не корректное
                                        dlinproletR = dlinstolba / 2
                                        dlinproletL = dlinstolba / 2
                                    Else
                                        If dlinproletR >= dlinstolba / 2 And dlinproletL < dlinstolba / 2 Then
                                            dlinproletR = dlinstolba - dlinproletL
                                            dlinproletL = dlinproletL
                                        End If
                                        If dlinproletR >= dlinstolba / 2 And dlinproletL < dlinstolba / 2 Then
                                            dlinproletR = dlinproletR
                                            dlinproletL = dlinstolba - dlinproletR
                                        End If
                                    End If
                                    lpopri = 2
                                Else
                                    ' Otherwise the part count starts at trunc(span / standard) +
                                    ' 1, and the equal part length is checked against both end
                                    ' limits. Example: span 100 with all limits 40 gives a count
                                    ' of trunc(2.5) + 1 = 3; parts of 33.33 fit both ends, so the
                                    ' span gets three equal parts.
                                    If dlinproletLZ < dlinstolba Then 'Парметры для определения количества пролетов
                                        lpopri = CInt(Math.Truncate(dlinstolba / dlinproletLZ) + 1)
                                    End If
                                    dddCCC = dlinstolba / lpopri
                                    If dlinproletR >= dddCCC And dlinproletL >= dddCCC Then
                                        dddL = dddCCC
                                        dlinproletR = dddCCC
                                        dlinproletL = dddCCC
                                    ElseIf dlinproletR < dddCCC And dlinproletL < dddCCC Then 'Изменение координаты опоры
                                        ' Both end limits are shorter than the equal part. nomerL
                                        ' raises the count until an equal part fits both ends.
                                        ' nomerC is the count when the end parts keep their limits
                                        ' and the rest is split into equal middle parts, counted
                                        ' as trunc(rest / standard) + 3 including the two ends.
                                        ' The smaller count wins, and a tie goes to equal parts.
                                        Try
                                            Dim nomerL, nomerC As Integer
                                            nomerL = 1
                                            nomerC = 1
                                            Do While dlinproletR < dddCCC Or dlinproletL < dddCCC
                                                nomerL = nomerL + 1
                                                dddCCC = dlinstolba / nomerL
                                            Loop
                                            dlinstolba = dlinstolba - dlinproletR - dlinproletL
                                            nomerC = CInt(Math.Truncate(dlinstolba / dlinproletLZ) + 3)
                                            ' Example: span 100, standard 40, both limits 20.
                                            ' nomerL climbs to 5 (parts of 20), while nomerC =
                                            ' trunc(60 / 40) + 3 = 4. Since 5 > 4, the ends keep
                                            ' 20 and the two middle parts get 60 / 2 = 30 each.
                                            If nomerL <= nomerC Then
                                                dddL = dddCCC
                                                dlinproletR = dddCCC
                                                dlinproletL = dddCCC
                                                lpopri = nomerL
                                            Else
                                                dlinproletR = dlinproletR
                                                dlinproletL = dlinproletL

                                                dddL = dlinstolba / (nomerC - 2)
                                                lpopri = nomerC
                                            End If

                                        Catch ex As Exception
                                        End Try
                                    ElseIf dlinproletR < dddCCC And dlinproletL >= dddCCC Then
                                        ' Only the start limit is shorter than the equal part. The
                                        ' first part keeps that limit, and the rest is cut into
                                        ' trunc(rest / standard) + 1 equal parts. If the end limit
                                        ' admits that length, all of those parts are equal and the
                                        ' count gains one for the first part. Otherwise the last
                                        ' part also keeps its limit, and the middle is split
                                        ' again, with two added to the count for the end parts.
                                        dlinproletR = dlinproletR
                                        dlinstolba = dlinstolba - dlinproletR
                                        lpopri = CInt(Math.Truncate(dlinstolba / dlinproletLZ) + 1)
                                        dddL = dlinstolba / lpopri
                                        If dlinproletL >= dddL Then
                                            dlinproletL = dddL
                                            lpopri = lpopri + 1
                                        Else
                                            dlinproletL = dlinproletL
                                            dlinstolba = dlinstolba - dlinproletL
                                            lpopri = CInt(Math.Truncate(dlinstolba / dlinproletLZ) + 3)
                                            dddL = dlinstolba / (lpopri - 2)
                                        End If
                                    Else
                                        ' Mirror case, where only the end limit is shorter than
                                        ' the equal part; the first part is settled against the
                                        ' start limit in the same way.
                                        dlinproletL = dlinproletL
                                        dlinstolba = dlinstolba - dlinproletL
                                        lpopri = CInt(Math.Truncate(dlinstolba / dlinproletLZ) + 1)
                                        dddL = dlinstolba / lpopri
                                        If dlinproletR >= dddL Then
                                            dlinproletR = dddL
                                            lpopri = lpopri + 1
                                        Else
                                            dlinproletR = dlinproletR
                                            dlinstolba = dlinstolba - dlinproletR
                                            lpopri = CInt(Math.Truncate(dlinstolba / dlinproletLZ) + 3)
                                            dddL = dlinstolba / (lpopri - 2)
                                        End If
                                    End If
                                End If

                                ' The sizing above used up dlinstolba, so the length is measured
                                ' again before points are placed.
                                dlinstolba = (Math.Sqrt(Math.Abs(DDTok1(0) - DDTok2(0)) * Math.Abs(DDTok1(0) - DDTok2(0)) + Math.Abs(DDTok1(1) - DDTok2(1)) * Math.Abs(DDTok1(1) - DDTok2(1)))) - 0.0001

                                Try
                                    ' If equal parts for the chosen count would be shorter than
                                    ' both original end limits, every part is made that equal
                                    ' length.
                                    If (dlinstolba / lpopri) < dddR And (dlinstolba / lpopri) < dddLL Then
                                        dlinproletR = (dlinstolba / lpopri)
                                        dlinproletL = (dlinstolba / lpopri)
                                        dddL = (dlinstolba / lpopri)
                                    End If
                                Catch ex As Exception
                                End Try

                                DDTok3(0) = DDTok1(0)
                                DDTok3(1) = DDTok1(1)
                                DDTok3(2) = 0
                                ' As in the fixed-step branch, only the first split span sets the
                                ' zoom start, and each split span moves the zoom end.
                                If kol22 = 0 Then
                                    promtoch22(0) = DDTok2(0) 'Тут будем сохранять первую точку квартала
                                    promtoch22(1) = DDTok2(1) 'Тут будем сохранять первую точку квартала
                                    promtoch22(2) = 0
                                    kol22 = 1
                                End If
                                tonaprva(0) = DDTok1(0)
                                tonaprva(1) = DDTok1(1)
                                tonaprva(2) = 0

                                ' The first part uses dlinproletR and every later part uses dddL,
                                ' each as a fraction of the remaining length toward DDTok3. Blocks
                                ' go at the start of every part but the first, so lpopri - 1
                                ' points are added, and the last part is whatever length remains.
                                ' With parts 20, 30, 30 and 20 on a span of 100, points land at
                                ' 20, 50 and 80.
                                For kolojd = 1 To lpopri
                                    DDTok(0) = DDTok2(0)
                                    DDTok(1) = DDTok2(1)
                                    DDTok(2) = DDTok2(2)
                                    If kolojd = 1 Then
                                        DDTok1(0) = DDTok(0) + (DDTok3(0) - DDTok(0)) * dlinproletR / dlinstolba 'Вычисляем координату точки 
                                        DDTok1(1) = DDTok(1) + (DDTok3(1) - DDTok(1)) * dlinproletR / dlinstolba 'Вычисляем координату точки 
                                        DDTok1(2) = 0
                                        dlinstolba = dlinstolba - dlinproletR
                                    Else
                                        DDTok1(0) = DDTok(0) + (DDTok3(0) - DDTok(0)) * dddL / dlinstolba 'Вычисляем координату точки 
                                        DDTok1(1) = DDTok(1) + (DDTok3(1) - DDTok(1)) * dddL / dlinstolba 'Вычисляем координату точки 
                                        DDTok1(2) = 0
                                        dlinstolba = dlinstolba - dddL
                                    End If

                                    If kolojd <> 1 Then
                                        Dim NovyiBlok_Attributes
                                        Dim NovyiBlok As Object = Nothing
                                        Try
                                            ' Same fallback chain as in the fixed-step branch,
                                            ' ending the handler if the block cannot be inserted.
                                            NovyiBlok = Освещение.Activdoc.ModelSpace.InsertBlock(DDTok2, "Промежуточная точка", 1, 1, 1, 0)
                                        Catch ex As Exception
                                            Try
                                                Освещение.InsertBlock1()
                                                NovyiBlok = Освещение.Activdoc.ModelSpace.InsertBlock(DDTok2, "Промежуточная точка", 1, 1, 1, 0)
                                            Catch ex2 As Exception
                                                Try
                                                    NovyiBlok = Освещение.Activdoc.ModelSpace.InsertBlock(DDTok2, "Промежуточная точка", 1, 1, 1, 0)
                                                Catch ex21 As Exception
                                                    Try
                                                        Освещение.InsertBlock(Application.StartupPath & "\Файлы\Шаблон файла ВЛ.dwg", 0)
                                                        NovyiBlok = Освещение.Activdoc.ModelSpace.InsertBlock(DDTok2, "Промежуточная точка", 1, 1, 1, 0)
                                                    Catch ex7 As Exception
                                                        MsgBox("Нет доступа к шаблону блоков, вставь блок в файл вручную!!!", vbCritical + vbOKOnly + Освещение_разбить.TopMostMsg, "Ошибка")
                                                        Exit Sub
                                                    End Try
                                                End Try
                                            End Try
                                        End Try
                                        Try
                                            NovyiBlok.Layer = nameslaya
                                        Catch ex As Exception
                                        End Try
                                        NovyiBlok_Attributes = NovyiBlok.GetAttributes()
                                        NovyiBlok_Attributes(0).Textstring = CStr(0) 'Номер опоры
                                        ' Row insertion mirrors the fixed-step branch, including
                                        ' advancing p and p0 past the new row.
                                        Try
                                            Освещение.DataGridView1.Rows.Insert(p + 1)
                                            Освещение.DataGridView1.Item(0, p + 1).Value = DBNull.Value
                                            Освещение.DataGridView1.Item(0, p + 1).Tag = 0
                                            Освещение.DataGridView1.Item(0, p + 1).ToolTipText = "Точка разморожена"
                                            Освещение.DataGridView1.Item(1, p + 1).Value = CStr(0)

                                            Освещение.DataGridView1.Item(1, p + 1).Tag = NovyiBlok.Handle
                                            Освещение.DataGridView1.Item(2, p + 1).Value = Form1.MassivOpor(0, 0)
                                            p = p + 1
                                            p0 = p0 + 1
                                        Catch ex As Exception
                                        End Try
                                    End If
                                    DDTok2(0) = DDTok1(0)
                                    DDTok2(1) = DDTok1(1)
                                    DDTok2(2) = DDTok1(2)
                                Next
' Target of the skip taken when the span needs no split.
KonecRazbivki:
                            End If
                        End If
                    End If
                    ' Moves on to the next row, including rows added after the For bound was
                    ' fixed.
                    If p0 > p Then
                        p = p + 1
                        GoTo SledTochka
                    End If
                Next
            Catch ex As Exception
                ' An error in the splitting stage suppresses the success toast; points already
                ' added stay and are still renumbered below.
                bezOshibok = False
                MsgBox(ex.Message, vbCritical + vbOKOnly + TopMostMsg, "Ошибка")
            End Try
            Try
                ' Numbers every row 1, 2, 3 and so on in grid order and writes the same number
                ' into the first attribute of its block, replacing the 0 placeholders. A row whose
                ' block cannot be fetched keeps only the grid number.
                For p As Integer = 0 To Освещение.DataGridView1.RowCount - 1
                    Освещение.DataGridView1.Item(1, p).Value = CStr(p + 1)
                    Try
                        LastEnt_LINE_000 = Освещение.Activdoc.HandleToObject(Освещение.DataGridView1.Item(1, p).Tag)
                        Dim Blok_Attributes = LastEnt_LINE_000.GetAttributes()
                        Blok_Attributes(0).Textstring = CStr(p + 1)
                    Catch ex As Exception
                    End Try
                Next
            Catch ex As Exception

            End Try

            ' ZoomWindow frames the area from the first split span's start to the last split
            ' span's end; failures here are ignored.
            Try
                Освещение.AcadApp.Update()
                Освещение.Activdoc.Application.ZoomWindow(promtoch22, tonaprva)
            Catch ex As Exception
            End Try
            Освещение.DataGridView1.CurrentCell = Nothing
            Освещение.DataGridView1.ClearSelection()
            ' The dialog closes whether or not the splitting stage succeeded; the main grid was
            ' already left with no current cell or selection.
            Me.Close()
            Try
                ' The toast appears only when the splitting stage raised no error.
                If bezOshibok Then
                    Dim newForm As New ToastForm(rng.Next(2000, 2000), "Команда выполнена успешно!") With {.Height = rng.Next(100, 100)}
                    newForm.Show()
                End If
            Catch ex As Exception
            End Try

        Catch ex As Exception
        End Try
    End Sub
End Class

' Fills the elevation mark column of the cable editor grid by reading numeric marks from a drawing
' in a running AutoCAD or NanoCAD instance through COM. After checking that the CAD program is
' running, that the drawing is still open and that the grid has rows, it shows a settings dialog.
' Then, for each checked, visible row of a qualifying type, it selects text, mtext or block
' references on the chosen layers around the row's x;y point. It takes either the nearest numeric
' mark or the tightest enclosing triangle of marks, which it hands to Raschet. A background STA
' thread running Task_A supplies F2, whose visibility acts as the cancel switch, and Form4 shows
' progress. Every exit passes through label 200, which closes the progress form, aborts the thread
' and shows the editor again.
Partial Class Кабель_редактор
    Inherits System.Windows.Forms.Form

    Private Sub ToolStripButton15_Click(sender As Object, e As EventArgs) Handles ToolStripButton15.Click
        Dim obj As Object = Nothing
        VLKL = 1
        Try
            ' AutoCAD is attached through its COM ProgID. If attaching fails, AutoCAD is treated
            ' as not running, and the handler jumps straight to the cleanup at label 200.
            If Кабель_основная.progIDstr = "AutoCAD.Application" Then
                Try
                    AcadApp = Marshal.GetActiveObject(Кабель_основная.progIDstr)
                    AcadApp.Visible = True
                Catch
                    MsgBox("Не запущен AutoCAD!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    GoTo 200
                End Try
                Try
                    ' IsQuiescent is false while AutoCAD is busy with a command, so the run is
                    ' refused before any drawing access. An error raised by the check itself is
                    ' swallowed, and the run continues.
                    If AcadApp.GetAcadState.IsQuiescent = False Then
                        MsgBox("AutoCAD занят!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                        GoTo 200
                    End If
                Catch ex As Exception
                End Try
            End If
            ' NanoCAD only gets the attach check. It has no visibility or idle test.
            If Кабель_основная.progIDstr = "NanoCAD.Application" Then
                Try
                    AcadApp = Marshal.GetActiveObject(Кабель_основная.progIDstr)
                Catch
                    MsgBox("Не запущен NanoCAD!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    GoTo 200
                End Try
            End If
            Try
                ' Activdoc is the drawing loaded earlier. Activating it proves that it is still
                ' open, and it makes that drawing current for the zoom and selection that follow.
                Activdoc.Activate()
            Catch ex As Exception
                MsgBox("Не запущен AutoCAD или закрыт загруженный файл!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo 200
            End Try
            Try
                If DataGridView1.Rows.Count = 0 Then
                    MsgBox("Файл НЕ ЗАГРУЖЕН!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    GoTo 200
                End If
            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try
        ' The mark dialog is Профиль_отметка; VIBOR 2 reads and writes this editor's settings.
        Dim f5 As New Профиль_отметка With {.VIBOR = 2}
        ' The dialog's OK result is ignored. Only DA decides what happens: "0" aborts through
        ' label 200, and any other value hides the editor so the user can pick in the CAD window.
        If f5.ShowDialog() = Windows.Forms.DialogResult.OK Then

        End If
        If DA = "0" Then GoTo 200 Else Hide()
        ' Sloy holds one layer name per line. Every entry then has its line feeds removed, so each
        ' one is a bare layer name whichever separator the split left attached.
        Dim arrstr() As String = Sloy.Split(vbCrLf)
        Try
            For i As Integer = 0 To arrstr.Length - 1
                arrstr(i) = arrstr(i).Replace(vbLf, "")
            Next
        Catch ex As Exception
        End Try
        Try
            Dim MyProcess As New Process
            ' The first process named acad or nano is brought to the front. If no such process
            ' exists, the index error is swallowed and the run goes on without a focus change.
            If Кабель_основная.progIDstr = "AutoCAD.Application" Then MyProcess = Process.GetProcessesByName("acad")(0)
            If Кабель_основная.progIDstr = "NanoCAD.Application" Then MyProcess = Process.GetProcessesByName("nano")(0)
            SetForegroundWindow(MyProcess.MainWindowHandle)
        Catch ex As Exception
        End Try
        Try 'получение точки вставки блока
            Dim InsBlockFrom As Object = New Object
            Dim InsPtFrom(0 To 2) As Double
            DataGridView1.CurrentCell = Nothing
            DataGridView1.ClearSelection()

            ' VNssilka "1" reads the marks from an external reference drawing. Otherwise obj is
            ' the loaded drawing itself, and all later selection runs on obj.
            If VNssilka = "1" Then
                Try
                    If Кабель_основная.progIDstr = "AutoCAD.Application" Then
                        Dim ent2 As Object = Nothing
                        ' GetEntity puts the picked entity into its first argument and the pick
                        ' point into its second. This pick is only attempted under AutoCAD.
                        Activdoc.Utility.GetEntity(InsBlockFrom, ent2, "Выберите внешнюю ссылку с координатами Z!")
                        InsPtFrom = ent2
                    End If
                Catch ex As Exception
                    MsgBox("Выбери внешнюю ссылку!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    GoTo 200
                End Try
                ' A block reference carries a path, so its drawing is opened as a separate
                ' document and activated, and the zoom and selection then act on it. That document
                ' is closed without saving both on cancel and at the end.
                If InsBlockFrom.ObjectName = "AcDbBlockReference" Then
                    Try
                        obj = AcadApp.Documents.Open(InsBlockFrom.path)
                    Catch ex As Exception
                        MsgBox("Не удалось открыть файл внешней ссылки!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                        GoTo 200
                    End Try
                    obj.Activate()
                Else
                    MsgBox("Выберите внешнюю ссылку!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    GoTo 200
                End If
            Else
                obj = Activdoc
            End If
            ' The rows are counted with the same three conditions the main loop uses, so the
            ' progress bar reaches its maximum on the last processed row. For example, 5 checked
            ' visible rows of which 3 are cable lines, closed crossings or couplings give a
            ' maximum of 3.
            Dim ktochek As Integer = 0
            Try
                For i As Integer = 0 To DataGridView1.Rows.Count - 1
                    If DataGridView1(1, i).Value = True And DataGridView1.Rows(i).Visible = True Then
                        If DataGridView1(6, i).Value = "Кабельная линия" Or DataGridView1(6, i).Value = "Закрытый переход" Or DataGridView1(6, i).Value = "Муфта" Then
                            ktochek = ktochek + 1
                        End If
                    End If
                Next
            Catch ex As Exception
            End Try
            Form4.Show()
            Form4.ProgressBar1.Visible = True
            Form4.ProgressBar1.Minimum = 0
            Form4.ProgressBar1.Maximum = ktochek
            Form4.ProgressBar1.Value = 0
            Form4.ProgressBar1.Step = 1
            ' F2 is cleared before Task_A starts, so the wait below treats the cancel form as not
            ' ready until it has been assigned and shown.
            F2 = Nothing
            ' The thread is a background thread so it does not keep the process alive. It runs in
            ' STA because Windows Forms windows need a single-threaded apartment.
            trd = New Threading.Thread(AddressOf Task_A)
            trd.IsBackground = True
            trd.SetApartmentState(Threading.ApartmentState.STA)
            trd.Start()
            Try
                Dim spros As Integer = 0
                ' This is a busy wait. While F2 is Nothing, reading Visible throws and the error
                ' is swallowed. The loop ends as soon as F2 is visible, or after 10,000,000
                ' passes, whichever comes first.
                Do
                    Try
                        If F2.Visible = True Then Exit Do
                    Catch ex As Exception
                    End Try
                    spros = spros + 1
                Loop Until spros > 10000000
            Catch ex As Exception
            End Try

            Dim ko As Integer = 0
            ' The main pass fills one mark per qualifying row, advancing the bar once per row.
            For i = 0 To DataGridView1.Rows.Count - 1
                If DataGridView1(1, i).Value = True And DataGridView1.Rows(i).Visible = True Then
                    If DataGridView1(6, i).Value = "Кабельная линия" Or DataGridView1(6, i).Value = "Закрытый переход" Or DataGridView1(6, i).Value = "Муфта" Then
                        Form4.ProgressBar1.PerformStep()
                        Try
                            ' If F2 is no longer visible, that means cancel: a toast is shown, the
                            ' reference drawing is closed and control jumps to cleanup. Marks
                            ' already written to earlier rows stay in place.
                            If F2.Visible = False Then
                                Try
                                    ' rng.Next(2000, 2000) always returns 2000, because
                                    ' Random.Next returns the lower bound when both bounds are
                                    ' equal. Likewise the height is always 100.
                                    Dim f3 As New ToastForm(rng.Next(2000, 2000), "ОТМЕНЕНО!!!")
                                    f3.Height = rng.Next(100, 100)
                                    f3.Show()
                                Catch ex As Exception
                                End Try
                                Try
                                    If VNssilka = "1" Then obj.Close(SaveChanges:=False)
                                Catch ex As Exception
                                End Try
                                GoTo 200
                            End If
                        Catch ex As Exception
                        End Try
                        Dim pr1(0 To 2) As Double
                        Dim pr2(0 To 2) As Double
                        Dim pr01(0 To 2) As Double

                        ' Column 12 holds "x;y". For example, "1520;830" gives pr1 = (1520, 830,
                        ' 0). Z is forced to 0 because only plan distances are compared.
                        Dim arr2() As String = DataGridView1(12, i).Value.ToString.Split(";")
                        pr1(0) = CDbl(arr2(0))
                        pr1(1) = CDbl(arr2(1))
                        pr1(2) = 0


                        ' n is the half-size of the search square in three-point mode: ±15 at
                        ' first, then ±25 on the retry. Single-point mode always uses ±25 and sets
                        ' n to 25, so it never retries.
                        Dim n As Integer = 15
100:                    If TriTochki = "0" Then
                            n = 25
                            ' pr2 is the lower-right corner and pr01 the upper-left one. With pr1
                            ' = (1520, 830) and n = 15, the square runs from (1535, 815) to (1505,
                            ' 845).
                            pr2(0) = pr1(0) + 25
                            pr2(1) = pr1(1) - 25
                            pr2(2) = 0

                            pr01(0) = pr1(0) - 25
                            pr01(1) = pr1(1) + 25
                            pr01(2) = 0
                        Else
                            pr2(0) = pr1(0) + n
                            pr2(1) = pr1(1) - n
                            pr2(2) = 0

                            pr01(0) = pr1(0) - n
                            pr01(1) = pr1(1) + n
                            pr01(2) = 0
                        End If


                        ' A window selection only finds objects visible on screen, so the active
                        ' view is zoomed to the search square first. Under VNssilka "1", the
                        ' active document is the opened reference drawing.
                        Activdoc.Application.ZoomWindow(pr2, pr01)
                        Dim SS1 As Object = Nothing


                        ' Adding a selection set whose name already exists raises an error, so any
                        ' earlier "Gardara" is deleted first.
                        For Each SS1 In obj.SelectionSets
                            If SS1.Name = "Gardara" Then
                                SS1.Delete()
                                Exit For
                            End If
                        Next

                        ' Each filter pairs DXF group codes (FT1) with values (FD1). Code -4 opens
                        ' or closes an OR group, 8 is a layer name and 0 is an entity type, and
                        ' conditions at the top level are combined with AND. Filtr "2" matches any
                        ' object on the listed layers.
                        If Filtr = "2" Then
                            Dim FT1(0 To 100) As Int16
                            Dim FD1(0 To 100) As Object
                            ' ReDim replaces the initial bounds, leaving room for the layer names
                            ' plus two brackets. For example, two layers give indices 0..3: "<OR",
                            ' layer 1, layer 2, "OR>".
                            ReDim FT1(0 To (arrstr.Length + 1))
                            ReDim FD1(0 To (arrstr.Length + 1))
                            FT1(0) = -4
                            FD1(0) = "<OR"
                            For tt As Integer = 1 To arrstr.Length()
                                FT1(tt) = 8
                                FD1(tt) = arrstr(tt - 1)
                            Next
                            FT1(arrstr.Length + 1) = -4
                            FD1(arrstr.Length + 1) = "OR>"

                            ' Mode 1 is a crossing window between pr2 and pr01, so objects that
                            ' merely touch the square are included as well.
                            SS1 = obj.SelectionSets.Add("Gardara")
                            SS1.Select(1, pr2, pr01, FT1, FD1)
                        End If
                        ' Filtr "0" adds a second OR group of MTEXT or TEXT after the layer group,
                        ' which leaves only text objects on the listed layers. This takes the
                        ' layer count plus six entries.
                        If Filtr = "0" Then
                            Dim FT1(0 To 100) As Int16
                            Dim FD1(0 To 100) As Object
                            ReDim FT1(0 To (arrstr.Length + 5))
                            ReDim FD1(0 To (arrstr.Length + 5))
                            FT1(0) = -4
                            FD1(0) = "<OR"
                            For tt As Integer = 1 To arrstr.Length()
                                FT1(tt) = 8
                                FD1(tt) = arrstr(tt - 1)
                            Next
                            FT1(arrstr.Length + 1) = -4
                            FD1(arrstr.Length + 1) = "OR>"
                            FT1(arrstr.Length + 2) = -4
                            FD1(arrstr.Length + 2) = "<OR"
                            FT1(arrstr.Length + 3) = 0
                            FD1(arrstr.Length + 3) = "MTEXT"
                            FT1(arrstr.Length + 4) = 0
                            FD1(arrstr.Length + 4) = "TEXT"
                            FT1(arrstr.Length + 5) = -4
                            FD1(arrstr.Length + 5) = "OR>"

                            SS1 = obj.SelectionSets.Add("Gardara")
                            SS1.Select(1, pr2, pr01, FT1, FD1)
                        End If
                        ' Filtr "1" requires the entity type insert after the layer group, so only
                        ' block references on the listed layers are selected.
                        If Filtr = "1" Then
                            Dim FT1(0 To 100) As Int16
                            Dim FD1(0 To 100) As Object
                            ReDim FT1(0 To (arrstr.Length + 2))
                            ReDim FD1(0 To (arrstr.Length + 2))
                            FT1(0) = -4
                            FD1(0) = "<OR"
                            For tt As Integer = 1 To arrstr.Length()
                                FT1(tt) = 8
                                FD1(tt) = arrstr(tt - 1)
                            Next
                            FT1(arrstr.Length + 1) = -4
                            FD1(arrstr.Length + 1) = "OR>"
                            FT1(arrstr.Length + 2) = 0
                            FD1(arrstr.Length + 2) = "insert"


                            SS1 = obj.SelectionSets.Add("Gardara")
                            SS1.Select(1, pr2, pr01, FT1, FD1)
                        End If
                        ' min0 starts at 10000, far above any distance inside a ±25 square, so the
                        ' first parseable mark always becomes the first candidate.
                        Dim min0 As Double = 10000
                        Dim otm As String = ""
                        Dim pr1_1(0 To 2) As Double
                        ' In single-point mode, the mark whose insertion point lies nearest to pr1
                        ' in plan wins.
                        If TriTochki = "0" Then
                            For Each Ent2 In SS1
                                Dim otmetkaZ0 As String = ""
                                If Ent2.ObjectName = "AcDbBlockReference" Then
                                    Try
                                        pr1_1 = Ent2.Insertionpoint
                                        Dim Attributes0 As Object = Ent2.GetAttributes
                                        ' For a block reference, its mark is the text of its first
                                        ' attribute. Blocks without attributes are skipped.
                                        If Attributes0.Length = 0 Then Continue For
                                        ' CDbl parses according to the current culture, so a point
                                        ' is swapped for a comma. Under a comma-decimal culture,
                                        ' "12.5" becomes "12,5" and parses as 12.5. Any text that
                                        ' does not parse is skipped.
                                        otmetkaZ0 = Attributes0(0).Textstring.Replace(".", ",")
                                        Try
                                            Dim d1 As Double = CDbl(otmetkaZ0)
                                        Catch ex As Exception
                                            Continue For
                                        End Try
                                        ' This is the plan distance. For example, pr1 = (100, 200)
                                        ' and an insertion point at (103, 204) give 5.
                                        Dim q_q As Double = Math.Sqrt((pr1(0) - pr1_1(0)) ^ 2 + (pr1(1) - pr1_1(1)) ^ 2)
                                        If q_q < min0 Then
                                            otm = Attributes0(0).Textstring.Replace(".", ",")
                                            min0 = q_q
                                        End If

                                    Catch ex As Exception
                                    End Try
                                End If
                                If Ent2.ObjectName = "AcDbMText" Or Ent2.ObjectName = "AcDbText" Then
                                    pr1_1 = Ent2.Insertionpoint
                                    otmetkaZ0 = Ent2.Textstring.Replace(".", ",")
                                    Try
                                        Dim d1 As Double = CDbl(otmetkaZ0)
                                    Catch ex As Exception
                                        Continue For
                                    End Try
                                    Dim q_q As Double = Math.Sqrt((pr1(0) - pr1_1(0)) ^ 2 + (pr1(1) - pr1_1(1)) ^ 2)
                                    If q_q < min0 Then
                                        otm = Ent2.Textstring.Replace(".", ",")
                                        min0 = q_q
                                    End If

                                End If
                            Next
                            ' YAcheyka chooses the target column, 10 for "0" and 11 otherwise. The
                            ' value is written even when it is empty, which clears an earlier
                            ' mark.
                            If YAcheyka = "0" Then DataGridView1(10, i).Value = otm Else DataGridView1(11, i).Value = otm
                        End If
                        ' In three-point mode, each unordered triple of marks (bb < cc < dd) is
                        ' tested. For m selected objects that is m(m-1)(m-2)/6 triples, so 20
                        ' objects give 1140, which is why cancellation is checked in both the
                        ' outer and the innermost loop.
                        If TriTochki = "1" Then
                            Dim min1 As Double = 1000000
                            Dim otm1 As String = ""

                            For bb = 0 To SS1.Count - 1
                                Dim item1 As Object
                                Try
                                    If F2.Visible = False Then
                                        Try
                                            Dim f3 As New ToastForm(rng.Next(2000, 2000), "ОТМЕНЕНО!!!")
                                            f3.Height = rng.Next(100, 100)
                                            f3.Show()
                                        Catch ex As Exception
                                        End Try
                                        Try
                                            If VNssilka = "1" Then obj.Close(SaveChanges:=False)
                                        Catch ex As Exception
                                        End Try
                                        GoTo 200
                                    End If
                                Catch ex As Exception
                                End Try
                                item1 = SS1.item(bb)
                                If item1.ObjectName = "AcDbMText" Or item1.ObjectName = "AcDbText" Or item1.ObjectName = "AcDbBlockReference" Then
                                    ' Each inner loop starts after the previous index, so every
                                    ' triple is visited exactly once.
                                    For cc = bb + 1 To SS1.Count - 1
                                        Dim item2 As Object
                                        item2 = SS1.item(cc)
                                        If item2.ObjectName = "AcDbMText" Or item2.ObjectName = "AcDbText" Or item2.ObjectName = "AcDbBlockReference" Then
                                            For dd = cc + 1 To SS1.Count - 1
                                                Dim item3 As Object
                                                Try
                                                    If F2.Visible = False Then
                                                        Try
                                                            Dim f3 As New ToastForm(rng.Next(2000, 2000), "ОТМЕНЕНО!!!")
                                                            f3.Height = rng.Next(100, 100)
                                                            f3.Show()
                                                        Catch ex As Exception
                                                        End Try
                                                        Try
                                                            If VNssilka = "1" Then obj.Close(SaveChanges:=False)
                                                        Catch ex As Exception
                                                        End Try
                                                        GoTo 200
                                                    End If
                                                Catch ex As Exception
                                                End Try

                                                item3 = SS1.item(dd)
                                                If item3.ObjectName = "AcDbMText" Or item3.ObjectName = "AcDbText" Or item3.ObjectName = "AcDbBlockReference" Then
                                                    If bb <> cc And bb <> dd And cc <> dd Then
                                                        Dim pr2item As Double()
                                                        ReDim pr2item(2)
                                                        Dim pr3item As Double()
                                                        ReDim pr3item(2)
                                                        Dim pr4item As Double()
                                                        ReDim pr4item(2)
                                                        Dim otmVar1 As String = ""
                                                        Dim otmVar2 As String = ""
                                                        Dim otmVar3 As String = ""
                                                        pr2item = item1.Insertionpoint
                                                        pr3item = item2.Insertionpoint
                                                        pr4item = item3.Insertionpoint
                                                        If item1.ObjectName = "AcDbBlockReference" Then
                                                            Dim Attributes0 As Object = item1.GetAttributes
                                                            ' Continue For moves to the next dd, so it drops
                                                            ' only this triple.
                                                            If Attributes0.Length = 0 Then Continue For
                                                            otmVar1 = Attributes0(0).Textstring.Replace(".", ",")
                                                        Else
                                                            otmVar1 = item1.Textstring.Replace(".", ",")
                                                        End If
                                                        If item2.ObjectName = "AcDbBlockReference" Then
                                                            Dim Attributes0 As Object = item2.GetAttributes
                                                            If Attributes0.Length = 0 Then Continue For
                                                            otmVar2 = Attributes0(0).Textstring.Replace(".", ",")
                                                        Else
                                                            otmVar2 = item2.Textstring.Replace(".", ",")
                                                        End If
                                                        If item3.ObjectName = "AcDbBlockReference" Then
                                                            Dim Attributes0 As Object = item3.GetAttributes
                                                            If Attributes0.Length = 0 Then Continue For
                                                            otmVar3 = Attributes0(0).Textstring.Replace(".", ",")
                                                        Else
                                                            otmVar3 = item3.Textstring.Replace(".", ",")
                                                        End If

                                                        ' If any of the three values fails to parse, the
                                                        ' triple is dropped.
                                                        Dim z1, z2, z3 As Double
                                                        Try
                                                            z1 = CDbl(otmVar1)
                                                            z2 = CDbl(otmVar2)
                                                            z3 = CDbl(otmVar3)
                                                        Catch ex As Exception
                                                            Continue For
                                                        End Try
                                                        Try
                                                            ' Only triangles that contain pr1 count. Among them,
                                                            ' the one whose corners have the smallest summed
                                                            ' distance to pr1 wins. Raschet is called each time
                                                            ' a better triangle appears, and it receives the
                                                            ' corners, their values, pr1 and otm.
                                                            If IsPointInABC(pr2item, pr3item, pr4item, pr1) Then
                                                                Dim r1 As Double = 0
                                                                ' For example, corners at distances 3, 4 and 5 from
                                                                ' pr1 give r1 = 12. A later containing triangle
                                                                ' replaces this one only if its sum is below 12.
                                                                r1 = Math.Sqrt(((pr1(0) - pr2item(0)) ^ 2 + (pr1(1) - pr2item(1)) ^ 2)) + Math.Sqrt(((pr1(0) - pr3item(0)) ^ 2 + (pr1(1) - pr3item(1)) ^ 2)) + Math.Sqrt(((pr1(0) - pr4item(0)) ^ 2 + (pr1(1) - pr4item(1)) ^ 2))
                                                                If r1 < min1 Then
                                                                    Raschet(pr2item, pr3item, pr4item, pr1, otmVar1, otmVar2, otmVar3, otm)
                                                                    min1 = r1

                                                                End If

                                                            End If
                                                        Catch ex As Exception
                                                        End Try

                                                    End If
                                                End If
                                            Next
                                        End If
                                    Next
                                End If
                            Next
                            ' The three-point result goes to the same column choice as the
                            ' single-point mode.
                            If YAcheyka = "0" Then DataGridView1(10, i).Value = otm Else DataGridView1(11, i).Value = otm
                        End If
                        ' If nothing was found at ±15, n becomes 25 and control jumps back to
                        ' rebuild the square, the selection set and the search. The selection set
                        ' "Gardara" is deleted again, and otm is declared again there, starting
                        ' empty.
                        If otm = "" And n = 15 Then
                            n = 25
                            GoTo 100
                        End If
                        ' ko records that at least one row stayed empty after the widest search.
                        ' It selects which final toast is shown.
                        If otm = "" And n = 25 Then
                            ko = 1
                        End If


                    End If
                End If
            Next
            ' The bar is forced to full so it ends complete.
            Form4.ProgressBar1.Value = Form4.ProgressBar1.Maximum
            If VNssilka = "1" Then
                ' The reference drawing is closed without saving, so nothing zoomed or selected in
                ' it is written back.
                obj.Close(SaveChanges:=False)
            End If
            Try
                ' Focus returns to the loaded drawing.
                Activdoc.Activate()
            Catch ex As Exception
            End Try
            If ko = 1 Then
                Try
                    Dim f3 As New ToastForm(rng.Next(2000, 2000), "НЕ все отметки заполнены!!!")
                    f3.Height = rng.Next(100, 100)
                    f3.Show()
                Catch ex As Exception
                End Try
            Else
                Try
                    Dim f3 As New ToastForm(rng.Next(2000, 2000), "Отметки расставлены!!!")
                    f3.Height = rng.Next(100, 100)
                    f3.Show()
                Catch ex As Exception
                End Try
            End If


        Catch ex As Exception

            ' Any error not caught locally ends the pass with a general error message. Marks
            ' written before the error stay in the grid.
            MsgBox("Что-то пошло нетак!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
        End Try

200:
        ' Label 200 is the cleanup point for every exit, including the early ones before the
        ' editor was hidden. Errors are swallowed when Form4 or the thread was never created.
        ' MyBase.Show shows the editor again.
        Try
            Form4.Close()
        Catch ex As Exception
        End Try
        Try
            trd.Abort()
        Catch ex As Exception
        End Try
        MyBase.Show()
    End Sub


End Class

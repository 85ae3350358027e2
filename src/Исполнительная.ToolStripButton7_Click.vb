' Fills table 1 of the open document WordDocPAM, and table 2 when VIBORdoc is 6, with a list built
' from the lines ticked in DataGridView5 or DataGridView50. When VIBORdoc is 7 it fills table 1
' with page counts of the documents ticked in DataGridView1 instead. A single click handler runs
' in stages: guard checks and confirmation, attachment to the running CAD application named by
' progIDstr, collection into the local arrays massiv1, massiv2 and massiv3, copying into a
' DataGridViewV grid, and writing that grid into the document table. VIBORdoc picks the branch at
' each stage, and exits end at met555.
Imports System.Runtime.InteropServices
Partial Public Class Исполнительная
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handles clicks on both ToolStripButton7 and ToolStripButton10, so the two buttons run
    ''' identical logic and differ only through the form state they see. Control moves with GoTo:
    ''' met555 abandons the whole command, while lmpf and lmpt abandon just the current line and go
    ''' on with the next ticked one. The arrays are local, so collected rows start empty on each
    ''' click; the form fields, such as OKOF, and the grids this method clears and refills are what
    ''' persist between clicks.
    ''' </summary>
    Private Sub ToolStripButton7_Click(sender As Object, e As EventArgs) Handles ToolStripButton7.Click, ToolStripButton10.Click
        Try
            ' One output row per first index. Columns 1 to 8 hold the cells copied later into
            ' DataGridViewV2, V3, V23 or V6, and column 0 is not written. ssstrmass is the next
            ' free row. For VIBORdoc 6, column 8 is a running count and column 4 the key the count
            ' is grouped by; for the other kinds, column 1 is a row label and columns 2 and 3
            ' carry its values.
            Dim massiv1(0 To 10000, 0 To 8)
            ' Pairs of item name (column 0) and total quantity kept as a string (column 1), summed
            ' across the ticked lines for VIBORdoc 1 and 4; ishv is the number of pairs filled.
            Dim massiv2(0 To 1000, 0 To 1)
            ' Name and summed quantity taken from DataGridView201 for VIBORdoc 1, 4 and 6; ishp is
            ' the number of pairs filled.
            Dim massiv3(0 To 10, 0 To 1)
            ' obis becomes 1 once a line yields rows. ishk counts ticked lines as they are
            ' reached, and ishv, ishp and ssstrmass are the filled counts of massiv2, massiv3 and
            ' massiv1; the search and output loops over those arrays stop at these counts.
            Dim obis As Integer = 0
            Dim ishk As Integer = 0
            Dim ishv As Integer = 0
            Dim ishp As Integer = 0
            Dim ssstrmass As Integer = 0
            ' When Первоначальная.MOZHNO99 is 1 the command does nothing beyond the progress bar
            ' reset at met555.
            If Первоначальная.MOZHNO99 = 1 Then GoTo met555
            ' Page counting (VIBORdoc 7) needs no CAD drawing and no ticked line, so it asks for
            ' confirmation and then skips the whole collection stage, going straight on to the
            ' VIBORdoc 7 block near the end.
            If VIBORdoc = 7 Then
                Dim itg As String = "Вы уверены, что хотите заполнить основную таблицу???"
                Dim style As MsgBoxStyle = MsgBoxStyle.YesNoCancel
                Dim title As String = "Сообщение"
                Dim response As MsgBoxResult = MsgBox(itg, style + MsgBoxStyle.Question + TopMostMsg, title)
                ' The dialog is YesNoCancel, so any answer other than Yes ends the command through
                ' met555.
                If response = MsgBoxResult.No Or response = MsgBoxResult.Cancel Or response = MsgBoxResult.Abort Or response = MsgBoxResult.Ignore Then
                    GoTo met555
                End If
            Else
                ' Attaches to an already running instance registered under progIDstr through
                ' Marshal.GetActiveObject, which throws when none is running; that case shows the
                ' not-running message and ends the command. AcadApp and Activdoc are not declared
                ' in this method, so when progIDstr matches none of the three ProgIDs tested here
                ' they keep their previous values, and the Activate step further down decides
                ' whether the command can go on.
                If progIDstr = "AutoCAD.Application" Then
                    Try
                        AcadApp = Marshal.GetActiveObject(progIDstr)
                        Activdoc = AcadApp.ActiveDocument
                        AcadApp.Visible = True
                    Catch ex As Exception
                        MsgBox("Не запущен AutoCAD!!!", +MsgBoxStyle.Critical +
                        MsgBoxStyle.SystemModal, "Ошибка")
                        GoTo met555
                    End Try
                    Try
                        ' An application that does not report itself quiescent is treated as busy
                        ' and the command stops. If reading the state itself throws, the empty
                        ' Catch lets the command continue as if the application were idle.
                        If AcadApp.GetAcadState.IsQuiescent = False Then
                            MsgBox("AutoCAD занят!!!", +MsgBoxStyle.Critical +
                            MsgBoxStyle.SystemModal, "Ошибка")
                            GoTo met555
                        End If
                    Catch ex As Exception

                    End Try
                End If
                If progIDstr = "NanoCAD.Application" Then
                    Try
                        AcadApp = Marshal.GetActiveObject(progIDstr)
                        Activdoc = AcadApp.ActiveDocument
                        AcadApp.Visible = True
                    Catch ex As Exception
                        MsgBox("Не запущен NanoCAD!!!", +MsgBoxStyle.Critical +
                        MsgBoxStyle.SystemModal, "Ошибка")
                        GoTo met555
                    End Try
                    Try
                        ' This ProgID reads its state through GetState, while the other two use
                        ' GetAcadState; an exception here is swallowed the same way.
                        If AcadApp.GetState.IsQuiescent = False Then
                            MsgBox("NanoCAD занят!!!", +MsgBoxStyle.Critical +
                            MsgBoxStyle.SystemModal, "Ошибка")
                            GoTo met555
                        End If
                    Catch ex As Exception

                    End Try
                End If
                If progIDstr = "BricscadApp.AcadApplication" Then
                    Try
                        AcadApp = Marshal.GetActiveObject(progIDstr)
                        Activdoc = AcadApp.ActiveDocument
                        AcadApp.Visible = True
                    Catch ex As Exception
                        MsgBox("Не запущен BricsCAD!!!", +MsgBoxStyle.Critical +
                        MsgBoxStyle.SystemModal, "Ошибка")
                        GoTo met555
                    End Try
                    Try
                        If AcadApp.GetAcadState.IsQuiescent = False Then
                            MsgBox("BricsCAD занят!!!", +MsgBoxStyle.Critical +
                            MsgBoxStyle.SystemModal, "Ошибка")
                            GoTo met555
                        End If
                    Catch ex As Exception

                    End Try
                End If
                ' VIBORdoc 23 takes its line list from DataGridView50 and reports a missing КЛ
                ' line; the other kinds use DataGridView5 and report a missing ВЛ line. Column 0
                ' of both grids is read as the tick box.
                If VIBORdoc = 23 Then
                    'ОПРЕДЕЛЯЕМ НАХОДИТСЯ ЛИ НА ТАБЛИЦЕ ВЫБРАННАЯ СТРОКА
                    Try
                        ' Moving the current cell away ends any edit in progress, so a tick placed
                        ' just before clicking the button is committed before column 0 is read.
                        DataGridView50.CurrentCell = Nothing
                        DataGridView50.ClearSelection()
                        Dim pppi As Integer = 0
                        ' Stops at the first ticked row; pppi only records whether one exists. If
                        ' reading a cell throws, the empty Catch skips the message and the command
                        ' goes on as though a line were ticked.
                        For i6 = 0 To DataGridView50.RowCount - 1 Step 1
                            If DataGridView50.Item(0, i6).Value = True Then
                                pppi = 1
                                Exit For
                            End If
                        Next
                        If pppi = 0 Then
                            MsgBox("НЕ выбрано имя линии КЛ!!!", +MsgBoxStyle.Critical +
                            MsgBoxStyle.SystemModal, "Ошибка")
                            GoTo met555
                        End If
                    Catch ex As Exception

                    End Try
                Else
                    'ОПРЕДЕЛЯЕМ НАХОДИТСЯ ЛИ НА ТАБЛИЦЕ ВЫБРАННАЯ СТРОКА
                    Try
                        DataGridView5.CurrentCell = Nothing
                        DataGridView5.ClearSelection()
                        Dim pppi As Integer = 0
                        For i6 = 0 To DataGridView5.RowCount - 1 Step 1
                            If DataGridView5.Item(0, i6).Value = True Then
                                pppi = 1
                                Exit For
                            End If
                        Next
                        If pppi = 0 Then
                            MsgBox("НЕ выбрано имя линии ВЛ!!!", +MsgBoxStyle.Critical +
                            MsgBoxStyle.SystemModal, "Ошибка")
                            GoTo met555
                        End If
                    Catch ex As Exception

                    End Try
                End If
                Try
                    ' Activating the stored drawing doubles as a check that it is still open. A
                    ' failure reports the file named in ToolStripLabel3 as closed and ends the
                    ' command before the user is asked to confirm.
                    Activdoc.Activate()
                Catch ex As Exception
                    MsgBox("Файл: " + ToolStripLabel3.Text + " - ЗАКРЫТ!!!", +MsgBoxStyle.Critical +
                        MsgBoxStyle.SystemModal, "Ошибка")
                    GoTo met555
                End Try
                ' Confirmation comes after the CAD, selection and drawing checks pass; itg, style,
                ' title and response are reused later by the per-line duplicate prompts.
                Dim itg As String = "Вы уверены, что хотите заполнить основную таблицу???"
                Dim style As MsgBoxStyle = MsgBoxStyle.YesNoCancel
                Dim title As String = "Сообщение"
                Dim response As MsgBoxResult = MsgBox(itg, style + MsgBoxStyle.Question + TopMostMsg, title)
                If response = MsgBoxResult.No Or response = MsgBoxResult.Cancel Or response = MsgBoxResult.Abort Or response = MsgBoxResult.Ignore Then
                    GoTo met555
                End If
                ' Cable-line path: for the ticked DataGridView50 rows, massiv1 receives a header
                ' row with the line name and then one row per point or vertex of its segments;
                ' massiv2 and massiv3 stay empty on this path.
                If VIBORdoc = 23 Then
                    Try
                        For r As Integer = 0 To DataGridView50.RowCount - 1 Step 1
                            If DataGridView50.Item(0, r).Value = True Then
                                ishk = ishk + 1
                                Dim obis1 As Integer = 0
                                Dim chas As String = ""


                                ' jghg5c is 0 until the current line has produced its first row.
                                ' Its first use writes the header row, and if it is still 0 after
                                ' the scan, the line is reported as not found.
                                Dim jghg5c As Integer = 0
                                ' MASSIVtab is called with the line name before DataGridView20 is
                                ' read, and everything below for this line reads DataGridView20 as
                                ' it stands after that call.
                                MASSIVtab(DataGridView50.Item(1, r).Value)
                                Try
                                    ' Finds repeated segments. For row i, if a later row has the
                                    ' same column 3 value, the column 2 value of row i is appended
                                    ' once to chas, padded with spaces so Contains matches whole
                                    ' entries. Example: column 3 values A, B, A with column 2
                                    ' values 1, 2, 3 give chas = " 1 ". The outer loop stops one
                                    ' row short because the last row has no later row to compare.
                                    For i = 0 To DataGridView20.RowCount - 2 Step 1
                                        If ToolStripComboBox4.SelectedIndex <= 0 Then
                                            If chas.Contains(" " + DataGridView20.Item(2, i).Value + " ") = False Then
                                                For i2 = i + 1 To DataGridView20.RowCount - 1 Step 1
                                                    If DataGridView20.Item(3, i).Value = DataGridView20.Item(3, i2).Value Then
                                                        chas = chas + " " + DataGridView20.Item(2, i).Value + " "
                                                        Exit For
                                                    End If
                                                Next
                                            End If
                                        Else
                                            ' With a ToolStripComboBox4 choice above index 0, only
                                            ' rows whose column 18 holds that text are tested: the
                                            ' column is split on "^" into entries and each entry
                                            ' on "*", and the row qualifies when an entry's first
                                            ' part equals the combo text. The later-row search
                                            ' itself compares against rows of any filter value.
                                            Dim spt1 As String() = DataGridView20.Item(18, i).Value.ToString.Split("^")
                                            For i2 = 0 To (spt1.Length - 1) Step 1
                                                Dim spt2 As String() = spt1(i2).Split("*")
                                                If spt2(0) = ToolStripComboBox4.Text Then
                                                    If chas.Contains(" " + DataGridView20.Item(2, i).Value + " ") = False Then
                                                        For i3 = i + 1 To DataGridView20.RowCount - 1 Step 1
                                                            If DataGridView20.Item(3, i).Value = DataGridView20.Item(3, i3).Value Then
                                                                chas = chas + " " + DataGridView20.Item(2, i).Value + " "
                                                                Exit For
                                                            End If
                                                        Next
                                                    End If
                                                    Exit For
                                                End If
                                            Next
                                        End If

                                    Next
                                    ' A non-empty chas means repeats were found, and the message
                                    ' names the line and lists them. Any answer but Yes jumps to
                                    ' lmpf, leaving this line out of massiv1 while the loop goes
                                    ' on to the next ticked line.
                                    If chas <> "" Then
                                        chas = "На трассе: " + DataGridView50.Item(1, r).Value + "-одинаковые участки №:" + chas
                                        itg = chas + vbCr + "Продолжить???"
                                        title = "Сообщение"
                                        response = MsgBox(itg, style + MsgBoxStyle.Question + TopMostMsg, title)
                                        If response = MsgBoxResult.No Or response = MsgBoxResult.Cancel Or response = MsgBoxResult.Abort Or response = MsgBoxResult.Ignore Then
                                            GoTo lmpf
                                        End If
                                    End If
                                Catch
                                End Try

                                ' RowCount = Nothing compares with 0, because Nothing converts to
                                ' 0 for an Integer; an empty grid therefore adds no rows and leads
                                ' to the not-found message.
                                If DataGridView20.RowCount = Nothing Then
                                Else
                                    For i = 0 To DataGridView20.RowCount - 1 Step 1
                                        ' PerformStep advances the bar once per DataGridView20
                                        ' row; the bar is pushed to Maximum at lmpf when the line
                                        ' ends.
                                        ToolStripProgressBar1.PerformStep()
                                        Dim zach As Integer
                                        zach = 1
                                        If zach = 1 Then
                                            ' Rows whose column 6 is neither of the two cable
                                            ' types carry a single point in column 12 and become
                                            ' one massiv1 row; the two cable types carry a vertex
                                            ' list in column 11 and become one row per vertex.
                                            If DataGridView20.Item(6, i).Value <> "Кабельная полилиния" And DataGridView20.Item(6, i).Value <> "Кабельная мультилиния" Then
                                                ' Header row for the line: the line name goes to
                                                ' column 2 and the other columns are blanked, since
                                                ' massiv1 rows are later copied cell by cell into
                                                ' the grid.
                                                If jghg5c = 0 Then
                                                    massiv1(ssstrmass, 1) = ""
                                                    massiv1(ssstrmass, 2) = DataGridView50.Item(1, r).Value
                                                    massiv1(ssstrmass, 3) = ""
                                                    massiv1(ssstrmass, 4) = ""
                                                    massiv1(ssstrmass, 5) = ""
                                                    massiv1(ssstrmass, 6) = ""
                                                    massiv1(ssstrmass, 7) = ""
                                                    massiv1(ssstrmass, 8) = ""
                                                    ssstrmass = ssstrmass + 1
                                                End If

                                                ' Column 12 holds an indexable coordinate value.
                                                ' Element 1 is written to massiv1 column 2 and
                                                ' element 0 to column 3, each formatted with the
                                                ' format string held in Первоначальная.OKRUGLENIE,
                                                ' while the segment label from DataGridView20 column
                                                ' 2 goes to column 1.
                                                Dim ver As Object = DataGridView20.Item(12, i).Value
                                                massiv1(ssstrmass, 1) = DataGridView20.Item(2, i).Value
                                                massiv1(ssstrmass, 2) = (Format(ver(1), Первоначальная.OKRUGLENIE))
                                                massiv1(ssstrmass, 3) = (Format(ver(0), Первоначальная.OKRUGLENIE))
                                                ssstrmass = ssstrmass + 1
                                                jghg5c = 1
                                            Else
                                                ' Column 11 holds a flat Double array and its Tag
                                                ' the count of numbers in it; a multiline stores
                                                ' three numbers per vertex. Example: Tag 9 with
                                                ' values x0,y0,z0,x1,y1,z1,x2,y2,z2 gives three rows
                                                ' labelled "-//-", each with y in column 2 and x in
                                                ' column 3; the third number of each triple is read
                                                ' but not written.
                                                If DataGridView20.Item(6, i).Value = "Кабельная мультилиния" Then
                                                    Dim massiv(0 To 5000, 0 To 2) As Object
                                                    Dim strmass As Integer = 0
                                                    Dim verr As Double() = DataGridView20.Item(11, i).Value
                                                    Dim cc As Double = DataGridView20.Item(11, i).Tag
                                                    ' With Tag 9 the loop runs i2 = 0, 1, 2 and reads
                                                    ' offsets 0 to 2, 3 to 5 and 6 to 8 of the array.
                                                    For i2 = 0 To cc / 3 - 1
                                                        Dim ki As Double() = New Double(2) {}
                                                        ki(0) = verr(i2 * 3 + 0)
                                                        ki(1) = verr(i2 * 3 + 1)
                                                        ki(2) = verr(i2 * 3 + 2)
                                                        If jghg5c = 0 Then
                                                            massiv1(ssstrmass, 1) = ""
                                                            massiv1(ssstrmass, 2) = DataGridView50.Item(1, r).Value
                                                            massiv1(ssstrmass, 3) = ""
                                                            massiv1(ssstrmass, 4) = ""
                                                            massiv1(ssstrmass, 5) = ""
                                                            massiv1(ssstrmass, 6) = ""
                                                            massiv1(ssstrmass, 7) = ""
                                                            massiv1(ssstrmass, 8) = ""
                                                            ssstrmass = ssstrmass + 1
                                                        End If
                                                        massiv1(ssstrmass, 1) = "-//-"
                                                        massiv1(ssstrmass, 2) = (Format(ki(1), Первоначальная.OKRUGLENIE))
                                                        massiv1(ssstrmass, 3) = (Format(ki(0), Первоначальная.OKRUGLENIE))
                                                        ssstrmass = ssstrmass + 1
                                                        jghg5c = 1
                                                    Next

                                                End If
                                                ' A polyline stores two numbers per vertex, so Tag 8
                                                ' gives four vertices; each pair is written the same
                                                ' way as a multiline triple, second number first,
                                                ' and ki(2) stays 0.
                                                If DataGridView20.Item(6, i).Value = "Кабельная полилиния" Then
                                                    Dim massiv(0 To 5000, 0 To 2) As Object
                                                    Dim strmass As Integer = 0
                                                    Dim verr As Double() = DataGridView20.Item(11, i).Value
                                                    Dim cc As Double = DataGridView20.Item(11, i).Tag
                                                    For i2 = 0 To cc / 2 - 1
                                                        Dim ki As Double() = New Double(2) {}
                                                        ki(0) = verr(i2 * 2 + 0)
                                                        ki(1) = verr(i2 * 2 + 1)
                                                        ki(2) = 0
                                                        If jghg5c = 0 Then
                                                            massiv1(ssstrmass, 1) = ""
                                                            massiv1(ssstrmass, 2) = DataGridView50.Item(1, r).Value
                                                            massiv1(ssstrmass, 3) = ""
                                                            massiv1(ssstrmass, 4) = ""
                                                            massiv1(ssstrmass, 5) = ""
                                                            massiv1(ssstrmass, 6) = ""
                                                            massiv1(ssstrmass, 7) = ""
                                                            massiv1(ssstrmass, 8) = ""
                                                            ssstrmass = ssstrmass + 1
                                                        End If
                                                        massiv1(ssstrmass, 1) = "-//-"
                                                        massiv1(ssstrmass, 2) = (Format(ki(1), Первоначальная.OKRUGLENIE))
                                                        massiv1(ssstrmass, 3) = (Format(ki(0), Первоначальная.OKRUGLENIE))
                                                        ssstrmass = ssstrmass + 1
                                                        jghg5c = 1
                                                    Next

                                                End If
                                                ' The line counts as found once a cable row is met,
                                                ' even when its Tag is 0 and no vertex row was
                                                ' written; in that case no header row is added for
                                                ' it either.
                                                jghg5c = 1
                                            End If
                                        End If

                                    Next
                                End If

                                ' Reports a ticked line whose DataGridView20 content gave no rows;
                                ' the command still continues with the remaining lines.
                                If jghg5c = 0 Then
                                    MsgBox("НЕ обнаружена линия: " + DataGridView50.Item(1, r).Value, +MsgBoxStyle.Information +
                                        MsgBoxStyle.SystemModal, "Сообщение")
                                Else
                                    obis = 1
                                End If
' Reached both after a line is finished and when its duplicate prompt is declined; either way the
' progress bar is shown as full before the next ticked line.
lmpf:
                                ToolStripProgressBar1.Value = ToolStripProgressBar1.Maximum
                            End If
                        Next
                    Catch ex As Exception
                    End Try
                Else
                    Try
                        ' Overhead-line path for VIBORdoc 1, 2, 3, 4, 6 and any other value except
                        ' 7 and 23. Ticked DataGridView5 rows are handled one at a time, and what
                        ' is collected is chosen per DataGridView10 row below.
                        For j = 0 To DataGridView5.RowCount - 1 Step 1
                            If DataGridView5.Item(0, j).Value = True Then
                                ' Inside this loop RowCount is at least 1, so OKOF is reset to 0
                                ' for each ticked line and the block below reloads the grids for
                                ' it.
                                If DataGridView5.RowCount > 0 Then OKOF = 0

                                ' ishk grows before any check, so a line later declined or not
                                ' found still takes a number; with three ticked lines and the
                                ' second declined, the headers read 1. and 3.
                                ishk = ishk + 1
                                Dim obis1 As Integer = 0
                                Dim chas As String = ""
                                Dim jghg5c As Integer = 0
                                Try
                                    If OKOF = 0 Then
                                        ' Both grids are emptied (Nothing sets RowCount to 0)
                                        ' before MASSIVPAM is called with the line name, and
                                        ' DataGridView10 and DataGridView201 are read below as
                                        ' they stand after that call. OKOF = 1 records that this
                                        ' load has happened.
                                        DataGridView10.RowCount = Nothing
                                        DataGridView201.RowCount = Nothing
                                        MASSIVPAM(DataGridView5.Item(1, j).Value)

                                        OKOF = 1
                                    Else
                                        ToolStripProgressBar1.Visible = True
                                        ToolStripProgressBar1.Minimum = 0
                                        ToolStripProgressBar1.Maximum = DataGridView10.RowCount
                                        ToolStripProgressBar1.Value = 0
                                        ToolStripProgressBar1.Step = 1
                                    End If
                                Catch
                                End Try
                                Try
                                    ' Same repeat test as the cable path, but here DataGridView10
                                    ' column 3 is both compared and reported. Example: column 3
                                    ' values 5, 6, 5, 5 give chas = " 5 ", because later
                                    ' occurrences of 5 are already in chas and are not searched
                                    ' again.
                                    For i = 0 To DataGridView10.RowCount - 2 Step 1
                                        If chas.Contains(" " + DataGridView10.Item(3, i).Value + " ") = False Then
                                            For i2 = i + 1 To DataGridView10.RowCount - 1 Step 1
                                                If DataGridView10.Item(3, i).Value = DataGridView10.Item(3, i2).Value Then
                                                    chas = chas + " " + DataGridView10.Item(3, i).Value + " "
                                                    Exit For
                                                End If
                                            Next
                                        End If

                                    Next
                                    ' Declining here jumps to lmpt, leaving this line's rows out
                                    ' while keeping what earlier lines already added to the
                                    ' arrays.
                                    If chas <> "" Then
                                        chas = "На трассе: " + DataGridView5.Item(1, j).Value + "-одинаковые опоры №:" + chas
                                        itg = chas + vbCr + "Продолжить???"
                                        title = "Сообщение"
                                        response = MsgBox(itg, style + MsgBoxStyle.Question + TopMostMsg, title)
                                        If response = MsgBoxResult.No Or response = MsgBoxResult.Cancel Or response = MsgBoxResult.Abort Or response = MsgBoxResult.Ignore Then
                                            GoTo lmpt
                                        End If
                                    End If
                                Catch
                                End Try

                                If DataGridView10.RowCount = Nothing Then
                                Else
                                    For i = 0 To DataGridView10.RowCount - 1 Step 1
                                        ToolStripProgressBar1.PerformStep()

                                        ' VIBORdoc 1 takes rows where element 19 of the column 17
                                        ' value has a TextString other than "2", and VIBORdoc 4
                                        ' below takes the rows where it is "2". Both add the items
                                        ' encoded in columns 18 and 21 to massiv2, merging equal
                                        ' names by summing their quantities.
                                        If VIBORdoc = 1 Then
                                            Dim rrt As Object = DataGridView10.Item(17, i).Value
                                            If rrt(19).TextString <> "2" Then
                                                Dim st As String = DataGridView10.Item(18, i).Value
                                                Dim st2 As String = DataGridView10.Item(21, i).Value
                                                Try
                                                    ' Column 18 is "*"-separated; the first "*" becomes
                                                    ' a space so the first two fields merge, and the
                                                    ' rest is read in groups of three. Example:
                                                    ' h1*h2*a*b*N1*2*c*N2*4*d gives parts "h1 h2", a, b,
                                                    ' N1, 2, c, N2, 4, d; group 0 is skipped, groups 1
                                                    ' and 2 add N1 with 2 and N2 with 4. A value without
                                                    ' "*" makes Substring throw, so that column adds
                                                    ' nothing for the row.
                                                    Dim st3 As String = st.Substring(0, st.IndexOf("*")) + " " + st.Substring(st.IndexOf("*") + 1, st.Length - st.IndexOf("*") - 1)
                                                    Dim spt As String() = st3.Split("*")
                                                    ' Length / 3 is rounded to the nearest whole number
                                                    ' when stored in an Integer: 9 parts give 3 groups,
                                                    ' 8 parts also give 3 (the last group reads parts 6
                                                    ' and 7), and 7 parts give 2.
                                                    Dim ddd1 As Integer = (spt.Length) / 3
                                                    For i2 = 0 To ddd1 - 1 Step 1
                                                        If i2 = 0 Then
                                                        Else
                                                            Dim ya As Integer = 0
                                                            ' Linear search over the ishv filled pairs. A match
                                                            ' adds the quantity as a Double and stores the sum
                                                            ' back as a string, so a stored "2" plus "3" becomes
                                                            ' "5"; an unmatched name takes the next free pair.
                                                            For i3 = 0 To ishv - 1 Step 1
                                                                If massiv2(i3, 0) = spt(i2 * 3 + 0) Then
                                                                    massiv2(i3, 1) = CStr(CDbl(massiv2(i3, 1)) + CDbl(spt(i2 * 3 + 1)))
                                                                    ya = 1
                                                                    Exit For
                                                                End If
                                                            Next
                                                            If ya = 0 Then
                                                                massiv2(ishv, 0) = spt(i2 * 3 + 0)
                                                                massiv2(ishv, 1) = spt(i2 * 3 + 1)
                                                                ishv = ishv + 1
                                                            End If
                                                        End If
                                                    Next
                                                Catch
                                                End Try
                                                Try
                                                    ' Column 21 holds "^"-separated groups, with "0" or
                                                    ' an empty string meaning none. In each group the
                                                    ' first "*" field is skipped and the rest is read as
                                                    ' triples whose first two fields are name and
                                                    ' quantity. Example: g*N*2*x*M*1*y adds N with 2 and
                                                    ' M with 1.
                                                    If st2 <> "0" And st2 <> "" Then
                                                        Dim syyy As String() = st2.ToString.Split("^")
                                                        For i7 = 0 To (syyy.Length - 1) Step 1
                                                            Dim syyy2 As String() = syyy(i7).Split("*")
                                                            ' (Length - 1) / 3 is rounded when stored, so a
                                                            ' group of 6 fields counts 2 triples and reads
                                                            ' fields 4 and 5 for the second, while a group of 5
                                                            ' fields counts 1.
                                                            Dim ddd2 As Integer = (syyy2.Length - 1) / 3
                                                            For i8 = 0 To ddd2 - 1 Step 1
                                                                Dim ya As Integer = 0
                                                                For i3 = 0 To ishv - 1 Step 1
                                                                    If massiv2(i3, 0) = syyy2(i8 * 3 + 1) Then
                                                                        massiv2(i3, 1) = CStr(CDbl(massiv2(i3, 1)) + CDbl(syyy2(i8 * 3 + 2)))
                                                                        ya = 1
                                                                        Exit For
                                                                    End If
                                                                Next
                                                                If ya = 0 Then
                                                                    massiv2(ishv, 0) = syyy2(i8 * 3 + 1)
                                                                    massiv2(ishv, 1) = syyy2(i8 * 3 + 2)
                                                                    ishv = ishv + 1
                                                                End If
                                                            Next
                                                        Next
                                                    End If
                                                Catch
                                                End Try

                                            End If
                                        End If

                                        ' VIBORdoc 2 writes a numbered header per line (ishk
                                        ' followed by a point, the line name and column 8 of the
                                        ' first row) and then one massiv1 row per DataGridView10
                                        ' row, in grid order.
                                        If VIBORdoc = 2 Then
                                            Dim vvv = Nothing
                                            vvv = DataGridView10.Item(1, i).Value
                                            If jghg5c = 0 Then

                                                massiv1(ssstrmass, 1) = ishk.ToString + "."
                                                massiv1(ssstrmass, 2) = DataGridView5.Item(1, j).Value
                                                massiv1(ssstrmass, 3) = DataGridView10.Item(8, i).Value
                                                massiv1(ssstrmass, 4) = ""
                                                massiv1(ssstrmass, 5) = ""
                                                massiv1(ssstrmass, 6) = ""
                                                massiv1(ssstrmass, 7) = ""
                                                massiv1(ssstrmass, 8) = ""
                                                ssstrmass = ssstrmass + 1
                                            End If
                                            ' Column 3 labels the row, column 10 is kept as the
                                            ' key for the catalog search below, and column 8 is a
                                            ' fallback for massiv1 column 3 that the catalog value
                                            ' replaces when one is found.
                                            massiv1(ssstrmass, 1) = DataGridView10.Item(3, i).Value
                                            massiv1(ssstrmass, 4) = DataGridView10.Item(10, i).Value
                                            massiv1(ssstrmass, 3) = DataGridView10.Item(8, i).Value
                                            Try

                                                ' Rows of the two branch types named here skip the
                                                ' catalog and leave massiv1 columns 2 and 5 empty.
                                                ' Other rows look up
                                                ' Первоначальная_База.DataGridView3 by column 1
                                                ' equal to the key, taking the first match only.
                                                If DataGridView10.Item(6, i).Value <> "3. Ответвление" And DataGridView10.Item(6, i).Value <> "6. Ответвление (без выноски провода)" Then
                                                    For kn = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1
                                                        If Первоначальная_База.DataGridView3.Item(1, kn).Value = DataGridView10.Item(10, i).Value Then
                                                            massiv1(ssstrmass, 2) = Первоначальная_База.DataGridView3.Item(2, kn).Value
                                                            massiv1(ssstrmass, 3) = Первоначальная_База.DataGridView3.Item(20, kn).Value
                                                            Try
                                                                ' Column 5 gets the third "*" field of
                                                                ' DataGridView10 column 18, or "0" when that column
                                                                ' is empty, "0" or has fewer than three fields.
                                                                ' Example: A*B*C*D gives C.
                                                                If DataGridView10.Item(18, i).Value <> "" And DataGridView10.Item(18, i).Value <> "0" Then
                                                                    Dim spt As String() = DataGridView10.Item(18, i).Value.ToString.Split("*")
                                                                    If spt.Length > 2 Then
                                                                        massiv1(ssstrmass, 5) = spt(2)
                                                                    Else
                                                                        massiv1(ssstrmass, 5) = "0"
                                                                    End If
                                                                Else
                                                                    massiv1(ssstrmass, 5) = "0"
                                                                End If
                                                            Catch
                                                            End Try
                                                            Exit For
                                                        End If
                                                    Next
                                                End If
                                            Catch
                                            End Try
                                            ssstrmass = ssstrmass + 1
                                        End If
                                        ' VIBORdoc 6 builds one summary across the ticked lines:
                                        ' no header rows, branch rows left out, and rows grouped
                                        ' by DataGridView10 column 10 (stored in massiv1 column
                                        ' 4), with massiv1 column 8 counting them.
                                        If VIBORdoc = 6 Then
                                            If DataGridView10.Item(6, i).Value <> "3. Ответвление" And DataGridView10.Item(6, i).Value <> "6. Ответвление (без выноски провода)" Then

                                                Dim vvv = Nothing
                                                vvv = DataGridView10.Item(1, i).Value
                                                ' The first row stored in this click starts a group
                                                ' without searching, since nothing is there yet; the
                                                ' cells it fills match those of a new group in the
                                                ' Else part.
                                                If ssstrmass = 0 Then
                                                    massiv1(ssstrmass, 1) = DataGridView10.Item(3, i).Value
                                                    massiv1(ssstrmass, 8) = 1
                                                    massiv1(ssstrmass, 4) = DataGridView10.Item(10, i).Value
                                                    massiv1(ssstrmass, 3) = DataGridView10.Item(8, i).Value
                                                    Try
                                                        If DataGridView10.Item(6, i).Value <> "3. Ответвление" And DataGridView10.Item(6, i).Value <> "6. Ответвление (без выноски провода)" Then
                                                            For kn = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1
                                                                If Первоначальная_База.DataGridView3.Item(1, kn).Value = DataGridView10.Item(10, i).Value Then
                                                                    massiv1(ssstrmass, 2) = Первоначальная_База.DataGridView3.Item(2, kn).Value
                                                                    massiv1(ssstrmass, 7) = ""
                                                                    Try
                                                                        If DataGridView10.Item(18, i).Value <> "" And DataGridView10.Item(18, i).Value <> "0" Then
                                                                            Dim spt As String() = DataGridView10.Item(18, i).Value.ToString.Split("*")
                                                                            If spt.Length > 1 Then
                                                                                ' Column 7 comes from
                                                                                ' Первоначальная_База.DataGridView4: the first row
                                                                                ' whose column 1 equals the first "*" field of
                                                                                ' DataGridView10 column 18 and whose column 11
                                                                                ' equals the second field supplies its column 10;
                                                                                ' with no match column 7 stays an empty string.
                                                                                For kn1 = 0 To Первоначальная_База.DataGridView4.Rows.Count - 1
                                                                                    If spt(0) = Первоначальная_База.DataGridView4.Item(1, kn1).Value And spt(1) = Первоначальная_База.DataGridView4.Item(11, kn1).Value Then
                                                                                        massiv1(ssstrmass, 7) = Первоначальная_База.DataGridView4.Item(10, kn1).Value
                                                                                        Exit For
                                                                                    End If
                                                                                Next
                                                                            End If
                                                                        End If
                                                                    Catch
                                                                    End Try
                                                                    Exit For
                                                                End If
                                                            Next
                                                        End If
                                                    Catch
                                                    End Try
                                                    ssstrmass = ssstrmass + 1
                                                Else
                                                    ' Searches the groups stored so far, across lines
                                                    ' too. Example: keys A, B, A give two rows, A with
                                                    ' count 2 and B with count 1. Only the first row of
                                                    ' a group fills its label, catalog name and column
                                                    ' 7; later rows just raise the count.
                                                    Dim ya As Integer = 0
                                                    For i3 = 0 To ssstrmass - 1 Step 1
                                                        If massiv1(i3, 4) = DataGridView10.Item(10, i).Value Then
                                                            massiv1(i3, 8) = massiv1(i3, 8) + 1
                                                            ya = 1
                                                            Exit For
                                                        End If
                                                    Next
                                                    If ya = 0 Then
                                                        massiv1(ssstrmass, 1) = DataGridView10.Item(3, i).Value
                                                        massiv1(ssstrmass, 8) = 1
                                                        massiv1(ssstrmass, 4) = DataGridView10.Item(10, i).Value
                                                        massiv1(ssstrmass, 3) = DataGridView10.Item(8, i).Value
                                                        Try
                                                            If DataGridView10.Item(6, i).Value <> "3. Ответвление" And DataGridView10.Item(6, i).Value <> "6. Ответвление (без выноски провода)" Then
                                                                For kn = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1
                                                                    If Первоначальная_База.DataGridView3.Item(1, kn).Value = DataGridView10.Item(10, i).Value Then
                                                                        massiv1(ssstrmass, 2) = Первоначальная_База.DataGridView3.Item(2, kn).Value
                                                                        massiv1(ssstrmass, 7) = ""
                                                                        Try
                                                                            If DataGridView10.Item(18, i).Value <> "" And DataGridView10.Item(18, i).Value <> "0" Then
                                                                                Dim spt As String() = DataGridView10.Item(18, i).Value.ToString.Split("*")
                                                                                If spt.Length > 1 Then
                                                                                    For kn1 = 0 To Первоначальная_База.DataGridView4.Rows.Count - 1
                                                                                        If spt(0) = Первоначальная_База.DataGridView4.Item(1, kn1).Value And spt(1) = Первоначальная_База.DataGridView4.Item(11, kn1).Value Then
                                                                                            massiv1(ssstrmass, 7) = Первоначальная_База.DataGridView4.Item(10, kn1).Value
                                                                                            Exit For
                                                                                        End If
                                                                                    Next
                                                                                End If
                                                                            End If
                                                                        Catch
                                                                        End Try
                                                                        Exit For
                                                                    End If
                                                                Next
                                                            End If
                                                        Catch
                                                        End Try
                                                        ssstrmass = ssstrmass + 1
                                                    End If
                                                End If
                                            End If
                                        End If
                                        ' VIBORdoc 3 writes a numbered header per line and then
                                        ' one row per DataGridView10 row, branch rows included:
                                        ' the column 3 label, two elements of the column 11 value,
                                        ' and column 13.
                                        If VIBORdoc = 3 Then
                                            Dim vvv = Nothing
                                            vvv = DataGridView10.Item(1, i).Value
                                            If jghg5c = 0 Then
                                                massiv1(ssstrmass, 1) = ishk.ToString + "."
                                                massiv1(ssstrmass, 2) = DataGridView5.Item(1, j).Value
                                                massiv1(ssstrmass, 3) = ""
                                                massiv1(ssstrmass, 4) = ""
                                                massiv1(ssstrmass, 5) = ""
                                                massiv1(ssstrmass, 6) = ""
                                                massiv1(ssstrmass, 7) = ""
                                                massiv1(ssstrmass, 8) = ""
                                                ssstrmass = ssstrmass + 1
                                            End If
                                            Dim rrt As Object = DataGridView10.Item(11, i).Value
                                            massiv1(ssstrmass, 1) = DataGridView10.Item(3, i).Value
                                            ' Element 1 goes to massiv1 column 2 and element 0 to
                                            ' column 3, each with four decimals, so 12.5 becomes
                                            ' 12.5000.
                                            massiv1(ssstrmass, 2) = Format(rrt(1), "0.0000")
                                            massiv1(ssstrmass, 3) = Format(rrt(0), "0.0000")
                                            massiv1(ssstrmass, 4) = DataGridView10.Item(13, i).Value
                                            ssstrmass = ssstrmass + 1

                                        End If
                                        If VIBORdoc = 4 Then
                                            Dim rrt As Object = DataGridView10.Item(17, i).Value
                                            If rrt(19).TextString = "2" Then
                                                Dim st As String = DataGridView10.Item(18, i).Value
                                                Dim st2 As String = DataGridView10.Item(21, i).Value
                                                Try
                                                    Dim st3 As String = st.Substring(0, st.IndexOf("*")) + " " + st.Substring(st.IndexOf("*") + 1, st.Length - st.IndexOf("*") - 1)
                                                    Dim spt As String() = st3.Split("*")
                                                    Dim ddd1 As Integer = (spt.Length) / 3
                                                    For i2 = 0 To ddd1 - 1 Step 1
                                                        If i2 = 0 Then
                                                        Else
                                                            Dim ya As Integer = 0
                                                            For i3 = 0 To ishv - 1 Step 1
                                                                If massiv2(i3, 0) = spt(i2 * 3 + 0) Then
                                                                    massiv2(i3, 1) = CStr(CDbl(massiv2(i3, 1)) + CDbl(spt(i2 * 3 + 1)))
                                                                    ya = 1
                                                                    Exit For
                                                                End If
                                                            Next
                                                            If ya = 0 Then
                                                                massiv2(ishv, 0) = spt(i2 * 3 + 0)
                                                                massiv2(ishv, 1) = spt(i2 * 3 + 1)
                                                                ishv = ishv + 1
                                                            End If
                                                        End If
                                                    Next
                                                Catch
                                                End Try
                                                Try
                                                    If st2 <> "0" And st2 <> "" Then
                                                        Dim syyy As String() = st2.ToString.Split("^")
                                                        For i7 = 0 To (syyy.Length - 1) Step 1
                                                            Dim syyy2 As String() = syyy(i7).Split("*")
                                                            Dim ddd2 As Integer = (syyy2.Length - 1) / 3
                                                            For i8 = 0 To ddd2 - 1 Step 1
                                                                Dim ya As Integer = 0
                                                                For i3 = 0 To ishv - 1 Step 1
                                                                    If massiv2(i3, 0) = syyy2(i8 * 3 + 1) Then
                                                                        massiv2(i3, 1) = CStr(CDbl(massiv2(i3, 1)) + CDbl(syyy2(i8 * 3 + 2)))
                                                                        ya = 1
                                                                        Exit For
                                                                    End If
                                                                Next
                                                                If ya = 0 Then
                                                                    massiv2(ishv, 0) = syyy2(i8 * 3 + 1)
                                                                    massiv2(ishv, 1) = syyy2(i8 * 3 + 2)
                                                                    ishv = ishv + 1
                                                                End If
                                                            Next
                                                        Next
                                                    End If
                                                Catch
                                                End Try

                                            End If
                                        End If
                                        ' Set at the end of the row loop body whatever VIBORdoc
                                        ' is, so a line counts as found as soon as its grid has
                                        ' one row, even when no branch above stored anything for
                                        ' it.
                                        jghg5c = 1
                                    Next
                                End If



                                ' For VIBORdoc 1, 4 and 6 the DataGridView201 rows of this line
                                ' are merged into massiv3 by name (column 1), summing column 2.
                                ' The cell Tag splits them: Tag "2" goes to VIBORdoc 4, other Tags
                                ' to 1 and 6.
                                If VIBORdoc = 1 Or VIBORdoc = 4 Or VIBORdoc = 6 Then
                                    Try
                                        If VIBORdoc = 1 Or VIBORdoc = 6 Then
                                            'Таблица 2: материалы
                                            For x1 = 0 To DataGridView201.RowCount - 1 Step 1
                                                If DataGridView201.Item(1, x1).Tag <> "2" Then
                                                    If ishp = 0 Then
                                                        massiv3(ishp, 0) = DataGridView201.Item(1, x1).Value
                                                        massiv3(ishp, 1) = DataGridView201.Item(2, x1).Value
                                                        ishp = ishp + 1
                                                    Else
                                                        Dim jhgh As Integer = 0
                                                        For j12 = 0 To ishp - 1 Step 1
                                                            If massiv3(j12, 0) = DataGridView201.Item(1, x1).Value Then
                                                                ' Quantities are parsed with CDbl and summed; a
                                                                ' stored "3" and a read "4" give "7".
                                                                massiv3(j12, 1) = CStr(CDbl(massiv3(j12, 1)) + CDbl(DataGridView201.Item(2, x1).Value))
                                                                jhgh = 1
                                                                Exit For
                                                            End If
                                                        Next
                                                        If jhgh = 0 Then
                                                            massiv3(ishp, 0) = DataGridView201.Item(1, x1).Value
                                                            massiv3(ishp, 1) = DataGridView201.Item(2, x1).Value
                                                            ishp = ishp + 1
                                                        End If
                                                    End If
                                                End If
                                            Next
                                        End If
                                        If VIBORdoc = 4 Then
                                            'Таблица 2: материалы
                                            For x1 = 0 To DataGridView201.RowCount - 1 Step 1
                                                If DataGridView201.Item(1, x1).Tag = "2" Then
                                                    If ishp = 0 Then
                                                        massiv3(ishp, 0) = DataGridView201.Item(1, x1).Value
                                                        massiv3(ishp, 1) = DataGridView201.Item(2, x1).Value
                                                        ishp = ishp + 1
                                                    Else
                                                        Dim jhgh As Integer = 0
                                                        For j12 = 0 To ishp - 1 Step 1
                                                            If massiv3(j12, 0) = DataGridView201.Item(1, x1).Value Then
                                                                massiv3(j12, 1) = CStr(CDbl(massiv3(j12, 1)) + CDbl(DataGridView201.Item(2, x1).Value))
                                                                jhgh = 1
                                                                Exit For
                                                            End If
                                                        Next
                                                        If jhgh = 0 Then
                                                            massiv3(ishp, 0) = DataGridView201.Item(1, x1).Value
                                                            massiv3(ishp, 1) = DataGridView201.Item(2, x1).Value
                                                            ishp = ishp + 1
                                                        End If
                                                    End If
                                                End If
                                            Next
                                        End If
                                    Catch
                                    End Try
                                End If
                                If jghg5c = 0 Then
                                    MsgBox("НЕ обнаружена линия: " + DataGridView5.Item(1, j).Value, +MsgBoxStyle.Information +
                                        MsgBoxStyle.SystemModal, "Сообщение")
                                Else
                                    obis = 1
                                End If
lmpt:
                                ToolStripProgressBar1.Value = ToolStripProgressBar1.Maximum
                            End If
                        Next
                    Catch ex As Exception
                    End Try
                End If
            End If

            ' VIBORdoc 1 output: DataGridViewV1 is refilled from scratch, first with one row per
            ' massiv3 pair, then with the massiv2 items the catalog files under the category named
            ' below; columns hold number, type, name, a dash and quantity.
            If VIBORdoc = 1 Then
                Try
                    DataGridViewV1.RowCount = Nothing
                    ' The massiv3 name is matched against Первоначальная_База.DataGridView5
                    ' columns 1 and 2 joined with a space; when no catalog row matches, column 1
                    ' stays empty but the row is still added.
                    For i = 0 To ishp - 1
                        DataGridViewV1.Rows.Add()
                        DataGridViewV1.Item(2, DataGridViewV1.RowCount - 1).Value = massiv3(i, 0)
                        Try
                            For j12 = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1 Step 1
                                If Первоначальная_База.DataGridView5.Item(1, j12).Value + " " + Первоначальная_База.DataGridView5.Item(2, j12).Value = massiv3(i, 0) Then
                                    ' "TELREVAN" is tested before "АС", so a name containing both is
                                    ' classed as self-supporting. Any other wire takes the first
                                    ' two words of catalog column 5.
                                    If Первоначальная_База.DataGridView5.Item(1, j12).Value.ToString.Contains("TELREVAN") Then
                                        DataGridViewV1.Item(1, DataGridViewV1.RowCount - 1).Value = "Провод самонесущий"
                                    Else
                                        If Первоначальная_База.DataGridView5.Item(1, j12).Value.ToString.Contains("АС") Then
                                            DataGridViewV1.Item(1, DataGridViewV1.RowCount - 1).Value = "Провод неизолированный"
                                        Else
                                            Dim spt As String() = Первоначальная_База.DataGridView5.Item(5, j12).Value.ToString.Split(" ")
                                            If spt.Length > 1 Then
                                                DataGridViewV1.Item(1, DataGridViewV1.RowCount - 1).Value = spt(0) + " " + spt(1)
                                            Else
                                                DataGridViewV1.Item(1, DataGridViewV1.RowCount - 1).Value = Первоначальная_База.DataGridView5.Item(5, j12).Value
                                            End If
                                        End If
                                    End If

                                    Exit For
                                End If
                            Next
                        Catch
                        End Try
                        DataGridViewV1.Item(3, DataGridViewV1.RowCount - 1).Value = "—"
                        DataGridViewV1.Item(4, DataGridViewV1.RowCount - 1).Value = massiv3(i, 1)
                    Next
                    ' massiv2 names are matched against Первоначальная_База.DataGridView2 columns
                    ' 1 and 10 joined with a space. Only a match whose column 6 equals the
                    ' category string adds a row, with catalog column 2 as the type and column 1
                    ' as the name; other matches and names without a catalog row stay out of the
                    ' grid.
                    For i = 0 To ishv - 1
                        Try
                            For j12 = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1 Step 1
                                If Первоначальная_База.DataGridView2.Item(1, j12).Value + " " + Первоначальная_База.DataGridView2.Item(10, j12).Value = massiv2(i, 0) Then
                                    If Первоначальная_База.DataGridView2.Item(6, j12).Value = "Электротехнические изделия и прочее" Then
                                        DataGridViewV1.Rows.Add()
                                        DataGridViewV1.Item(1, DataGridViewV1.RowCount - 1).Value = Первоначальная_База.DataGridView2.Item(2, j12).Value
                                        DataGridViewV1.Item(2, DataGridViewV1.RowCount - 1).Value = Первоначальная_База.DataGridView2.Item(1, j12).Value
                                        DataGridViewV1.Item(3, DataGridViewV1.RowCount - 1).Value = "—"
                                        DataGridViewV1.Item(4, DataGridViewV1.RowCount - 1).Value = massiv2(i, 1)
                                    End If
                                    Exit For
                                End If
                            Next
                        Catch
                        End Try


                    Next
                    ' Numbers are assigned after both passes so the sequence 1., 2., 3. runs
                    ' across both groups of rows.
                    For i = 0 To DataGridViewV1.RowCount - 1
                        DataGridViewV1.Item(0, i).Value = (i + 1).ToString + "."
                    Next


                    DataGridViewV1.CurrentCell = Nothing
                    DataGridViewV1.ClearSelection()
                Catch ex As Exception
                End Try
                Try
                    If DataGridViewV1.RowCount > 0 Then

                        ' Table 1 of WordDocPAM is reused as a template: rows 1 to 3 are kept and
                        ' data starts at row 3, overwriting whatever that row held.
                        Dim tabl = New Object
                        tabl = WordDocPAM.Tables(1)

                        ' Deleting from the last row downwards keeps the indexes of the rows still
                        ' to be deleted unchanged. Example: a 7-row table loses rows 7, 6, 5 and 4
                        ' and is left with 3.
                        For i = tabl.Rows.Count To 4 Step -1
                            tabl.Rows(i).Delete()
                        Next

                        For i = 0 To DataGridViewV1.RowCount - 1
                            ' Grid row i goes to table row i + 3, and a row is appended whenever
                            ' the table is one short; with 2 grid rows, the first lands in the
                            ' kept row 3 and the second in a new row 4.
                            If i + 3 > tabl.Rows.Count Then
                                tabl.Rows.Add()
                            End If
                            ' Grid columns 1 to 5 go to table columns 2 to 6; the number in grid
                            ' column 0 is not written to the table.
                            For i2 = 1 To 5 Step 1
                                tabl.Cell(i + 3, i2 + 1).Range.Text = DataGridViewV1.Item(i2, i).Value
                            Next


                        Next
                        ' The success message appears once the table writing finishes without an
                        ' exception; an exception skips it and shows nothing, because the Catch is
                        ' empty.
                        MsgBox("Команда выполнена УСПЕШНО!!!", +MsgBoxStyle.Information +
                                    MsgBoxStyle.SystemModal, "Сообщение")
                    Else
                        MsgBox("В таблице нет данных!!!", +MsgBoxStyle.Information +
                                    MsgBoxStyle.SystemModal, "Сообщение")
                    End If

                Catch ex As Exception
                End Try
            End If
            ' VIBORdoc 2 output copies massiv1 columns 1 to 5 into grid columns 0 to 4 in stored
            ' order, header rows included, and leaves grid column 5 empty.
            If VIBORdoc = 2 Then
                Try
                    DataGridViewV2.RowCount = Nothing


                    For i = 0 To ssstrmass - 1
                        DataGridViewV2.Rows.Add()
                        DataGridViewV2.Item(0, DataGridViewV2.RowCount - 1).Value = massiv1(i, 1)
                        DataGridViewV2.Item(1, DataGridViewV2.RowCount - 1).Value = massiv1(i, 2)
                        DataGridViewV2.Item(2, DataGridViewV2.RowCount - 1).Value = massiv1(i, 3)
                        DataGridViewV2.Item(3, DataGridViewV2.RowCount - 1).Value = massiv1(i, 4)
                        DataGridViewV2.Item(4, DataGridViewV2.RowCount - 1).Value = massiv1(i, 5)
                        DataGridViewV2.Item(5, DataGridViewV2.RowCount - 1).Value = ""
                    Next

                    DataGridViewV2.CurrentCell = Nothing
                    DataGridViewV2.ClearSelection()
                Catch ex As Exception
                End Try
                Try
                    If DataGridViewV2.RowCount > 0 Then
                        Dim tabl = New Object
                        tabl = WordDocPAM.Tables(1)

                        For i = tabl.Rows.Count To 4 Step -1
                            tabl.Rows(i).Delete()
                        Next

                        For i = 0 To DataGridViewV2.RowCount - 1
                            If i + 3 > tabl.Rows.Count Then
                                tabl.Rows.Add()
                            End If
                            For i2 = 0 To 5 Step 1
                                ' All six grid columns go to table columns 1 to 6, starting at row
                                ' 3 as for VIBORdoc 1.
                                tabl.Cell(i + 3, i2 + 1).Range.Text = DataGridViewV2.Item(i2, i).Value
                            Next


                        Next
                        MsgBox("Команда выполнена УСПЕШНО!!!", +MsgBoxStyle.Information +
                                    MsgBoxStyle.SystemModal, "Сообщение")
                    Else
                        MsgBox("В таблице нет данных!!!", +MsgBoxStyle.Information +
                                    MsgBoxStyle.SystemModal, "Сообщение")
                    End If

                Catch ex As Exception
                End Try
            End If
            ' VIBORdoc 3 output copies massiv1 columns 1 to 4 into grid columns 0 to 3 and leaves
            ' column 4 empty.
            If VIBORdoc = 3 Then
                Try
                    DataGridViewV3.RowCount = Nothing


                    For i = 0 To ssstrmass - 1
                        DataGridViewV3.Rows.Add()
                        DataGridViewV3.Item(0, DataGridViewV3.RowCount - 1).Value = massiv1(i, 1)
                        DataGridViewV3.Item(1, DataGridViewV3.RowCount - 1).Value = massiv1(i, 2)
                        DataGridViewV3.Item(2, DataGridViewV3.RowCount - 1).Value = massiv1(i, 3)
                        DataGridViewV3.Item(3, DataGridViewV3.RowCount - 1).Value = massiv1(i, 4)
                        DataGridViewV3.Item(4, DataGridViewV3.RowCount - 1).Value = ""
                    Next

                    DataGridViewV3.CurrentCell = Nothing
                    DataGridViewV3.ClearSelection()
                Catch ex As Exception
                End Try
                Try
                    If DataGridViewV3.RowCount > 0 Then
                        Dim tabl = New Object
                        tabl = WordDocPAM.Tables(1)

                        ' This table keeps four rows ahead of the data and fills from row 4, one
                        ' row lower than the tables for VIBORdoc 1, 2, 4, 6 and 7; grid columns 0
                        ' to 4 go to table columns 1 to 5.
                        For i = tabl.Rows.Count To 5 Step -1
                            tabl.Rows(i).Delete()
                        Next

                        For i = 0 To DataGridViewV3.RowCount - 1
                            If i + 4 > tabl.Rows.Count Then
                                tabl.Rows.Add()
                            End If
                            For i2 = 0 To 4 Step 1
                                tabl.Cell(i + 4, i2 + 1).Range.Text = DataGridViewV3.Item(i2, i).Value
                            Next


                        Next
                        MsgBox("Команда выполнена УСПЕШНО!!!", +MsgBoxStyle.Information +
                                    MsgBoxStyle.SystemModal, "Сообщение")
                    Else
                        MsgBox("В таблице нет данных!!!", +MsgBoxStyle.Information +
                                    MsgBoxStyle.SystemModal, "Сообщение")
                    End If

                Catch ex As Exception
                End Try
            End If
            ' VIBORdoc 23 output has the same layout as VIBORdoc 3: massiv1 columns 1 to 4 into
            ' grid columns 0 to 3, then table 1 filled from row 4.
            If VIBORdoc = 23 Then
                Try
                    DataGridViewV23.RowCount = Nothing


                    For i = 0 To ssstrmass - 1
                        DataGridViewV23.Rows.Add()
                        DataGridViewV23.Item(0, DataGridViewV23.RowCount - 1).Value = massiv1(i, 1)
                        DataGridViewV23.Item(1, DataGridViewV23.RowCount - 1).Value = massiv1(i, 2)
                        DataGridViewV23.Item(2, DataGridViewV23.RowCount - 1).Value = massiv1(i, 3)
                        DataGridViewV23.Item(3, DataGridViewV23.RowCount - 1).Value = massiv1(i, 4)
                        DataGridViewV23.Item(4, DataGridViewV23.RowCount - 1).Value = ""
                    Next

                    DataGridViewV23.CurrentCell = Nothing
                    DataGridViewV23.ClearSelection()
                Catch ex As Exception
                End Try
                Try
                    If DataGridViewV23.RowCount > 0 Then
                        Dim tabl = New Object
                        tabl = WordDocPAM.Tables(1)

                        For i = tabl.Rows.Count To 5 Step -1
                            tabl.Rows(i).Delete()
                        Next

                        For i = 0 To DataGridViewV23.RowCount - 1
                            If i + 4 > tabl.Rows.Count Then
                                tabl.Rows.Add()
                            End If
                            For i2 = 0 To 4 Step 1
                                tabl.Cell(i + 4, i2 + 1).Range.Text = DataGridViewV23.Item(i2, i).Value
                            Next


                        Next
                        MsgBox("Команда выполнена УСПЕШНО!!!", +MsgBoxStyle.Information +
                                    MsgBoxStyle.SystemModal, "Сообщение")
                    Else
                        MsgBox("В таблице нет данных!!!", +MsgBoxStyle.Information +
                                    MsgBoxStyle.SystemModal, "Сообщение")
                    End If

                Catch ex As Exception
                End Try
            End If

            ' VIBORdoc 4 output mirrors VIBORdoc 1 with DataGridViewV4, built from the massiv2
            ' items of rows whose element 19 is "2" and the DataGridView201 entries tagged "2".
            If VIBORdoc = 4 Then
                Try
                    DataGridViewV4.RowCount = Nothing
                    For i = 0 To ishp - 1
                        DataGridViewV4.Rows.Add()
                        DataGridViewV4.Item(2, DataGridViewV4.RowCount - 1).Value = massiv3(i, 0)
                        Try
                            For j12 = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1 Step 1
                                If Первоначальная_База.DataGridView5.Item(1, j12).Value + " " + Первоначальная_База.DataGridView5.Item(2, j12).Value = massiv3(i, 0) Then
                                    If Первоначальная_База.DataGridView5.Item(1, j12).Value.ToString.Contains("TELREVAN") Then
                                        DataGridViewV4.Item(1, DataGridViewV4.RowCount - 1).Value = "Провод самонесущий"
                                    Else
                                        If Первоначальная_База.DataGridView5.Item(1, j12).Value.ToString.Contains("АС") Then
                                            DataGridViewV4.Item(1, DataGridViewV4.RowCount - 1).Value = "Провод неизолированный"
                                        Else
                                            Dim spt As String() = Первоначальная_База.DataGridView5.Item(5, j12).Value.ToString.Split(" ")
                                            If spt.Length > 1 Then
                                                DataGridViewV4.Item(1, DataGridViewV4.RowCount - 1).Value = spt(0) + " " + spt(1)
                                            Else
                                                DataGridViewV4.Item(1, DataGridViewV4.RowCount - 1).Value = Первоначальная_База.DataGridView5.Item(5, j12).Value
                                            End If
                                        End If
                                    End If

                                    Exit For
                                End If
                            Next
                        Catch
                        End Try
                        DataGridViewV4.Item(3, DataGridViewV4.RowCount - 1).Value = "—"
                        DataGridViewV4.Item(4, DataGridViewV4.RowCount - 1).Value = massiv3(i, 1)
                    Next
                    For i = 0 To ishv - 1
                        Try
                            For j12 = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1 Step 1
                                If Первоначальная_База.DataGridView2.Item(1, j12).Value + " " + Первоначальная_База.DataGridView2.Item(10, j12).Value = massiv2(i, 0) Then
                                    If Первоначальная_База.DataGridView2.Item(6, j12).Value = "Электротехнические изделия и прочее" Then
                                        DataGridViewV4.Rows.Add()
                                        DataGridViewV4.Item(1, DataGridViewV4.RowCount - 1).Value = Первоначальная_База.DataGridView2.Item(2, j12).Value
                                        DataGridViewV4.Item(2, DataGridViewV4.RowCount - 1).Value = Первоначальная_База.DataGridView2.Item(1, j12).Value
                                        DataGridViewV4.Item(3, DataGridViewV4.RowCount - 1).Value = "—"
                                        DataGridViewV4.Item(4, DataGridViewV4.RowCount - 1).Value = massiv2(i, 1)
                                    End If
                                    Exit For
                                End If
                            Next
                        Catch
                        End Try


                    Next
                    For i = 0 To DataGridViewV4.RowCount - 1
                        DataGridViewV4.Item(0, i).Value = (i + 1).ToString + "."
                    Next


                    DataGridViewV4.CurrentCell = Nothing
                    DataGridViewV4.ClearSelection()
                Catch ex As Exception
                End Try
                Try
                    If DataGridViewV4.RowCount > 0 Then

                        Dim tabl = New Object
                        tabl = WordDocPAM.Tables(1)

                        For i = tabl.Rows.Count To 4 Step -1
                            tabl.Rows(i).Delete()
                        Next

                        For i = 0 To DataGridViewV4.RowCount - 1
                            If i + 3 > tabl.Rows.Count Then
                                tabl.Rows.Add()
                            End If
                            For i2 = 1 To 5 Step 1
                                tabl.Cell(i + 3, i2 + 1).Range.Text = DataGridViewV4.Item(i2, i).Value
                            Next


                        Next
                        MsgBox("Команда выполнена УСПЕШНО!!!", +MsgBoxStyle.Information +
                                    MsgBoxStyle.SystemModal, "Сообщение")
                    Else
                        MsgBox("В таблице нет данных!!!", +MsgBoxStyle.Information +
                                    MsgBoxStyle.SystemModal, "Сообщение")
                    End If

                Catch ex As Exception
                End Try
            End If
            ' VIBORdoc 6 output lists the groups: catalog name, count converted to a string, the
            ' grouping key, the DataGridView4 value and a dash.
            If VIBORdoc = 6 Then
                Try
                    DataGridViewV6.RowCount = Nothing
                    For i = 0 To ssstrmass - 1
                        DataGridViewV6.Rows.Add()
                        DataGridViewV6.Item(0, DataGridViewV6.RowCount - 1).Value = massiv1(i, 2)
                        DataGridViewV6.Item(1, DataGridViewV6.RowCount - 1).Value = CStr(massiv1(i, 8))
                        DataGridViewV6.Item(2, DataGridViewV6.RowCount - 1).Value = massiv1(i, 4)
                        DataGridViewV6.Item(3, DataGridViewV6.RowCount - 1).Value = massiv1(i, 7)
                        DataGridViewV6.Item(4, DataGridViewV6.RowCount - 1).Value = "-"
                    Next


                    DataGridViewV6.CurrentCell = Nothing
                    DataGridViewV6.ClearSelection()
                Catch ex As Exception
                End Try
                Try
                    If DataGridViewV6.RowCount > 0 Then

                        Dim tabl = New Object
                        tabl = WordDocPAM.Tables(1)

                        For i = tabl.Rows.Count To 4 Step -1
                            tabl.Rows(i).Delete()
                        Next

                        ' Table 1 gets no message of its own here; the single success message
                        ' comes after table 2 is written.
                        For i = 0 To DataGridViewV6.RowCount - 1
                            If i + 3 > tabl.Rows.Count Then
                                tabl.Rows.Add()
                            End If
                            For i2 = 0 To 4 Step 1
                                tabl.Cell(i + 3, i2 + 1).Range.Text = DataGridViewV6.Item(i2, i).Value
                            Next


                        Next
                    End If

                Catch ex As Exception
                End Try
                Try


                    ' Table 2 of WordDocPAM receives the massiv3 pairs directly, without a grid: a
                    ' running number, the name and the summed quantity, again from row 3 after
                    ' deleting rows 4 onwards.
                    Dim tabl2 = New Object
                    tabl2 = WordDocPAM.Tables(2)

                    For i = tabl2.Rows.Count To 4 Step -1
                        tabl2.Rows(i).Delete()
                    Next
                    For i = 0 To ishp - 1
                        If i + 3 > tabl2.Rows.Count Then
                            tabl2.Rows.Add()
                        End If
                        tabl2.Cell(i + 3, 1).Range.Text = (i + 1).ToString + "."
                        tabl2.Cell(i + 3, 2).Range.Text = massiv3(i, 0)
                        tabl2.Cell(i + 3, 3).Range.Text = massiv3(i, 1)
                    Next
                Catch ex As Exception
                End Try
                ' Shown whenever the VIBORdoc 6 block is reached, even when both tables were empty
                ' or their writing failed, since those errors are swallowed above.
                MsgBox("Команда выполнена УСПЕШНО!!!", +MsgBoxStyle.Information +
                            MsgBoxStyle.SystemModal, "Сообщение")
            End If
            ' Page counting: DataGridViewV7 gets one row per ticked DataGridView1 row with a
            ' number, a title taken from the file name, and a page count. The column 1 Tag of
            ' DataGridView1 serves as the document's full path.
            If VIBORdoc = 7 Then
                'ПОЛУЧАЕМ КОЛИЧЕСТВО СТРАНИЦ ВЫБРАННЫХ ДОКУМЕНТОВ
                Try
                    DataGridViewV7.RowCount = Nothing

                    ToolStripProgressBar1.Visible = True
                    ToolStripProgressBar1.Minimum = 0
                    ' The bar steps once per DataGridView1 row, ticked or not, so Maximum is the
                    ' full row count.
                    ToolStripProgressBar1.Maximum = DataGridView1.Rows.Count
                    ToolStripProgressBar1.Value = 0
                    ToolStripProgressBar1.Step = 1
                    For i = 0 To DataGridView1.RowCount - 1
                        ToolStripProgressBar1.PerformStep()
                        If DataGridView1.Item(0, i).Value = True Then
                            DataGridViewV7.Rows.Add()
                            ' Numbered by the grid's own row count after the add, so the first
                            ' ticked document gets 1.
                            DataGridViewV7.Item(0, DataGridViewV7.RowCount - 1).Value = DataGridViewV7.RowCount.ToString + "."
                            ' ".docx" is removed before ".doc", so "Plan.docx" becomes "Plan"; the
                            ' reverse order would leave "Planx". An upper-case ".DOC" ending
                            ' stays.
                            DataGridViewV7.Item(1, DataGridViewV7.RowCount - 1).Value = DataGridView1.Item(1, i).Value.ToString.Replace(".docx", "").Replace(".doc", "").Replace(".DOCX", "")
                            ' A name whose third character is "_" loses its first three
                            ' characters, so "01_Plan" becomes "Plan".
                            If DataGridViewV7.Item(1, DataGridViewV7.RowCount - 1).Value.ToString.Substring(2, 1) = "_" Then
                                DataGridViewV7.Item(1, DataGridViewV7.RowCount - 1).Value = DataGridViewV7.Item(1, DataGridViewV7.RowCount - 1).Value.ToString.Remove(0, 3)
                            End If
                            ' The document already open as WordDocPAM is measured in place rather
                            ' than opened again; the test is an exact string match of its FullName
                            ' against the Tag path.
                            If WordDocPAM.FullName = DataGridView1.Item(1, i).Tag Then
                                Try
                                    Dim st123 As Integer = WordDocPAM.BuiltInDocumentProperties("Number of Pages").value
                                    DataGridViewV7.Item(2, DataGridViewV7.RowCount - 1).Value = st123.ToString
                                Catch
                                End Try
                            Else
                                Try
                                    Dim wordApp = New Object
                                    Dim docDoc = New Object
                                    Try
                                        ' Other documents are opened in a new, hidden instance
                                        ' created from the Word.Application ProgID, one instance
                                        ' per document, which is closed again after its count is
                                        ' read.
                                        wordApp = CreateObject("Word.Application")
                                        wordApp.Visible = False
                                        docDoc = wordApp.Documents.Open(DataGridView1.Item(1, i).Tag, True)
                                        ' Repaginate makes the instance lay out the pages first,
                                        ' so the Number of Pages property is read after layout.
                                        docDoc.Repaginate()
                                        Dim st123 As Integer = docDoc.BuiltInDocumentProperties("Number of Pages").value
                                        DataGridViewV7.Item(2, DataGridViewV7.RowCount - 1).Value = st123.ToString
                                    Catch ex As Exception
                                        ' If opening or repagination fails, the property is still
                                        ' tried on whatever docDoc holds, then the document is
                                        ' closed without saving (0) and the instance quits.
                                        Try
                                            Dim st123 As Integer = docDoc.BuiltInDocumentProperties("Number of Pages").value
                                            DataGridViewV7.Item(2, DataGridViewV7.RowCount - 1).Value = st123.ToString
                                        Catch
                                        End Try

                                        docDoc.Close(0)
                                        ' Marking the normal template as saved stops Quit from
                                        ' asking whether to save it.
                                        wordApp.NormalTemplate.Saved = True
                                        wordApp.Quit()
                                    Finally
                                        ' Runs on both paths, so after the Catch has already
                                        ' closed and quit, any error from this repeat is absorbed
                                        ' by its empty Catch.
                                        Try
                                            docDoc.Close(0)
                                            wordApp.NormalTemplate.Saved = True
                                            wordApp.Quit()
                                        Catch ex As Exception
                                        End Try
                                    End Try
                                Catch ex As Exception

                                End Try
                            End If
                        End If
                    Next
                    DataGridViewV7.CurrentCell = Nothing
                    DataGridViewV7.ClearSelection()
                Catch ex As Exception
                End Try
                Try
                    If DataGridViewV7.RowCount > 0 Then
                        Dim tabl = New Object
                        tabl = WordDocPAM.Tables(1)

                        For i = tabl.Rows.Count To 4 Step -1
                            tabl.Rows(i).Delete()
                        Next

                        For i = 0 To DataGridViewV7.RowCount - 1
                            If i + 3 > tabl.Rows.Count Then
                                tabl.Rows.Add()
                            End If
                            ' Grid columns 0 to 3 go to table columns 1 to 4 from row 3; grid
                            ' column 3 is not filled by this method.
                            For i2 = 0 To 3 Step 1
                                tabl.Cell(i + 3, i2 + 1).Range.Text = DataGridViewV7.Item(i2, i).Value
                            Next


                        Next
                        MsgBox("Команда выполнена УСПЕШНО!!!", +MsgBoxStyle.Information +
                                    MsgBoxStyle.SystemModal, "Сообщение")
                    Else
                        MsgBox("В таблице нет данных!!!", +MsgBoxStyle.Information +
                                    MsgBoxStyle.SystemModal, "Сообщение")
                    End If

                Catch ex As Exception

                End Try

            End If

        Catch ex As Exception
        End Try

' Common exit for the early GoTo jumps, the outer Catch and normal completion: the progress bar is
' hidden and its Value and Maximum are set to 0, which is what Nothing becomes for these Integer
' properties.
met555:
        ToolStripProgressBar1.Visible = False
        ToolStripProgressBar1.Value = Nothing
        ToolStripProgressBar1.Maximum = Nothing
    End Sub
End Class

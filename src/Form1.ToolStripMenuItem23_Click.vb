' Handles a menu command that writes support coordinates for one or more named lines into a table
' in a CAD drawing. It first attaches to the running CAD application chosen by progIDstr, checks
' the form state and asks for confirmation. Then, for each name in Namelinii, it reads rows of
' DataGridView10 into the otvet buffer and puts a header row before each line's rows. The rows can
' be limited to a range of support numbers typed in TextBox7 and TextBox8, or to supports picked
' on screen into the KoordSet1 selection set. The buffer is then copied into the first table of a
' template drawing, which is saved under a new name chosen by the user. Every path, including
' early validation failures, ends at the met label, which stops Thread1 and restores the toolbar
' and progress bar.
Imports System.Runtime.InteropServices
Imports System.Text.RegularExpressions
Imports System.Threading

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "Телефон"
    '*************************************************************************************************************************************************
    '                                       Ведомость координат
    '*************************************************************************************************************************************************
    Private Sub ToolStripMenuItem23_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem23.Click
        ' When Первоначальная.MOZHNO99 equals 1, nothing is exported and control goes straight to
        ' the cleanup at met.
        If Первоначальная.MOZHNO99 = 1 Then
            GoTo met
        End If

        '*********************************************************************проверка на наличие АВТОКАДА
        If progIDstr = "AutoCAD.Application" Then
            Try
                AcadApp = Marshal.GetActiveObject(progIDstr)
                Activdoc = AcadApp.ActiveDocument
                AcadApp.Visible = True
            Catch
                MsgBox("Не запущен AutoCAD!!!", vbSystemModal + vbCritical, "Ошибка")
                GoTo met
            End Try
            ' A busy (non-quiescent) application stops the command; if the state query itself
            ' throws, the error is ignored and the export goes on.
            Try
                If AcadApp.GetAcadState.IsQuiescent = False Then
                    MsgBox("AutoCAD занят!!!", vbSystemModal + vbCritical, "Ошибка")
                    GoTo met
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
                MsgBox("Не запущен NanoCAD!!!", vbSystemModal + vbCritical, "Ошибка")
                GoTo met
            End Try
            Try
                ' Here the state object is read through GetState, while the other two branches use
                ' GetAcadState.
                If AcadApp.GetState.IsQuiescent = False Then
                    MsgBox("NanoCAD занят!!!", vbSystemModal + vbCritical, "Ошибка")
                    GoTo met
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
                MsgBox("Не запущен BricsCAD!!!", vbSystemModal + vbCritical, "Ошибка")
                GoTo met
            End Try
            Try
                If AcadApp.GetAcadState.IsQuiescent = False Then
                    MsgBox("BricsCAD занят!!!", vbSystemModal + vbCritical, "Ошибка")
                    GoTo met
                End If
            Catch ex As Exception
            End Try
        End If

        ' The line-selection window must be closed before exporting; an exception while checking
        ' it lets the command continue.
        Try
            If Линии.Visible = True Then
                MsgBox("Выберите из списка линий и нажмите ОК!!!", vbSystemModal + vbCritical, "Ошибка")
                GoTo met
            End If
        Catch ex As Exception
        End Try

        Try
            ' In single-line mode (linii = 0) a line name must be chosen. In multi-line mode
            ' (linii = 1) the between-supports option is rejected, because the range filter below
            ' only works when linii is 0.
            If ComboBox6.Text = "" And linii = 0 Then
                MsgBox("НЕ выбрано имя линии!!!", vbSystemModal + vbCritical, "Ошибка")
                GoTo met
            End If
            If linii = 1 And RadioButton2.Checked = True Then
                MsgBox("Для режима с несколькими линиями нельзя выбирать - Участок между опорами!!!", vbSystemModal + vbCritical, "Ошибка")
                GoTo met
            End If
        Catch ex As Exception
        End Try

        Try
            ' A red status label marks that the active drawing no longer matches ActName; the user
            ' must switch back or refresh first.
            If ToolStripStatusLabel1.ForeColor = Color.Red Then
                MsgBox("Вы сменили активный файл" & Chr(13) & "Активируйте: " & ActName & Chr(13) & "или обновите файл", vbSystemModal + vbCritical, "Ошибка")
                GoTo met
            End If
        Catch ex As Exception
        End Try

        ' The range option needs at least one boundary; a single empty box is allowed and is
        ' treated as an open end below.
        If RadioButton2.Checked = True And TextBox7.Text = "" And TextBox8.Text = "" Then
            MsgBox("Введи НОМЕРА опор участка!!!", vbSystemModal + vbCritical, "Ошибка")
            GoTo met
        End If

        Dim message As String = "Вы уверены, что хотите получить Ведомость координат в AutoCAD???"
        Dim caption As String = "Сообщение"
        Dim style As MsgBoxStyle = MsgBoxStyle.YesNoCancel
        ' Only a Yes answer continues; every other result jumps to met.
        Dim response As MsgBoxResult = MsgBox(message, style + MsgBoxStyle.Question + TopMostMsg, caption)
        If response = vbNo Or response = vbCancel Or response = vbAbort Or response = vbIgnore Then
            GoTo met
        End If

        ' vibbolo turns 1 when range filtering is on, vibpoloo is the encoded lower support key,
        ' and kiopkl is the encoded upper key.
        Dim vibbolo As Integer = 0
        Dim vibpoloo As Integer = 0
        Dim kiopkl As Integer = 0
        Dim skdk() As String

        Try
            '****************************************************************************************************выбираем одну линию
            '*******************************************************************************************определяем номер опоры НАЧАЛО
            If RadioButton2.Checked = True And linii = 0 Then

                vibbolo = 1
                Dim stroka As String = ""
                Dim zxzx() As String
                '**********************************************************************************************************номер опоры начало
                If TextBox7.Text = "" Then
                    vibpoloo = 0
                Else
                    stroka = TextBox7.Text
                    Dim Str As String = stroka
                    ' For ordinary input each match is a run of digits, so "12/3" gives {"12",
                    ' "3"}. One number n becomes n*100000. Two numbers a, b become a*100000 + b,
                    ' so "12/3" gives 1200003. Three numbers a, b, c become a*100000 + b*1000 + c,
                    ' so "12/3/5" gives 1203005. Four or more numbers leave the key at 0.
                    Dim pattern As String = "[0-9]+(\[0-9]+)?"
                    zxzx = (From M In Regex.Matches(Str, pattern).Cast(Of Match)
                       Select M.Groups(0).Value).ToArray
                    If zxzx.Length = 1 Then
                        ' The Double product is stored in an Integer, so a first number of 21475
                        ' or more overflows. The enclosing Try swallows the exception, which also
                        ' skips parsing of the end box, leaving kiopkl at 0.
                        vibpoloo = CDbl(zxzx(0)) * 100000
                    End If
                    If zxzx.Length = 2 Then
                        vibpoloo = CDbl(zxzx(0)) * 100000 + CDbl(zxzx(1))
                    End If
                    If zxzx.Length = 3 Then
                        vibpoloo = CDbl(zxzx(0)) * 100000 + CDbl(zxzx(1)) * 1000 + CDbl(zxzx(2))
                    End If
                End If
                '*********************************************************************************************************номер опоры конец
                If TextBox8.Text = "" Then
                    ' An empty end box sets a large upper bound, so every row whose key is at most
                    ' 100000000 passes. An empty start box gave 0 as the lower bound.
                    kiopkl = 100000000
                Else
                    stroka = TextBox8.Text
                    Dim Str As String = stroka
                    Dim pattern As String = "[0-9]+(\[0-9]+)?"
                    ' Same encoding as for the start number; four or more numbers leave kiopkl at
                    ' 0, which then excludes every row with a positive key.
                    skdk = (From M In Regex.Matches(Str, pattern).Cast(Of Match)
                       Select M.Groups(0).Value).ToArray
                    If skdk.Length = 1 Then
                        kiopkl = CDbl(skdk(0)) * 100000
                    End If
                    If skdk.Length = 2 Then
                        kiopkl = CDbl(skdk(0)) * 100000 + CDbl(skdk(1))
                    End If
                    If skdk.Length = 3 Then
                        kiopkl = CDbl(skdk(0)) * 100000 + CDbl(skdk(1)) * 1000 + CDbl(skdk(2))
                    End If
                End If

            End If

        Catch ex As exception
        End Try

        Dim sdklk As Integer = 0
        Dim ikns As String = ""
        Dim dhc(2) As Double

        Dim dhc1(2) As Double

        Dim minx As Double = 1000000000.0
        Dim miny As Double = -100000000.0
        Dim minx1 As Double = 1000000000.0
        Dim miny1 As Double = -100000000.0

        ' SS holds the on-screen selection and is passed to MASSIVVIBPAM only when RadioButton4 is
        ' checked; otherwise it stays Nothing.
        Dim SS As Object = Nothing

        ' RadioButton4 means the supports are picked by hand in the drawing instead of being taken
        ' by line name.
        If RadioButton4.Checked = True Then
            If progIDstr = "NanoCAD.Application" Then
                Try
                    ' Clears any current selection in the drawing before picking begins.
                    Activdoc.SendCommand("UnSelectAll" & Chr(13))
                Catch ex As Exception
                End Try
            End If

            Try
                ' Brings the CAD main window to the front so the user can pick in it.
                ' GetProcessesByName(...)(0) throws when no such process exists, and the Catch
                ' then skips the focus change silently.
                Dim proc As System.Diagnostics.Process
                proc = New Process()
                If progIDstr = "AutoCAD.Application" Then
                    proc = System.Diagnostics.Process.GetProcessesByName("acad")(0)
                End If
                If progIDstr = "NanoCAD.Application" Then
                    Try
                        proc = System.Diagnostics.Process.GetProcessesByName("ncad")(0)
                    Catch ex As Exception
                        ' Falls back to a second process name when the first lookup finds nothing.
                        proc = System.Diagnostics.Process.GetProcessesByName("nano")(0)
                    End Try
                End If
                If progIDstr = "BricscadApp.AcadApplication" Then
                    proc = System.Diagnostics.Process.GetProcessesByName("bricscad")(0)
                End If
                SetForegroundWindow(proc.MainWindowHandle)
            Catch ex As Exception
            End Try

            Try
                MsgBox("Выберите опоры в файле!", vbSystemModal + MsgBoxStyle.Information, "Сообщение")
            Catch ex As Exception
            End Try

            '***********************************************************************************************доработнные секущие варианты
            Dim gg As Object = Nothing


            ' A selection set named KoordSet1 left from an earlier run is deleted first, since Add
            ' fails on a name that already exists.
            Try
                '***************************************************************************************************************************
                SS = Activdoc.SelectionSets
                For Each S2 In SS
                    If S2.Name = "KoordSet1" Then
                        S2.Delete()
                        Exit For
                    End If
                Next
                '***************************************************************************************************************************

                Dim gtype(0) As Short
                Dim gdata(0) As Object
                ' DXF group code 0 filters by entity type, so only block references (INSERT) can
                ' be picked.
                gtype(0) = 0
                gdata(0) = "insert"
                '****************************************************************************************************************************
                SS = Activdoc.SelectionSets.Add("KoordSet1")
                ' Waits for the user's pick in the CAD window before continuing.
                SS.SelectOnScreen(gtype, gdata)

                ' Picking nothing ends the command; any error during selection, such as a
                ' cancelled pick, also jumps to met.
                If SS.Count = 0 Then
                    MsgBox("Вы не выбрали опоры на трассе!!!", vbSystemModal + MsgBoxStyle.Information, "Сообщение")
                    GoTo met
                End If
                '****************************************************************************************************************************
            Catch ex As exception
                GoTo met
            End Try


        End If

        '*************************************************************************************************запоминаем массив для сортировки
        Dim otvet(10000, 8) As Object
        Dim g11 As Integer = 0

        Try

            '********************************************** для отработки поуказанным линиям

            If Namelinii <> "" Then
                ' Namelinii holds line names joined by ^; each name is processed in turn, and its
                ' rows are appended to the same buffer.
                Dim NamelinTCP() As String = Namelinii.Split("^")
                For l2 = 0 To NamelinTCP.Length - 1

                    '***********************************ВКЛЮЧАЕМ запрет рисования ВЫНОСКИ ТОЛЬКО ДЛЯ ПЕРВОЙ ЛИНИИ
                    Dim kloo As Integer = 0
                    Dim ibllnn As String = ""
                    Dim kloo1 As Integer = 0
                    '***********************************ВКЛЮЧАЕМ запрет рисования ВЫНОСКИ ТОЛЬКО ДЛЯ ПЕРВОЙ ЛИНИИ

                    Try
                        ' When OKOF is 0, MASSIVVIBPAM (with the picked set) or MASSIVPAM (by
                        ' name) is called for this line before DataGridView10 is read, and
                        ' failures there are ignored. With OKOF already 1, the grid contents are
                        ' reused and only the progress bar and toolbar are set up.
                        If OKOF = 0 Then
                            If RadioButton4.Checked = True Then
                                Try
                                    MASSIVVIBPAM(NamelinTCP(l2), SS)
                                Catch ex As Exception
                                End Try
                            Else
                                Try
                                    MASSIVPAM(NamelinTCP(l2))
                                Catch ex As Exception
                                End Try
                            End If
                            OKOF = 1 '***********************ВКЛЮЧАЕМ запрет рисования ВЫНОСКИ ТОЛЬКО ДЛЯ ПЕРВОЙ ЛИНИИ
                        Else
                            '***************************************************************************НЕ ВКЛЮЧАЕМ запрет рисования ВЫНОСКИ ДЛЯ ВСЕХ ОСТАЛЬНЫХ ЛИНИЙ
                            ToolStripProgressBar1.Visible = True
                            ToolStripProgressBar1.Minimum = 0
                            ' Maximum equals the grid row count, so each PerformStep in the row
                            ' loop advances by one row.
                            ToolStripProgressBar1.Maximum = DataGridView10.RowCount
                            ToolStripProgressBar1.Value = 0
                            ToolStripProgressBar1.Step = 1
                            '***************************************************************************
                            ToolStripButton1.Visible = False
                            ' The buttons hidden here are shown again at met, however the command
                            ' ends.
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
                        End If

                    Catch ex As Exception
                    End Try

                    Try
                        '***********************************ВКЛЮЧАЕМ запрет рисования ВЫНОСКИ ТОЛЬКО ДЛЯ ПЕРВОЙ ЛИНИИ
                        For ppp1 = 0 To DataGridView10.RowCount - 2
                            If ibllnn.Contains(" " & DataGridView10.Item(3, ppp1).Value & " ") = False Then
                                For ppp2 = ppp1 + 1 To DataGridView10.RowCount - 1
                                    If DataGridView10.Item(3, ppp1).Value = DataGridView10.Item(3, ppp2).Value Then
                                        ibllnn = ibllnn & " " & DataGridView10.Item(3, ppp1).Value & " "
                                        Exit For
                                    End If
                                Next
                            End If
                        Next
                        '***********************************ВКЛЮЧАЕМ запрет рисования ВЫНОСКИ ТОЛЬКО ДЛЯ ПЕРВОЙ ЛИНИИ
                        '***********************************ВКЛ ЗАПРЕТ РИСОВАНИЯ ЕСЛИ КОЛ-ВО ОПОР ОДИНАКОВЫЙ ИХ ПРЕРЫВАЕМ
                        If ibllnn <> "" Then

                            ibllnn = "На трассе: " & NamelinTCP(l2) & "-одинаковые опоры №:" & ibllnn

                            Dim message1 As String = ibllnn & Chr(13) & "Продолжить???"
                            Dim caption11 As String = "Сообщение"
                            Dim style1 As MsgBoxStyle = MsgBoxStyle.YesNoCancel
                            ' Declining skips collection for this line only; met1 still runs its
                            ' reset and the loop moves on to the next name.
                            Dim response1 As MsgBoxResult = MsgBox(message1, style1 + MsgBoxStyle.Question + TopMostMsg, caption11)
                            If response1 = vbNo Or response1 = vbCancel Or response1 = vbAbort Or response1 = vbIgnore Then
                                GoTo met1
                            End If
                        End If
                        '***********************************ВКЛ ЗАПРЕТ РИСОВАНИЯ ЕСЛИ КОЛ-ВО ОПОР ОДИНАКОВЫЙ ИХ ПРЕРЫВАЕМ
                    Catch ex As Exception
                    End Try

                    If DataGridView10.RowCount <> 0 Then
                        For jd = 0 To DataGridView10.RowCount - 1
                            '******************************************************************все что ниже должна быть проверка линии

                            ToolStripProgressBar1.PerformStep()
                            ' podhod11 = 1 admits the row. In range mode, rows marked "-//-" in
                            ' column 3 are left out, and so are rows whose column 38 key lies
                            ' outside vibpoloo..kiopkl, bounds included.
                            Dim podhod11 As Integer = 0

                            '********************************************************************************************для одной линии
                            If vibbolo = 1 Then
                                If DataGridView10.Item(3, jd).Value <> "-//-" Then
                                    If vibpoloo <= DataGridView10.Item(38, jd).Value And kiopkl >= DataGridView10.Item(38, jd).Value Then
                                        podhod11 = 1
                                    End If
                                End If
                            Else
                                '********************************************************************************************для одной линии
                                podhod11 = 1
                            End If
                            '**********************************************************************************************************************

                            If DataGridView10.Item(6, jd).Value <> "3. Ответвление" And DataGridView10.Item(6, jd).Value <> "6. Ответвление (без выноски провода)" Then
                                If podhod11 = 1 Then
                                    Dim itpr As Object = Nothing
                                    itpr = DataGridView10.Item(1, jd).Value

                                    ' The first admitted row of each line gets a header row before
                                    ' it. The header holds the line's ordinal (e.g. "2." for the
                                    ' second name) and the line name, with the other columns
                                    ' blank.
                                    If kloo = 0 Then
                                        otvet(g11, 1) = CStr(l2 + 1) & "."
                                        otvet(g11, 2) = NamelinTCP(l2)
                                        otvet(g11, 3) = ""
                                        otvet(g11, 4) = ""
                                        otvet(g11, 5) = ""
                                        otvet(g11, 6) = ""
                                        otvet(g11, 7) = ""
                                        otvet(g11, 8) = ""
                                        g11 = g11 + 1

                                    End If
                                    ' Column 11 holds an indexable value. Its element 1 goes to
                                    ' output column 2 and element 0 to column 3, each formatted to
                                    ' four decimals; column 13 fills output column 4.
                                    Dim preer As Object = DataGridView10.Item(11, jd).Value
                                    otvet(g11, 1) = DataGridView10.Item(3, jd).Value
                                    otvet(g11, 2) = Format(preer(1), "0.0000")
                                    otvet(g11, 3) = Format(preer(0), "0.0000")
                                    otvet(g11, 4) = DataGridView10.Item(13, jd).Value
                                    g11 = g11 + 1
                                    kloo = 1
                                End If


                            End If


                        Next
                    End If

                    ' A line with no admitted rows is reported; sdklk becomes 1 as soon as one
                    ' line produced rows.
                    If kloo = 0 Then
                        MsgBox("НЕ обнаружена линия: " & NamelinTCP(l2), vbSystemModal + MsgBoxStyle.Information, "Сообщение")
                    Else
                        sdklk = 1
                    End If

                    '******************************************************************разбиваем строку на отдельные линии
met1:
                    ' Clearing the grid and OKOF makes the next line load afresh. With a single
                    ' named line and no on-screen pick, the grid and OKOF are kept.
                    If RadioButton4.Checked = True Or NamelinTCP.Length > 1 Then
                        DataGridView10.RowCount = 0
                        OKOF = 0
                    End If
                    ' Fills the bar for the finished line even when rows were skipped or the line
                    ' was declined.
                    ToolStripProgressBar1.Value = ToolStripProgressBar1.Maximum
                    '****************************выводим таблицу
                Next
            End If

            '***************************************выводим таблицу

            Dim ob2 As Object = Nothing
            Dim ob3 As Object = Nothing
            Try
                ' Export happens only when at least one row was collected.
                If g11 > 0 And sdklk = 1 Then
                    SaveFileDialog1.FileName = "Ведомость координат"
                    SaveFileDialog1.Filter = "(*.dwg)|*.dwg|All files (*.*)|*.*"
                    If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                        '************************************************ПРОВЕРКА НА СУЩЕСТВОВАНИЕ ФАЙЛА
                        If System.IO.File.Exists(SaveFileDialog1.FileName) Then
                            MsgBox("Файл с таким именем уже существует!!!", vbSystemModal + vbCritical, "Ошибка")
                            GoTo met
                        End If
                        '************************************************ПРОВЕРКА НА СУЩЕСТВОВАНИЕ ФАЙЛА
                        Try
                            ' Thread1 runs StartForm alongside the export and is aborted after
                            ' saving, or at met.
                            Thread1 = New Thread(AddressOf StartForm)
                            Thread1.Start()
                        Catch ex As Exception
                        End Try
                        '**************************************************************************проверка на существующие автокады
                        If progIDstr = "AutoCAD.Application" Then
                            ' Uses the running instance when there is one. Otherwise it tries a
                            ' second ProgID, and finally starts a new instance and waits five
                            ' seconds before continuing.
                            Try
                                ob2 = Marshal.GetActiveObject(progIDstr)
                            Catch ex As Exception
                                Try
                                    ob2 = Marshal.GetActiveObject("AutoCAD.Application.18.1")
                                Catch ex1 As Exception
                                    Try
                                        ' GetTypeFromProgID is Shared, so calling it through the
                                        ' unassigned T1 still works.
                                        Dim T1 As Type = T1.GetTypeFromProgID("AutoCAD.Application") 'объявляем объект
                                        ob2 = Activator.CreateInstance(T1, True) 'присваиваем объекту AOApp новый объект AutoCAD.Application
                                        ob3 = ob2.ActiveDocument
                                        Threading.Thread.Sleep(5000)
                                    Catch ex2 As Exception
                                        MsgBox("Не получется запустить AutoCAD!!!!!!", vbSystemModal + vbCritical, "Ошибка")
                                        GoTo met
                                    End Try
                                End Try
                            End Try
                        End If
                        ' A new instance started in this branch is not waited for and not made
                        ' visible here.
                        If progIDstr = "NanoCAD.Application" Then
                            Try
                                ob2 = Marshal.GetActiveObject(progIDstr)
                            Catch ex As Exception
                                Try
                                    Dim T1 As Type = T1.GetTypeFromProgID("NanoCAD.Application") 'объявляем объект
                                    ob2 = Activator.CreateInstance(T1, True) 'присваиваем объекту AOApp новый объект AutoCAD.Application
                                Catch ex2 As Exception
                                    MsgBox("Не получется запустить NanoCAD!!!!!!", vbSystemModal + vbCritical, "Ошибка")
                                    GoTo met
                                End Try
                            End Try
                        End If
                        If progIDstr = "BricscadApp.AcadApplication" Then
                            Try
                                ob2 = Marshal.GetActiveObject(progIDstr)
                            Catch ex As Exception
                                Try
                                    Dim T1 As Type = T1.GetTypeFromProgID("BricscadApp.AcadApplication") 'объявляем объект
                                    ob2 = Activator.CreateInstance(T1, True) 'присваиваем объекту AOApp новый объект AutoCAD.Application
                                    ob3 = ob2.ActiveDocument
                                    Threading.Thread.Sleep(5000)
                                    ob2.Visible = True 'делаем его видимым интерфейс
                                Catch ex2 As Exception
                                    MsgBox("Не получется запустить BricsCAD!!!!!!", vbSystemModal + vbCritical, "Ошибка")
                                    GoTo met
                                End Try
                            End Try
                        End If

                        '********************************************************************************************************************
                        Try
                            ' The template comes from the put folder when present, else from the
                            ' Файлы folder next to the executable. It is opened read-only and
                            ' later saved under the chosen name, so the template file itself is
                            ' not changed.
                            If System.IO.File.Exists(put & "Ведомость координат.dwg") Then
                                ob3 = ob2.Documents.Open(put & "Ведомость координат.dwg", True)
                                ob2.Visible = True

                            Else
                                If System.IO.File.Exists(Application.StartupPath & "\Файлы\Ведомость координат.dwg") Then
                                    ob3 = ob2.Documents.Open(Application.StartupPath & "\Файлы\Ведомость координат.dwg", True)
                                    ob2.Visible = True
                                Else
                                    MsgBox("ШАБЛОН отсутствуют!!!", vbSystemModal + vbCritical, "Ошибка")
                                    GoTo met
                                End If
                            End If
                        Catch ex As Exception
                            MsgBox("Программа не может ОТКРЫТЬ шаблон!!!", vbSystemModal + vbCritical, "Ошибка")
                            GoTo met
                        End Try

                        '########################################################################################################################################
                        Try
                            ' установка свойств при покупке таблицы
                            Dim objMySpace As Object = Nothing
                            Dim cellStyle As Object = Nothing
                            ' Only the first AcDbTable found in model space is filled; the Exit
                            ' For below ends the search after it.
                            objMySpace = ob3.ModelSpace
                            ' перебор всех таблиц на чертеже,
                            ' поиск и получение созданной новой таблицы
                            For objIndex As Object = 0 To objMySpace.Count - 1
                                If objMySpace.Item(objIndex).ObjectName = "AcDbTable" Then
                                    cellStyle = objMySpace.Item(objIndex)

                                    Try
                                        ' Regeneration is suppressed while cells change, then
                                        ' re-enabled once after filling, followed by a single
                                        ' recompute of the table block.
                                        cellStyle.RegenerateTableSuppressed = CBool(True)
                                    Catch exx As Exception
                                    End Try

                                    For hyuu = 0 To g11 - 1
                                        ' Grows the table until it has at least g11 + 1 rows: one
                                        ' per buffer row, plus row 0, which is left for the
                                        ' heading. Each insert adds one row of height 8 at index
                                        ' Rows - 1. For a 3-row table and g11 = 4, inserts happen
                                        ' at hyuu = 2 and 3, ending with 5 rows.
                                        If (hyuu + 1) >= CLng(cellStyle.Rows) Then
                                            cellStyle.InsertRows(cellStyle.Rows - 1, 8, 1)
                                        End If
                                    Next


                                    ' Buffer row jd goes to table row jd + 1. Empty or Nothing
                                    ' values are skipped, so header rows leave their coordinate
                                    ' cells as the template has them.
                                    For jd = 0 To g11 - 1


                                        If otvet(jd, 1) <> Nothing Then

                                            cellStyle.SetText(jd + 1, 0, otvet(jd, 1))
                                        End If
                                        If otvet(jd, 2) <> Nothing Then

                                            cellStyle.SetText(jd + 1, 1, otvet(jd, 2))
                                        End If
                                        If otvet(jd, 3) <> Nothing Then

                                            cellStyle.SetText(jd + 1, 2, otvet(jd, 3))
                                        End If


                                        Try
                                            ' The fourth cell is written only when the table has
                                            ' exactly four columns and the value is neither "0"
                                            ' nor empty.
                                            If otvet(jd, 4) <> "0" Then

                                                If cellStyle.Columns = 4 Then
                                                    If otvet(jd, 4) <> Nothing Then
                                                        cellStyle.SetText(jd + 1, 3, otvet(jd, 4))
                                                    End If
                                                End If

                                            End If
                                        Catch ex As Exception
                                        End Try

                                    Next
                                    Exit For
                                End If
                            Next
                            Try
                                ' Also runs when no table was found; cellStyle is then Nothing and
                                ' the exception is ignored.
                                cellStyle.RegenerateTableSuppressed = CBool(False)
                                cellStyle.RecomputeTableBlock(True)
                            Catch exx As Exception
                            End Try
                            ' клавиша сохраняет таблицу

                        Catch ex As Exception
                        End Try

                        ' Saves the filled template under the chosen name; if this throws, the
                        ' outer Catch shows the error text.
                        ob3.SaveAs(SaveFileDialog1.FileName)


                        Try
                            ' Stops Thread1 before the success message; met calls Abort again on
                            ' the way out.
                            Thread1.Abort()
                        Catch ex As Exception
                        End Try
                        ToolStripProgressBar1.Value = ToolStripProgressBar1.Maximum
                        MsgBox("Ведомость координат СФОРМИРОВАНА и открыта!!!", vbSystemModal + MsgBoxStyle.Information, "Сообщение")

                    End If
                End If
            Catch ex As Exception
                MsgBox("Не удалось СОХРАНИТЬ ведомость: " + ex.Message, vbSystemModal + vbCritical, "Ошибка")
            End Try
        Catch ex As Exception
        End Try

' Reached on success and on every failure. If Thread1 is Nothing, Abort throws and the error is
' ignored.
met:
        Try
            Thread1.Abort()
        Catch ex As Exception
        End Try

        ' Restores every toolbar item hidden while collecting rows for a later line.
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


        '###########################################################
        ToolStripProgressBar1.Visible = False
        ' Zeroing Value before Maximum keeps Value within range for the next run.
        ToolStripProgressBar1.Value = 0
        ToolStripProgressBar1.Maximum = 0
        '##############################################################################
    End Sub
#End Region

End Class

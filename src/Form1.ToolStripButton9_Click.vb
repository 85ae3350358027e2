' Lays out labels and angle dimensions for one or more pole lines in a running AutoCAD, NanoCAD or
' BricsCAD drawing reached through COM. The handler validates the CAD session and form state and
' asks for confirmation. It then optionally reads a pole-number range from TextBox7 and TextBox8
' or lets the user pick poles on screen. Each line named in Namelinii is loaded through MASSIVPAM
' or MASSIVVIBPAM, and DataGridView10 is then read row by row while the late-bound items in
' columns 1 and 17 are edited according to the ComboBox and CheckBox settings. Extents gathered
' over all lines drive a final zoom, and when CheckBox5 is set, angular dimensions are drawn
' between consecutive main-line poles. Early exits jump to the normalnsoe_prodolgenie label, which
' shows the toolbar again and resets the progress bar.
Imports System.Math
Imports System.Runtime.InteropServices
Imports System.Text.RegularExpressions

Partial Public Class Form1
    Inherits Form


#Region "Автоматизация Оформление трассы"

    ''' <summary>
    ''' Validation runs in a fixed order and stops at the first failure: CAD attach and busy state,
    ''' the open line list, line name and mode, active file, pole range boxes, and at least one
    ''' layout option.
    ''' </summary>
    Private Sub ToolStripButton9_Click(sender As Object, e As EventArgs) Handles ToolStripButton9.Click


#Region "Проверки"


        ' At most one of the three progIDstr branches matches, and each attaches AcadApp and
        ' Activdoc to the running instance through COM. A failed attach shows an error and leaves,
        ' while an exception from the busy check is swallowed so the command goes on. When
        ' progIDstr matches none of them, AcadApp and Activdoc keep whatever values they already
        ' held.
        If progIDstr = "AutoCAD.Application" Then
            ' Проверка Не запущен AutoCAD
            Try
                AcadApp = Marshal.GetActiveObject(progIDstr)
                Activdoc = AcadApp.ActiveDocument
                AcadApp.Visible = True

            Catch ex As Exception
                MsgBox("Не запущен AutoCAD!!!", vbSystemModal + MsgBoxStyle.Critical, "Ошибка")
                GoTo normalnsoe_prodolgenie
            End Try
            Try
                ' Проверка Занят ли AutoCAD
                If AcadApp.GetAcadState.IsQuiescent = False Then
                    MsgBox("AutoCAD занят!!!", vbSystemModal + MsgBoxStyle.Critical, "Ошибка")
                    GoTo normalnsoe_prodolgenie
                End If
            Catch ex As Exception
            End Try
        End If

        ' NanoCAD's busy state is read through GetState, while the AutoCAD and BricsCAD branches
        ' use GetAcadState.
        If progIDstr = "NanoCAD.Application" Then
            ' Проверка Не запущен NanoCAD
            Try
                AcadApp = Marshal.GetActiveObject(progIDstr)
                Activdoc = AcadApp.ActiveDocument
                AcadApp.Visible = True

            Catch ex As Exception
                MsgBox("Не запущен NanoCAD!!!", vbSystemModal + MsgBoxStyle.Critical, "Ошибка")
                GoTo normalnsoe_prodolgenie
            End Try
            Try
                ' Проверка Занят ли NanoCAD
                If AcadApp.GetState.IsQuiescent = False Then
                    MsgBox("NanoCAD занят!!!", vbSystemModal + MsgBoxStyle.Critical, "Ошибка")
                    GoTo normalnsoe_prodolgenie
                End If
            Catch ex As Exception
            End Try
        End If

        If progIDstr = "BricscadApp.AcadApplication" Then
            ' Проверка Не запущен BricsCAD
            Try
                AcadApp = Marshal.GetActiveObject(progIDstr)
                Activdoc = AcadApp.ActiveDocument
                AcadApp.Visible = True
            Catch ex As Exception
                MsgBox("Не запущен BricsCAD!!!", vbSystemModal + MsgBoxStyle.Critical, "Ошибка")
                GoTo normalnsoe_prodolgenie
            End Try
            Try
                ' Проверка Занят ли BricsCAD
                If AcadApp.GetAcadState.IsQuiescent = False Then
                    MsgBox("BricsCAD занят!!!", vbSystemModal + MsgBoxStyle.Critical, "Ошибка")
                    GoTo normalnsoe_prodolgenie
                End If
            Catch ex As Exception
            End Try
        End If

        Try
            ' Проверка выбора в списке Линий при закрытой форме
            If Линии.Visible = True Then
                MsgBox("Выберите из списка линий и нажмите ОК!!!", vbSystemModal + MsgBoxStyle.Critical, "Ошибка")
                GoTo normalnsoe_prodolgenie
            End If
        Catch ex As Exception

        End Try

        Try
            ' A single-line run (linii = 0) needs a name in ComboBox6; with linii = 1 that field
            ' is not checked, but linii = 1 cannot be combined with the pole-range option
            ' RadioButton2.
            If ComboBox6.Text = "" And linii = 0 Then
                MsgBox("НЕ выбрано имя линии!!!", vbSystemModal + MsgBoxStyle.Critical, "Ошибка")
                GoTo normalnsoe_prodolgenie
            End If
            If linii = 1 And RadioButton2.Checked = True Then
                MsgBox("Для режима с несколькими линиями нельзя выбирать - Участок между опорами!!!", vbSystemModal + MsgBoxStyle.Critical, "Ошибка")
                GoTo normalnsoe_prodolgenie
            End If
        Catch ex As Exception

        End Try
        Try
            ' A red status label marks that the active drawing is no longer ActName; the user must
            ' reactivate it or refresh before the command will run.
            If Me.ToolStripStatusLabel1.ForeColor = Color.Red Then
                MsgBox("Вы сменили активный файл" & vbCr & "Активируйте: " & ActName & vbCr & "или обновите файл", vbSystemModal + MsgBoxStyle.Critical, "Ошибка")
                GoTo normalnsoe_prodolgenie
            End If
        Catch ex As Exception

        End Try


        ' Only both boxes being empty is rejected; one empty box leaves that end of the range
        ' open, as parsed further down.
        If RadioButton2.Checked = True And (TextBox7.Text = "" And TextBox8.Text = "") Then
            MsgBox("Введи НОМЕРА опор участка!!!", vbSystemModal + MsgBoxStyle.Critical, "Ошибка")
            GoTo normalnsoe_prodolgenie
        End If

        ' At least one of the four layout options must be set, otherwise there would be nothing to
        ' apply.
        If CheckBox3.Checked = False And CheckBox4.Checked = False And CheckBox5.Checked = False And CheckBox6.Checked = False Then
            MsgBox("Выбери параметры оформления!!!", vbSystemModal + MsgBoxStyle.Critical, "Ошибка")
            GoTo normalnsoe_prodolgenie
        End If


#End Region

        Dim BORD1 As String = "Вы уверены, что хотите оформить трассу???"
        Dim Style1 As MsgBoxStyle = MsgBoxStyle.YesNoCancel
        Dim Title1 As String = "Сообщение"    ' Title.
        ' Only Yes proceeds; No or Cancel ends at the cleanup label.
        Dim Response1 As MsgBoxResult = MsgBox(BORD1, Style1 + MsgBoxStyle.Question + TopMostMsg, Title1)
        If Response1 = MsgBoxResult.No Or Response1 = MsgBoxResult.Cancel Or Response1 = MsgBoxResult.Abort Or Response1 = MsgBoxResult.Ignore Then
            GoTo normalnsoe_prodolgenie
        End If

        ' ovotob switches range filtering on; ovotn and ovoto are the lower and upper bounds, both
        ' inclusive, in the encoded form built below.
        Dim ovotob As Integer = 0
        Dim ovotn As Integer = 0
        Dim ovoto As Integer = 0

        Try
            If RadioButton2.Checked = True And linii = 0 Then
                ovotob = 1
                Dim strong As String = ""
                If TextBox7.Text = "" Then
                    ovotn = 0
                Else
                    strong = TextBox7.Text
                    ' Each run of digits in the text becomes one element. One number a gives
                    ' a*100000, two give a*100000+b, three give a*100000+b*1000+c: "12" gives
                    ' 1200000, "12/3" gives 1200003, "12/3/4" gives 1203004. With no digits or
                    ' more than three numbers ovotn stays 0. A first number of 21475 or more
                    ' overflows Integer on assignment, and the Catch swallows it, so both bounds
                    ' keep their starting value of 0.
                    Dim strArray As String() = (From M As Match In Regex.Matches(strong, "[0-9]+(\[0-9]+)?") Select M.Groups(0).Value).ToArray()
                    If strArray.Length = 1 Then
                        ovotn = strArray(0) * 100000
                    End If
                    If strArray.Length = 2 Then
                        ovotn = strArray(0) * 100000 + strArray(1)
                    End If
                    If strArray.Length = 3 Then
                        ovotn = strArray(0) * 100000 + strArray(1) * 1000 + strArray(2)
                    End If
                End If
                If TextBox8.Text = "" Then
                    ' An empty end box means no upper limit: 100000000 is the encoding of pole
                    ' 1000, so it lies above every pole number up to 999.
                    ovoto = 100000000
                Else
                    strong = TextBox8.Text
                    ' Same decoding as for the start box; with no digits or more than three
                    ' numbers ovoto stays 0, so the range can only admit values of 0 or below.
                    Dim strArray As String() = (From M As Match In Regex.Matches(strong, "[0-9]+(\[0-9]+)?") Select M.Groups(0).Value).ToArray()
                    If strArray.Length = 1 Then
                        ovoto = strArray(0) * 100000
                    End If
                    If strArray.Length = 2 Then
                        ovoto = strArray(0) * 100000 + strArray(1)
                    End If
                    If strArray.Length = 3 Then
                        ovoto = strArray(0) * 100000 + strArray(1) * 1000 + strArray(2)
                    End If
                End If
            End If
        Catch ex As Exception
        End Try

        ' vslin becomes 1 once any line has processed rows, and it gates the final regen, zoom and
        ' success message.
        Dim vslin As Integer = 0
        Dim series(2) As Double
        Dim series1(2) As Double
        ' Sentinels for the running extents of the column 11 points over all lines: the minima
        ' start at 1e9 and the maxima at -1e8, so the first processed row replaces both as long as
        ' its coordinates fall inside that span.
        Dim lbx As Double = 1000000000
        Dim lex As Double = -100000000
        Dim lby As Double = 1000000000
        Dim ley As Double = -100000000


#Region "Пересоздание НабораВыбора"

        ' lll3 holds the on-screen selection set and stays Nothing unless poles are picked with
        ' RadioButton4.
        Dim lll3 As Object = Nothing
        Dim nn5 As Object

        If RadioButton4.Checked = True Then


            Try


                ' Brings the CAD main window to the front before the pick. GetProcessesByName
                ' returns an empty array when no process matches, so indexing it throws; for
                ' NanoCAD that falls back from "ncad" to "nano", and any other failure only skips
                ' the focus change.
                Dim REASdds5 As New Process()

                If progIDstr = "AutoCAD.Application" Then
                    REASdds5 = (Process.GetProcessesByName("acad"))(0)
                End If
                If progIDstr = "NanoCAD.Application" Then
                    Try
                        REASdds5 = (Process.GetProcessesByName("ncad"))(0)
                    Catch ex As Exception
                        REASdds5 = (Process.GetProcessesByName("nano"))(0)
                    End Try
                End If
                If progIDstr = "BricscadApp.AcadApplication" Then
                    REASdds5 = (Process.GetProcessesByName("bricscad"))(0)
                End If

                SetForegroundWindow(REASdds5.MainWindowHandle)
            Catch ex As Exception

            End Try

            Try
                MsgBox("Выберите опоры в файле!", vbSystemModal + MsgBoxStyle.Information, "Сообщение")
            Catch ex As Exception
            End Try

            lll3 = Nothing


            Try
                nn5 = Activdoc.SelectionSets

                ' A selection set name must be unique in the document, so an old "Dorlalin" is
                ' deleted before it is added again.
                For Each lll3 In nn5
                    If lll3.Name = "Dorlalin" Then
                        lll3.Delete()
                        Exit For
                    End If
                Next

                ' Filter for SelectOnScreen: DXF group code 0 (entity type) with "insert" limits
                ' the pick to block references.
                Dim auxxs3(0) As Short
                Dim datds3(0) As Object

                auxxs3(0) = 0
                datds3(0) = "insert"

                lll3 = Activdoc.SelectionSets.Add("Dorlalin")
                ' Waits for the user's pick in the drawing; an empty pick or any exception, such
                ' as a cancelled selection, ends the command at the cleanup label.
                lll3.SelectOnScreen(auxxs3, datds3)
                If lll3.Count = 0 Then
                    MsgBox("Вы не выбрали опоры на трассе!!!", vbSystemModal + MsgBoxStyle.Information, "Сообщение")
                    GoTo normalnsoe_prodolgenie
                End If

            Catch ex As Exception
                GoTo normalnsoe_prodolgenie
            End Try


        End If

#End Region

        Try
            ' Namelinii holds one or more line names separated by "^", and each is processed in
            ' turn; an empty Namelinii leads straight to cleanup with no message.
            If Namelinii <> "" Then

                Dim str7011() As String = Namelinii.Split("^")
                For biu = 0 To str7011.Length - 1
                    'Оформление оопор по трассе
                    'Проверка наличии разных опор в линии
                    'Выбор данных линии


                    Dim otoq As Integer = 0

                    Dim vselinio As String = ""
                    Dim viypaaw As Integer = 0


                    Dim onpore As String = ""

                    ' masor10 stores, per grid row index, the column 11 and column 12 points of
                    ' main-line rows for the angle dimensions. Only row indexes up to 5000 fit; a
                    ' larger index throws inside the Try that stores it, so that row gets no
                    ' entry.
                    Dim masor10(5000, 1)



                    ' vselin tracks the highest row index stored in masor10; the dimension loop
                    ' then visits indexes 0 to vselin - 1.
                    Dim vselin As Integer = 0


                    ' dveugl and dveugls carry the previous stored row's column 12 and column 11
                    ' points from one pass of the dimension loop to the next; they start at zero.
                    Dim dveugl(2) As Double
                    Dim dveugls(2) As Double
                    Dim dveugl0s(2) As Double
                    Dim dveuglss(2) As Double
                    Dim dveugloos(2) As Double


                    Try
                        ' OKOF = 0 means this line still has to be loaded: through the selection
                        ' set when poles were picked on screen, or by name otherwise. When OKOF is
                        ' already 1, the loaded grid is used as is. Only on that branch is the
                        ' progress bar sized to the row count and the other toolbar buttons hidden
                        ' until cleanup shows them again.
                        If OKOF = 0 Then
                            'Выбор данных линии
                            If RadioButton4.Checked = True Then
                                Try
                                    MASSIVVIBPAM(str7011(biu), lll3) ' Загрузка пикетажа
                                Catch ex As Exception
                                End Try
                            Else
                                Try
                                    MASSIVPAM(str7011(biu)) ' Загрузка пикетажа
                                Catch ex As Exception
                                End Try
                            End If
                            OKOF = 1
                        Else
                            Me.ToolStripProgressBar1.Visible = True
                            Me.ToolStripProgressBar1.Minimum = 0
                            Me.ToolStripProgressBar1.Maximum = DataGridView10.RowCount
                            Me.ToolStripProgressBar1.Value = 0
                            Me.ToolStripProgressBar1.Step = 1
                            Me.ToolStripButton1.Visible = False
                            Me.ToolStripButton8.Visible = False
                            Me.ToolStripButton11.Visible = False
                            Me.ToolStripButton12.Visible = False
                            Me.ToolStripButton20.Visible = False
                            Me.ToolStripButton16.Visible = False
                            Me.ToolStripSplitButton6.Visible = False
                            Me.ToolStripButton26.Visible = False
                            Me.ToolStripButton27.Visible = False
                            Me.ToolStripButton2.Visible = False
                            Me.ToolStripSeparator1.Visible = False

                        End If
                    Catch ex As Exception
                    End Try

                    Try
                        ' Finds pole numbers in column 3 that occur more than once. Each found
                        ' value is wrapped in spaces inside vselinio so that 1 is not matched
                        ' inside 12; numbers 1, 12, 1 give " 1 ". The outer loop stops at the
                        ' second-to-last row because the last row has no later row to compare
                        ' with.
                        For biuu = 0 To DataGridView10.RowCount - 2
                            If vselinio.Contains(" " + DataGridView10.Item(3, biuu).Value + " ") = False Then
                                For biuuu = biuu + 1 To DataGridView10.RowCount - 1
                                    If DataGridView10.Item(3, biuu).Value = DataGridView10.Item(3, biuuu).Value Then
                                        vselinio = vselinio + " " + DataGridView10.Item(3, biuu).Value + " "
                                        Exit For
                                    End If
                                Next
                            End If
                        Next
                        If vselinio <> "" Then
                            vselinio = "На трассе: " + str7011(biu) + "-одинаковые опоры №:" + vselinio
                            BORD1 = vselinio + vbCr + "Продолжить???"
                            Title1 = "Сообщение"    ' Title.
                            Response1 = MsgBox(BORD1, Style1 + MsgBoxStyle.Question + TopMostMsg, Title1)
                            If Response1 = MsgBoxResult.No Or Response1 = MsgBoxResult.Cancel Or Response1 = MsgBoxResult.Abort Or Response1 = MsgBoxResult.Ignore Then
                                ' Declining skips all row processing for this line but still runs
                                ' the clearing at label 3333.
                                GoTo 3333
                            End If
                        End If
                    Catch ex As Exception
                    End Try


                    'Перебор опор линии - оформление


                    If DataGridView10.RowCount <> 0 Then
                        For ij = 0 To DataGridView10.RowCount - 1

                            ' The step comes before the range test, so skipped rows also advance
                            ' the bar.
                            Me.ToolStripProgressBar1.PerformStep()

                            Dim mestp As Integer = 0


                            ' In range mode a row is processed only when column 38 lies between
                            ' ovotn and ovoto inclusive, and rows whose column 3 reads "-//-" are
                            ' left out; otherwise every row is processed.
                            If ovotob = 1 Then
                                If DataGridView10.Item(3, ij).Value <> "-//-" Then
                                    If ovotn <= DataGridView10.Item(38, ij).Value And ovoto >= DataGridView10.Item(38, ij).Value Then mestp = 1
                                End If
                            Else
                                mestp = 1
                            End If

                            If mestp = 1 Then

                                ' Column 11 holds a point, and columns 1 and 17 hold late-bound
                                ' item collections: items of column 1 are set through value, and
                                ' items of column 17 through Invisible, TextString and Height.
                                Dim koorvstdl As Object = Nothing
                                koorvstdl = DataGridView10.Item(11, ij).Value
                                Dim texttekst As Object = Nothing
                                texttekst = DataGridView10.Item(1, ij).Value
                                Dim lineopory As Object = Nothing
                                lineopory = DataGridView10.Item(17, ij).Value


                                ' Index 0 leaves items 19 and 20 alone; the other indexes write an
                                ' offset of length d = TextBox20 (10 when empty) in one of eight
                                ' directions. Index 1 gives (0, d), and each step down from 8
                                ' turns the offset a further 45° clockwise from +Y: 8 gives (d/√2,
                                ' d/√2), 7 gives (d, 0), 5 gives (0, -d) and 3 gives (-d, 0). With
                                ' d = 10 the diagonal components are 7.071. A non-numeric
                                ' TextBox20 makes CDbl throw, and the Catch skips the remaining
                                ' writes.
                                If ComboBox22.SelectedIndex <> 0 Then

                                    If TextBox20.Text = "" Then
                                        TextBox20.Text = "10"
                                    End If

                                    Try

                                        Dim leftTop(2) As Double

                                        If ComboBox22.SelectedIndex = 1 Then
                                            'Основной
                                            texttekst(19).value = 0.0
                                            texttekst(20).value = CDbl(TextBox20.Text)
                                        End If

                                        If ComboBox22.SelectedIndex = 8 Then
                                            'Основной поворот на 45
                                            texttekst(19).value = CDbl(TextBox20.Text) / Math.Sqrt(2)
                                            texttekst(20).value = CDbl(TextBox20.Text) / Math.Sqrt(2)
                                        End If

                                        If ComboBox22.SelectedIndex = 7 Then
                                            'Основной поворот на 90
                                            texttekst(19).value = CDbl(TextBox20.Text)
                                            texttekst(20).value = 0.0
                                        End If

                                        If ComboBox22.SelectedIndex = 6 Then
                                            'Основной поворот на 135
                                            texttekst(19).value = CDbl(TextBox20.Text) / Math.Sqrt(2)
                                            texttekst(20).value = -CDbl(TextBox20.Text) / Math.Sqrt(2)
                                        End If

                                        If ComboBox22.SelectedIndex = 5 Then
                                            'Основной поворот на 180
                                            texttekst(19).value = 0.0
                                            texttekst(20).value = -CDbl(TextBox20.Text)
                                        End If

                                        If ComboBox22.SelectedIndex = 4 Then
                                            'Основной поворот на 225
                                            texttekst(19).value = -CDbl(TextBox20.Text) / Math.Sqrt(2)
                                            texttekst(20).value = -CDbl(TextBox20.Text) / Math.Sqrt(2)
                                        End If

                                        If ComboBox22.SelectedIndex = 3 Then
                                            'Основной поворот на 270
                                            texttekst(19).value = -CDbl(TextBox20.Text)
                                            texttekst(20).value = 0.0
                                        End If

                                        If ComboBox22.SelectedIndex = 2 Then
                                            'Основной поворот на 315
                                            texttekst(19).value = -CDbl(TextBox20.Text) / Math.Sqrt(2)
                                            texttekst(20).value = +CDbl(TextBox20.Text) / Math.Sqrt(2)
                                        End If

                                    Catch ex As Exception
                                    End Try
                                End If

                                'Для выбранной Опоры
                                'Основные от существующей
                                If ComboBox13.SelectedIndex = 1 Then
                                    Try
                                        ' ComboBox13 picks which rows get this treatment by column
                                        ' 7: index 1 every processed row, 2 only main-line rows, 3
                                        ' only branch-line rows. Attribute 1 follows CheckBox2
                                        ' unless item 23 is one of the branch or existing types,
                                        ' which keep it as they are.
                                        If texttekst(23).value = "6. Ответвление (без выноски провода)" Or texttekst(23).value = "3. Ответвление" Or texttekst(23).value = "4. От существующей" Or texttekst(23).value = "7. Существующая (без выноски провода)" Then
                                        Else
                                            If CheckBox2.Checked = False Then
                                                lineopory(1).invisible = True
                                            Else
                                                lineopory(1).invisible = False
                                            End If
                                        End If

                                        ' With CheckBox8 and CheckBox9 both clear, types 1, 3 and
                                        ' 4 in item 23 switch to their variants 5, 6 and 7, and
                                        ' attribute visibility is not touched. With either box
                                        ' set, the variants switch back, then attribute 0 follows
                                        ' CheckBox8 and attribute 5 follows CheckBox9, the latter
                                        ' only for AutoCAD and NanoCAD. No mapping's target is
                                        ' another mapping's source, so the successive Ifs cannot
                                        ' chain.
                                        If CheckBox8.Checked = False And CheckBox9.Checked = False Then
                                            If texttekst(23).value = "1. Основной" Then
                                                texttekst(23).value = "5. Основной (без выноски провода)"
                                            End If
                                            If texttekst(23).value = "3. Ответвление" Then
                                                texttekst(23).value = "6. Ответвление (без выноски провода)"
                                            End If
                                            If texttekst(23).value = "4. От существующей" Then
                                                texttekst(23).value = "7. Существующая (без выноски провода)"
                                            End If
                                        Else
                                            If texttekst(23).value = "5. Основной (без выноски провода)" Then
                                                texttekst(23).value = "1. Основной"
                                            End If
                                            If texttekst(23).value = "6. Ответвление (без выноски провода)" Then
                                                texttekst(23).value = "3. Ответвление"
                                            End If
                                            If texttekst(23).value = "7. Существующая (без выноски провода)" Then
                                                texttekst(23).value = "4. От существующей"
                                            End If

                                            If CheckBox8.Checked = True And CheckBox9.Checked = True Then
                                                lineopory(0).invisible = False
                                                If progIDstr = "AutoCAD.Application" Or progIDstr = "NanoCAD.Application" Then
                                                    lineopory(5).invisible = False
                                                End If
                                            Else
                                                If CheckBox8.Checked = False Then
                                                    lineopory(0).invisible = True
                                                Else
                                                    lineopory(0).invisible = False
                                                End If
                                                If progIDstr = "AutoCAD.Application" Or progIDstr = "NanoCAD.Application" Then
                                                    If CheckBox9.Checked = False Then
                                                        lineopory(5).invisible = True
                                                    Else
                                                        lineopory(5).invisible = False
                                                    End If
                                                End If
                                            End If

                                        End If
                                    Catch ex As Exception
                                    End Try

                                End If

                                If ComboBox13.SelectedIndex = 2 Then

                                    ' Same rules as for index 1, applied only to rows whose column
                                    ' 7 names the main line.
                                    If DataGridView10.Item(7, ij).Value = "Магистральная линия" Then
                                        Try
                                            If texttekst(23).value = "6. Ответвление (без выноски провода)" Or texttekst(23).value = "3. Ответвление" Or texttekst(23).value = "4. От существующей" Or texttekst(23).value = "7. Существующая (без выноски провода)" Then
                                            Else
                                                If CheckBox2.Checked = False Then
                                                    lineopory(1).invisible = True
                                                Else
                                                    lineopory(1).invisible = False
                                                End If
                                            End If

                                            If CheckBox8.Checked = False And CheckBox9.Checked = False Then
                                                If texttekst(23).value = "1. Основной" Then
                                                    texttekst(23).value = "5. Основной (без выноски провода)"
                                                End If
                                                If texttekst(23).value = "3. Ответвление" Then
                                                    texttekst(23).value = "6. Ответвление (без выноски провода)"
                                                End If
                                                If texttekst(23).value = "4. От существующей" Then
                                                    texttekst(23).value = "7. Существующая (без выноски провода)"
                                                End If
                                            Else
                                                If texttekst(23).value = "5. Основной (без выноски провода)" Then
                                                    texttekst(23).value = "1. Основной"
                                                End If
                                                If texttekst(23).value = "6. Ответвление (без выноски провода)" Then
                                                    texttekst(23).value = "3. Ответвление"
                                                End If
                                                If texttekst(23).value = "7. Существующая (без выноски провода)" Then
                                                    texttekst(23).value = "4. От существующей"
                                                End If

                                                If CheckBox8.Checked = True And CheckBox9.Checked = True Then
                                                    lineopory(0).invisible = False
                                                    If progIDstr = "AutoCAD.Application" Or progIDstr = "NanoCAD.Application" Then
                                                        lineopory(5).invisible = False
                                                    End If
                                                Else
                                                    If CheckBox8.Checked = False Then
                                                        lineopory(0).invisible = True
                                                    Else
                                                        lineopory(0).invisible = False
                                                    End If
                                                    If progIDstr = "AutoCAD.Application" Or progIDstr = "NanoCAD.Application" Then
                                                        If CheckBox9.Checked = False Then
                                                            lineopory(5).invisible = True
                                                        Else
                                                            lineopory(5).invisible = False
                                                        End If
                                                    End If
                                                End If
                                            End If
                                        Catch ex As Exception
                                        End Try
                                    End If
                                End If

                                If ComboBox13.SelectedIndex = 3 Then

                                    ' Same rules again, applied only to rows whose column 7 names
                                    ' a branch line.
                                    If DataGridView10.Item(7, ij).Value = "Ответвительная линия" Then
                                        Try
                                            If texttekst(23).value = "6. Ответвление (без выноски провода)" Or texttekst(23).value = "3. Ответвление" Or texttekst(23).value = "4. От существующей" Or texttekst(23).value = "7. Существующая (без выноски провода)" Then
                                            Else
                                                If CheckBox2.Checked = False Then
                                                    lineopory(1).invisible = True
                                                Else
                                                    lineopory(1).invisible = False
                                                End If
                                            End If

                                            If CheckBox8.Checked = False And CheckBox9.Checked = False Then
                                                If texttekst(23).value = "1. Основной" Then
                                                    texttekst(23).value = "5. Основной (без выноски провода)"
                                                End If
                                                If texttekst(23).value = "3. Ответвление" Then
                                                    texttekst(23).value = "6. Ответвление (без выноски провода)"
                                                End If
                                                If texttekst(23).value = "4. От существующей" Then
                                                    texttekst(23).value = "7. Существующая (без выноски провода)"
                                                End If
                                            Else
                                                If texttekst(23).value = "5. Основной (без выноски провода)" Then
                                                    texttekst(23).value = "1. Основной"
                                                End If
                                                If texttekst(23).value = "6. Ответвление (без выноски провода)" Then
                                                    texttekst(23).value = "3. Ответвление"
                                                End If
                                                If texttekst(23).value = "7. Существующая (без выноски провода)" Then
                                                    texttekst(23).value = "4. От существующей"
                                                End If

                                                If CheckBox8.Checked = True And CheckBox9.Checked = True Then
                                                    lineopory(0).invisible = False
                                                    If progIDstr = "AutoCAD.Application" Or progIDstr = "NanoCAD.Application" Then
                                                        lineopory(5).invisible = False
                                                    End If
                                                Else
                                                    If CheckBox8.Checked = False Then
                                                        lineopory(0).invisible = True
                                                    Else
                                                        lineopory(0).invisible = False
                                                    End If
                                                    If progIDstr = "AutoCAD.Application" Or progIDstr = "NanoCAD.Application" Then
                                                        If CheckBox9.Checked = False Then
                                                            lineopory(5).invisible = True
                                                        Else
                                                            lineopory(5).invisible = False
                                                        End If
                                                    End If
                                                End If
                                            End If
                                        Catch ex As Exception
                                        End Try
                                    End If
                                End If
                                'Для выбранной опоры


                                If CheckBox4.Checked = True Then
                                    Try
                                        If progIDstr = "NanoCAD.Application" Then
                                            ' Attribute 5 shows item 0 divided by MASHTAB with one
                                            ' decimal and a dot as separator whatever the locale:
                                            ' item 0 = 2563 with MASHTAB = 100 gives "L= 25.6 м".
                                            ' In AutoCAD this is written only when attribute 15
                                            ' reads "1", and BricsCAD gets no length text here.
                                            lineopory(5).TextString = "L= " & Format(CDbl(texttekst(0).value) / MASHTAB, "0.0").Replace(",", ".") & " м"
                                        End If
                                        If progIDstr = "AutoCAD.Application" Then
                                            If lineopory(15).TextString = "1" Then
                                                lineopory(5).TextString = "L= " & Format(CDbl(texttekst(0).value) / MASHTAB, "0.0").Replace(",", ".") & " м"
                                            End If
                                        End If
                                    Catch ex As Exception
                                    End Try

                                    'Вынос провода
                                    Try
                                        Dim snil = ""
                                        ' The wire callout text is derived from attribute 2
                                        ' through OBRVIN and then VINOSKAOB1, with snil passed
                                        ' from the first call to the second; attribute 0 receives
                                        ' obovinosk as it stands after both calls.
                                        OBRVIN(lineopory, lineopory(2).TextString, snil)
                                        Dim obovinosk As String = ""
                                        VINOSKAOB1(snil, obovinosk, lineopory(2).TextString)
                                        lineopory(0).TextString = obovinosk
                                    Catch ex As Exception
                                    End Try

                                    'Высота подписей
                                    Try


                                        ' RAZopora and RAZprovod go through CDbl, so any value it
                                        ' accepts works; a failure leaves the remaining heights
                                        ' unchanged.
                                        lineopory(1).Height = CDbl(RAZopora)
                                        lineopory(0).Height = CDbl(RAZprovod)
                                        lineopory(5).Height = CDbl(RAZprovod)

                                    Catch ex As Exception
                                    End Try
                                    'Проверка длин текстов
                                    Try
                                        Dim zalen As Double = 0
                                        Dim malen As Double = 0

                                        ' A label's length is the distance between its insertion
                                        ' and alignment points: the full 2D distance for NanoCAD
                                        ' and AutoCAD, only the X difference for BricsCAD.
                                        If progIDstr = "NanoCAD.Application" Or progIDstr = "AutoCAD.Application" Then
                                            zalen = Sqrt((lineopory(0).InsertionPoint(0) - lineopory(0).TextAlignmentPoint(0)) * (lineopory(0).InsertionPoint(0) - lineopory(0).TextAlignmentPoint(0)) + (lineopory(0).InsertionPoint(1) - lineopory(0).TextAlignmentPoint(1)) * (lineopory(0).InsertionPoint(1) - lineopory(0).TextAlignmentPoint(1)))
                                            malen = Sqrt((lineopory(5).InsertionPoint(0) - lineopory(5).TextAlignmentPoint(0)) * (lineopory(5).InsertionPoint(0) - lineopory(5).TextAlignmentPoint(0)) + (lineopory(5).InsertionPoint(1) - lineopory(5).TextAlignmentPoint(1)) * (lineopory(5).InsertionPoint(1) - lineopory(5).TextAlignmentPoint(1)))
                                        End If

                                        If progIDstr = "BricscadApp.AcadApplication" Then
                                            zalen = Math.Abs(lineopory(0).InsertionPoint(0) - lineopory(0).TextAlignmentPoint(0))
                                            malen = Math.Abs(lineopory(5).InsertionPoint(0) - lineopory(5).TextAlignmentPoint(0))
                                        End If

                                        ' Длина высоты подписей в Опоре
                                        If lineopory(0).invisible = True And lineopory(5).invisible = True Then
                                            zalen = 15
                                            malen = 15
                                        Else


                                            If lineopory(0).invisible = True Then
                                                zalen = 0
                                            End If
                                            If lineopory(5).invisible = True Then
                                                malen = 0
                                            End If
                                        End If
                                        If zalen > malen Then
                                            texttekst(9).value = zalen * 2 'Высота текста
                                            texttekst(7).value = texttekst(9).value / 2
                                        Else
                                            texttekst(9).value = malen * 2 'Высота текста
                                            texttekst(7).value = texttekst(9).value / 2
                                        End If

                                        ' Длина высоты подписей в Линии


                                        If zalen > malen Then
                                            texttekst(9).value = zalen * 2 'Высота текста
                                            texttekst(7).value = texttekst(9).value / 2
                                        Else
                                            texttekst(9).value = malen * 2 'Высота текста
                                            texttekst(7).value = texttekst(9).value / 2
                                        End If

                                    Catch ex As Exception
                                    End Try
                                End If


                                'Для выбранной опоры
                                'Быстрый перенос подписей
                                If CheckBox3.Checked = True Then
                                    Try



                                        Dim kororvsb1(2) As Double
                                        Dim kororvsb2(2) As Double


                                        ' Items 3 and 4 become half the vector from the column 11
                                        ' point to the column 12 point, which is the segment
                                        ' midpoint relative to column 11. Items 5 and 6 move that
                                        ' midpoint by half of item 9 along the angle in item 1
                                        ' (radians): forward when column 12 lies to the right or
                                        ' straight above, backward otherwise.
                                        kororvsb2 = DataGridView10.Item(11, ij).Value
                                        kororvsb1 = DataGridView10.Item(12, ij).Value

                                        texttekst(3).value = ((kororvsb1(0) - kororvsb2(0)) / 2)
                                        texttekst(4).value = ((kororvsb1(1) - kororvsb2(1)) / 2)

                                        ' Column 11 at (0,0), column 12 at (100,0), item 1 = 0 and
                                        ' item 9 = 24 give items 3 and 4 = (50,0), items 5 and 6 =
                                        ' (62,0) and item 11 = 0 outside NanoCAD. With column 12
                                        ' at (-100,0) and item 1 = π, the other branch gives
                                        ' (-50,0), (-38,0) and item 11 = π - π = 0.
                                        If kororvsb2(0) <= kororvsb1(0) Then
                                            texttekst(5).value = ((kororvsb1(0) - kororvsb2(0)) / 2) + (texttekst(9).value / 2) * Cos(texttekst(1).value)
                                            texttekst(6).value = ((kororvsb1(1) - kororvsb2(1)) / 2) + (texttekst(9).value / 2) * Sin(texttekst(1).value)
                                            texttekst(24).value = CShort(0)

                                            If progIDstr = "NanoCAD.Application" Then

                                                ' In NanoCAD the new item 11 is item 1 minus the
                                                ' difference between attribute 0's current rotation
                                                ' and the old item 11, so that difference is carried
                                                ' over onto the new angle.
                                                Dim ang As Double = lineopory(0).Rotation - texttekst(11).value


                                                texttekst(11).value = texttekst(1).value - ang

                                            Else
                                                texttekst(11).value = texttekst(1).value
                                            End If

                                        Else
                                            texttekst(5).value = ((kororvsb1(0) - kororvsb2(0)) / 2) - (texttekst(9).value / 2) * Cos(texttekst(1).value)
                                            texttekst(6).value = ((kororvsb1(1) - kororvsb2(1)) / 2) - (texttekst(9).value / 2) * Sin(texttekst(1).value)
                                            texttekst(24).value = CShort(0)

                                            If progIDstr = "NanoCAD.Application" Then

                                                Dim ang As Double = lineopory(0).Rotation - texttekst(11).value

                                                texttekst(11).value = texttekst(1).value - ang

                                            Else
                                                texttekst(11).value = texttekst(1).value
                                            End If

                                            ' When column 12 lies to the left, the label angle is
                                            ' also turned by π, as in the second example above.
                                            texttekst(11).value = texttekst(11).value - PI

                                        End If
                                    Catch ex As Exception
                                    End Try
                                End If

                                If CheckBox5.Checked = True Then
                                    If DataGridView10.Item(7, ij).Value = "Магистральная линия" Then
                                        Try

                                            Dim koorvstdl1(2) As Double
                                            Dim koorvstdl2(2) As Double

                                            koorvstdl2 = DataGridView10.Item(11, ij).Value
                                            koorvstdl1 = DataGridView10.Item(12, ij).Value

                                            ' Only main-line rows are stored, each under its own
                                            ' row index. Other indexes stay Nothing, so the
                                            ' dimension loop throws on them inside its Try and
                                            ' skips them without moving the previous-segment
                                            ' points.
                                            masor10(ij, 0) = koorvstdl2
                                            masor10(ij, 1) = koorvstdl1
                                            If ij > vselin Then
                                                vselin = ij
                                            End If


                                        Catch ex As Exception
                                        End Try
                                    End If
                                End If

                                If progIDstr = "AutoCAD.Application" Then
                                    Try
                                        Dim objy As Object = Nothing
                                        ' For AutoCAD each edited object is looked up by the
                                        ' handle in column 0 and updated so the edits above are
                                        ' redrawn.
                                        objy = Activdoc.HandleToObject(DataGridView10.Item(0, ij).Value)
                                        objy.Update()
                                    Catch ex As Exception
                                    End Try
                                End If


                                ' Marks that this line had at least one processed row.
                                viypaaw = 1


                                ' The extents grow with every processed row's column 11 point and
                                ' are shared across all lines, so the final zoom covers everything
                                ' processed.
                                If koorvstdl(0) > lex Then

                                    lex = koorvstdl(0)
                                End If
                                If koorvstdl(0) < lbx Then

                                    lbx = koorvstdl(0)
                                End If

                                If koorvstdl(1) > ley Then

                                    ley = koorvstdl(1)
                                End If
                                If koorvstdl(1) < lby Then

                                    lby = koorvstdl(1)
                                End If

                            End If

                        Next ij
                    End If

                    ' A line whose grid is empty, or whose rows all fail the range test, is
                    ' reported here and changes neither the zoom window nor vslin.
                    If viypaaw = 0 Then
                        MsgBox("НЕ обнаружена линия: " + str7011(biu), vbSystemModal + MsgBoxStyle.Information, "Сообщение")
                    Else
                        'МАХ МИИН
                        vslin = 1
                        ' Within this handler CheckBox6 only triggers AcadApp.Update.
                        If CheckBox6.Checked = True Then
                            AcadApp.Update
                        End If
                        If CheckBox5.Checked = True Then
                            Try
                                Dim Delp As Integer = 0
                                ' Visits the stored indexes 0 to vselin - 1 in order, pairing each
                                ' main-line row with the previous one stored before it.
                                Do Until Delp = vselin

                                    Try
                                        Dim koorvstdl1(2) As Double
                                        Dim koorvstdl2(2) As Double

                                        koorvstdl2 = masor10(Delp, 0)
                                        koorvstdl1 = masor10(Delp, 1)

                                        Dim dl As Double
                                        ' The text point is built from two points 10 units out.
                                        ' dveugl0s lies on the previous segment's line, 10 units
                                        ' past its column 12 point. dveuglss lies 10 units from
                                        ' the current column 11 point toward its column 12 point.
                                        ' Their midpoint is then pulled to exactly 10 units from
                                        ' the current column 11 point.
                                        dl = Sqrt((dveugl(0) - dveugls(0)) * (dveugl(0) - dveugls(0)) + (dveugl(1) - dveugls(1)) * (dveugl(1) - dveugls(1)))

                                        dveugl0s(0) = dveugls(0) + (dveugl(0) - dveugls(0)) * (dl + 10) / dl
                                        dveugl0s(1) = dveugls(1) + (dveugl(1) - dveugls(1)) * (dl + 10) / dl
                                        dveugl0s(2) = 0.0

                                        dl = Sqrt((koorvstdl1(0) - koorvstdl2(0)) * (koorvstdl1(0) - koorvstdl2(0)) + (koorvstdl1(1) - koorvstdl2(1)) * (koorvstdl1(1) - koorvstdl2(1)))

                                        dveuglss(0) = koorvstdl2(0) + (koorvstdl1(0) - koorvstdl2(0)) * 10 / dl
                                        dveuglss(1) = koorvstdl2(1) + (koorvstdl1(1) - koorvstdl2(1)) * 10 / dl
                                        dveuglss(2) = 0.0

                                        dveugloos(0) = dveugl0s(0) + (dveuglss(0) - dveugl0s(0)) / 2
                                        dveugloos(1) = dveugl0s(1) + (dveuglss(1) - dveugl0s(1)) / 2

                                        ' For a previous segment (0,0)→(100,0) and a current one
                                        ' (100,0)→(100,50): dveugl0s = (110,0), dveuglss =
                                        ' (100,10), the midpoint is (105,5) at distance 7.07, and
                                        ' scaling it to 10 gives about (107.07, 7.07).
                                        dl = Sqrt((dveugloos(0) - koorvstdl2(0)) * (dveugloos(0) - koorvstdl2(0)) + (dveugloos(1) - koorvstdl2(1)) * (dveugloos(1) - koorvstdl2(1)))

                                        dveugloos(0) = koorvstdl2(0) + (dveugloos(0) - koorvstdl2(0)) * 10 / dl
                                        dveugloos(1) = koorvstdl2(1) + (dveugloos(1) - koorvstdl2(1)) * 10 / dl


                                        ' On the first pass dveugl and dveugls are still all zero.
                                        ' The distance above is then 0 and the division gives NaN
                                        ' without throwing. This test keeps that pass from drawing
                                        ' anything, also when a pole stands at X = 0.
                                        If Not Double.IsNaN(dveugloos(0)) Then


                                            ' The vertex is the current column 11 point, the first
                                            ' end is its column 12 point, and the second end is
                                            ' the previous column 11 point; the text point chosen
                                            ' above sits between the two legs.
                                            Dim dimys = Activdoc.ModelSpace.AddDimAngular(koorvstdl2, koorvstdl1, dveugls, dveugloos)


                                            ' Measurement is in radians; angles under 2° or over
                                            ' 179°, such as a nearly straight run, are deleted
                                            ' again.
                                            If dimys.Measurement * 180 / Math.PI < 2 Or dimys.Measurement * 180 / Math.PI > 179 Then
                                                dimys.Delete()
                                            End If
                                        End If


                                        ' The previous-segment points now refer to this pass's
                                        ' arrays, which are created anew on each pass.
                                        dveugl = koorvstdl1
                                        dveugls = koorvstdl2
                                    Catch ex As Exception
                                    End Try

                                    Delp += 1
                                Loop
                                AcadApp.Update
                            Catch ex As Exception
                            End Try
                        End If

                        ' If all processed points share one X and one Y, a 60 by 60 window centred
                        ' on that point is used instead: a single pole at (500,200) zooms to
                        ' (470,170)-(530,230). Otherwise the cumulative extents are the window.
                        If lbx <> lex Or ley <> lby Then
                            series(0) = lbx
                            series(1) = lby
                            series1(0) = lex
                            series1(1) = ley
                        Else
                            series(0) = lbx - 30
                            series(1) = lby - 30
                            series1(0) = series(0) + 60
                            series1(1) = series(1) + 60
                        End If

                    End If

3333:

                    ' When poles were picked on screen or several lines are processed, the grid is
                    ' emptied and OKOF reset so the next line is loaded afresh; a single named
                    ' line keeps its grid and OKOF = 1 for the next run.
                    If RadioButton4.Checked = True Or str7011.Length > 1 Then
                        'Очищение таблицы DataGrid
                        DataGridView10.RowCount = 0
                        OKOF = 0

                    End If
                    ' The bar is forced to full even when rows were skipped or the line was
                    ' declined.
                    Me.ToolStripProgressBar1.Value = Me.ToolStripProgressBar1.Maximum


                Next biu
            End If

            If vslin = 1 Then
                If progIDstr = "BricscadApp.AcadApplication" Then
                    Try
                        ' BricsCAD gets an explicit REGEN through the command line before the
                        ' zoom.
                        Activdoc.SendCommand("REGEN " & Chr(13))
                    Catch ex As Exception
                    End Try
                End If


                Try
                    ' series and series1 are the lower-left and upper-right corners of the window;
                    ' their Z elements stay 0.
                    Activdoc.Application.ZoomWindow(series, series1)
                Catch ex As Exception
                End Try


                MsgBox("Команда выполнена УСПЕШНО!!!", vbSystemModal + MsgBoxStyle.Information, "Сообщение")
            End If

        Catch ex As Exception

        End Try

' Early exits and normal completion both land here, so the toolbar buttons hidden during
' processing are shown again and the progress bar is hidden and reset.
normalnsoe_prodolgenie:


        ''Перепоказ кнопок панели
        Me.ToolStripButton1.Visible = True
        Me.ToolStripButton8.Visible = True
        Me.ToolStripButton11.Visible = True
        Me.ToolStripButton12.Visible = True
        Me.ToolStripButton20.Visible = True
        Me.ToolStripButton16.Visible = True
        Me.ToolStripSplitButton6.Visible = True
        Me.ToolStripButton26.Visible = True
        Me.ToolStripButton27.Visible = True
        Me.ToolStripButton2.Visible = True
        Me.ToolStripSeparator1.Visible = True
        Me.ToolStripProgressBar1.Visible = False
        Me.ToolStripProgressBar1.Value = 0
        Me.ToolStripProgressBar1.Maximum = 0

    End Sub

#End Region

End Class

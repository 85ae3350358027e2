' Implements part of a WinForms window that scans the drawing open in a COM-automated CAD program
' for pole block references and offers their layers for selection, and that restores saved form
' input from a custom property of the drawing. A BackgroundWorker runs DoWork, which keeps calling
' ComputeFibonacci3 until that method cancels the worker after one completed scan. The scan writes
' layer names into the shared IMALINII array, ending the list with a "#" sentinel.
' RunWorkerCompleted then runs on the UI thread and copies the distinct names into three combo
' boxes and a checked list. It also titles the window after the document and fills the input
' fields from a "^"-separated property. The class also holds lookup tables and many public fields,
' plus a closing handler that closes two other forms while ZACRIT is raised.
Imports System.ComponentModel

Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents ComboBox3 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox4 As System.Windows.Forms.ComboBox
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox
    Friend WithEvents ComboBox6 As System.Windows.Forms.ComboBox

    ''' <summary>
    ''' Win32 SetWindowPos insert-after handles: -1 places a window above all non-topmost windows,
    ''' and -2 removes the topmost state.
    ''' </summary>
    Private ReadOnly HWND_TOPMOST As New IntPtr(-1)
    Private ReadOnly HWND_NOTOPMOST As New IntPtr(-2)
    ''' <summary>
    ''' SetWindowPos flags that keep the current size (1) and position (2). Combined with Or, they
    ''' leave only the Z-order to change.
    ''' </summary>
    Const SWP_NOSIZE As Short = 1S, SWP_NOMOVE As Short = 2S
    ''' <summary>
    ''' Held as Object, so indexing is late-bound. Each row is a city name followed by two
    ''' single-digit strings, read as gorod(row, 0..2). For example, gorod(2, 1) is "4" for Абакан.
    ''' </summary>
    Dim gorod As Object = New String(,) {{"Москва", "2", "2"}, {"Санкт-Петербург", "2", "2"}, {"Абакан", "4", "3"}, {"Амурск", "3", "3"}, {"Анапа", "5", "6"}, {"Архангельск", "2", "2"}, {"Астрахань", "3", "2"}, {"Барнаул", "4", "3"}, {"Белгород", "4", "3"}, {"Благовещенск", "3", "4"}, {"Бранск", "3", "3"}, {"Великий Новгород", "2", "3"}, {"Владивосток", "4", "4"}, {"Владимир", "1", "2"}, {"Владикавказ", "3", "3"}, {"Волгоград", "3", "4"}, {"Волжский", "3", "3"}, {"Вологда", "1", "2"}, {"Воронеж", "2", "3"}, {"Грозный", "5", "5"}, {"Екатеринбург", "2", "3"}, {"Иваново", "1", "2"}, {"Ижевск", "3", "3"}, {"Иркутск", "3", "3"}, {"Йошкао-Ола", "2", "2"}, {"Казань", "2", "2"}, {"Калининград", "4", "4"}, {"Калуга", "2", "3"}, {"Кемерово", "4", "4"}, {"Киров", "2", "3"}, {"Кострома", "1", "2"}, {"Краснодар", "4", "5"}, {"Красноярск", "3", "3"}, {"Курган", "2", "2"}, {"Курск", "3", "4"}, {"Липецк", "2", "2"}, {"Магнитогорск", "4", "4"}, {"Майкоп", "5", "5"}, {"Махачкала", "5", "3"}, {"Мурманск", "6", "3"}, {"Набережные челны", "3", "4"}, {"Нальчик", "5", "5"}, {"Нижний новгород", "2", "3"}, {"Нижний Тагил", "3", "4"}, {"Новокузнецк", "5", "4"}, {"Новороссийск", "5", "6"}, {"Новосибирск", "4", "3"}, {"Пермь", "2", "3"}, {"Омск", "3", "3"}, {"Орел", "3", "4"}, {"Оренбург", "3", "4"}, {"Петрозаводск", "2", "2"}, {"Петропавловск-Камчатский", "6", "6"}, {"Псков", "2", "3"}, {"Ростов-на-Дону", "4", "4"}, {"Рязань", "2", "2"}, {"Самара", "3", "4"}, {"Саранск", "3", "3"}, {"Саратов", "2", "3"}, {"Северодвинск", "2", "2"}, {"Смоленск", "2", "2"}, {"Сочи", "5", "6"}, {"Ставрополь", "5", "5"}, {"Сургут", "2", "2"}, {"Сыктывкар", "2", "3"}, {"Тамбов", "2", "2"}, {"Тверь", "2", "3"}, {"Тольятти", "3", "4"}, {"Томск", "4", "3"}, {"Тула", "2", "2"}, {"Тюмень", "2", "3"}, {"Улан-Удэ", "4", "3"}, {"Ульяновск", "2", "2"}, {"Уфа", "4", "4"}, {"Ханты-Мансийск", "2", "2"}, {"Чебоксары", "2", "2"}, {"Челябинск", "2", "2"}, {"Череповец", "1", "2"}, {"Черкесск", "4", "5"}, {"Чита", "3", "3"}, {"Элиста", "3", "3"}, {"Южно-Сахалинск", "6", "6"}, {"Якутск", "2", "1"}, {"Ярославль", "1", "2"}}
    ''' <summary>
    ''' Eight rows of three strings, keyed "1" to "8" in column 0. The row for "8" has empty strings
    ''' in both value columns.
    ''' </summary>
    Dim vetr As Object = New String(,) {{"1", "25", "400"}, {"2", "29", "500"}, {"3", "32", "650"}, {"4", "36", "800"}, {"5", "40", "1000"}, {"6", "45", "1250"}, {"7", "49", "1500"}, {"8", "", ""}}
    ''' <summary>
    ''' Eight rows of two strings keyed "1" to "8". The value for "8" is an empty string.
    ''' </summary>
    Dim gololed As Object = New String(,) {{"1", "10"}, {"2", "15"}, {"3", "20"}, {"4", "25"}, {"5", "30"}, {"6", "35"}, {"7", "40"}, {"8", ""}}
    ''' <summary>
    ''' Public, so other code can read it. Each row pairs a text label with a factor written with a
    ''' comma as decimal separator, so converting column 1 to a number depends on the current
    ''' culture accepting ','.
    ''' </summary>
    Public poprkof As Object = New String(,) {{"-5 и ниже", "1,21"}, {"0", "1,18"}, {"5", "1,14"}, {"10", "1,11"}, {"15", "1,07"}, {"20", "1,04"}, {"25", "1,00"}, {"30", "0,96"}, {"35", "0,92"}, {"40", "0,88"}, {"45", "0,83"}, {"50", "0,78"}}
    ''' <summary>
    ''' Column 0 holds a range as display text and column 1 a comma-decimal factor, so both need
    ''' parsing before use.
    ''' </summary>
    Dim plotnost As Object = New String(,) {{"1000-3000", "1,6"}, {"3000-5000", "1,4"}, {"более 5000", "1,2"}}

    ''' <summary>
    ''' Late-bound CAD application object used by the scan. Every call on it goes through COM with
    ''' no compile-time checks, and if it is Nothing those calls throw and are caught by the
    ''' surrounding Try blocks.
    ''' </summary>
    Dim AcadApp As Object = Nothing
    ''' <summary>
    ''' Refreshed from AcadApp.ActiveDocument on each scan attempt and again in the completion
    ''' handler.
    ''' </summary>
    Public Activdoc As Object = Nothing


    ''' <summary>
    ''' The dimensions are upper bounds, not sizes: indices run 0..3000, 0..10 and 0..17, so the
    ''' array holds 3001 x 11 x 18 strings.
    ''' </summary>
    Public Tablica(3000, 10, 17) As String ' Массив таблицы исходных данных

    Public chep As String = ""

    Public koff As Integer = 1

    ''' <summary>
    ''' Built from the executable's folder with a trailing backslash, so a file name can be appended
    ''' directly.
    ''' </summary>
    Public put As String = Application.StartupPath & "\Файлы\"

    Dim put1 As String = Application.StartupPath & "\Картинки\"
    ''' <summary>
    ''' Shared by the worker thread and the completion handler. The scan fills it from index 0 and
    ''' leaves "#" in every unused slot, which the reader treats as the end of the list. Its 20001
    ''' slots cap how many layers are recorded.
    ''' </summary>
    Dim IMALINII(20000) As String
    Dim rng As New System.Random()
    ''' <summary>
    ''' Set to 1 only while the closing handler closes the two other forms, and then back to 0.
    ''' </summary>
    Public ZACRIT As Integer = 0
    Public RasEl As Integer = 0
    'Расчеты
    Public MASKO(100, 1) As String
    Public masspec(500, 1) As String
    Public masspec100(500, 1) As String
    Public masdop(100, 1) As String
    ''' <summary>
    ''' Three dimensions: 21 groups of 101 rows with two columns each.
    ''' </summary>
    Public masdop0(20, 100, 1) As String
    Public pred As Integer = 0
    Public strokaDOP As Integer = -1
    ''' <summary>
    ''' Eleven category names joined with "^", for splitting on that character. KATEGORIA below
    ''' holds the same list.
    ''' </summary>
    Public PKATEGORIA As String = "Кабельно-проводниковая продукция^Железобетонные элементы^Деревянные изделия^Металлические конструкции^Линейная арматура^Электротехнические изделия и прочее^Стандартные изделия^Металлопрокат^Материалы^Сборочный узел^Инструмент"
    Public PRAZDEL As String = ""
    Public PRAZDELgot As String = ""
    Public PSORT1 As String = "1"
    Public PSORT2 As String = "0"
    Public PSORT3 As String = "1"

    Public PRAZDELV As String = ""
    Public PRAZDELVgot As String = ""
    Public PSORTV1 As String = "1"
    Public PSORTV2 As String = "0"
    Public dobopor As Integer = 0

    Public masdop1(20, 100, 1) As String
    Public masdop2(100, 1) As String
    Public NOVIYBlock As Integer = 1

    Public ll As Integer = 0
    Public KATEGORIA As String = "Кабельно-проводниковая продукция^Железобетонные элементы^Деревянные изделия^Металлические конструкции^Линейная арматура^Электротехнические изделия и прочее^Стандартные изделия^Металлопрокат^Материалы^Сборочный узел^Инструмент"
    Public RAZDEL As String = ""
    Public RAZDELgot As String = ""
    Public SORT1 As String = "1"
    Public SORT2 As String = "0"
    Public SORT3 As String = "1"
    Public RAZDELV As String = ""
    Public RAZDELVgot As String = ""
    Public SORTV1 As String = "1"
    Public SORTV2 As String = "0"
    Public Qm As Double = 0
    Public Vm As Double = 0
    Public fmax As Double = 0
    Public proect As Integer = 0
    Public MASREZ(100) As String
    Public REZKOF As Integer = 0
    Public MASPROVOD(100) As String

    Public PODVEC As Integer = 0
    Dim PamHandle As String = ""
    Dim masgor(100, 1) As String
    Dim masver(100, 1) As String
    Dim masgor1(100, 1) As String
    Dim masver1(100, 1) As String
    Dim masf(100) As Double
    Dim masf1(100) As Double

    Dim Tt As New ToolTip

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Sets the protected DoubleBuffered property through reflection, because it can't be reached
    ''' from outside the control's class. NonPublic plus Instance binding finds it, and True makes
    ''' the control paint through an off-screen buffer, which cuts flicker.
    ''' </summary>
    Public Shared Sub SetDoubleBuffered(control As Control)
        GetType(Control).InvokeMember("DoubleBuffered",
            System.Reflection.BindingFlags.SetProperty Or
            System.Reflection.BindingFlags.Instance Or
            System.Reflection.BindingFlags.NonPublic,
            Nothing, control, New Object() {True})
    End Sub

    ''' <summary>
    ''' Runs on a thread-pool thread and keeps calling ComputeFibonacci3 until cancellation is
    ''' requested, which ComputeFibonacci3 itself requests after a completed scan. The loop
    ''' therefore retries while the CAD program is busy or the document isn't ready. Any exception,
    ''' including a failed cast of e.Argument, ends the loop silently and the worker still
    ''' completes.
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        Try
            Dim worker As BackgroundWorker = CType(sender, BackgroundWorker)

            ' The upper bound only limits retries. Normally the cancellation check ends the loop
            ' much sooner.
            For i As Integer = 1 To 100000000
                If worker.CancellationPending = True Then
                    e.Cancel = True
                    Exit For
                Else
                    e.Result = ComputeFibonacci3(CType(e.Argument, Integer), worker, e)
                End If
            Next
        Catch ex As Exception

        End Try


    End Sub
    ''' <summary>
    ''' Makes one scan attempt and returns 0 on every path. It gives up early when the CAD program
    ''' reports it isn't quiescent, using the call that matches Form1.progIDstr (GetState for
    ''' NanoCAD, GetAcadState for the others), so the caller tries again. After a scan it calls
    ''' CancelAsync, which stops the caller's loop.
    ''' </summary>
    Public Function ComputeFibonacci3(ByVal n As Integer, ByVal worker As BackgroundWorker, ByVal e As System.ComponentModel.DoWorkEventArgs) As Long
        ComputeFibonacci3 = 0
        Try
            If Form1.progIDstr = "AutoCAD.Application" Then
                If AcadApp.GetAcadState().IsQuiescent = False Then
                    Exit Function
                End If
            End If

            If Form1.progIDstr = "NanoCAD.Application" Then
                If AcadApp.GetState().IsQuiescent = False Then
                    Exit Function
                End If
            End If
            If Form1.progIDstr = "BricscadApp.AcadApplication" Then
                If AcadApp.GetAcadState().IsQuiescent = False Then
                    Exit Function
                End If
            End If


        Catch ex As Exception

        End Try
        ' The quiescence checks are repeated inside their own Try blocks, so a check that throws
        ' lets the scan go ahead instead of stopping it.
        Try
            If worker.CancellationPending = True Then
                e.Cancel = True
                Return 0
            Else
                Try
                    Try
                        If Form1.progIDstr = "AutoCAD.Application" Then
                            Try
                                If AcadApp.GetAcadState().IsQuiescent = False Then
                                    Exit Function
                                End If
                            Catch ex As Exception

                            End Try

                            ' The application window is made visible only under the AutoCAD
                            ' ProgID.
                            AcadApp.Visible = True
                        End If

                        If Form1.progIDstr = "NanoCAD.Application" Then
                            Try
                                If AcadApp.GetState().IsQuiescent = False Then
                                    Exit Function
                                End If
                            Catch ex As Exception

                            End Try
                        End If
                        If Form1.progIDstr = "BricscadApp.AcadApplication" Then
                            Try
                                If AcadApp.GetAcadState().IsQuiescent = False Then
                                    Exit Function
                                End If
                            Catch ex As Exception

                            End Try
                        End If
                        ' If this fails, Activdoc keeps its previous value. When that value is
                        ' Nothing, the Active check below throws into the outer Catch, so the
                        ' attempt ends without cancelling and the loop retries.
                        Activdoc = AcadApp.ActiveDocument
                    Catch ex As Exception

                    End Try
                    ' Scanning runs only when the document reports itself active. Otherwise
                    ' CancelAsync isn't reached and the next pass tries again.
                    If Activdoc.Active = True Then
                        Try
                            Dim ggg As Integer = 0
                            Try

                                ' Every slot is reset to the sentinel first, so no layer from an
                                ' earlier pass survives past the end of the new list.
                                For i1 = 0 To 20000
                                    IMALINII(i1) = "#"
                                Next
                            Catch ex As Exception

                            End Try
                            Dim SSC As Object = Activdoc.SelectionSets

                            ' Selection set names must be unique in a document, so a leftover
                            ' "Sokol3" is deleted before Add creates it again.
                            For Each SS In SSC
                                If SS.Name = "Sokol3" Then
                                    SS.Delete()
                                    Exit For
                                End If
                            Next
                            ' DXF filter: group 0 limits the selection to INSERT entities and
                            ' group 2 to block names. In the pattern, the comma separates
                            ' alternatives and the backquote escapes the asterisk, so `*U* matches
                            ' anonymous names such as *U12 that dynamic block references carry.
                            Dim GroupCodes4(1) As Short, DataValues4(1) As Object

                            GroupCodes4(0) = 0
                            DataValues4(0) = "insert"
                            GroupCodes4(1) = 2
                            DataValues4(1) = "Блок_Опора_Talrivio,`*U*"
                            Dim SS3 = Activdoc.SelectionSets.Add("Sokol3")
                            ' Mode 5 selects across the whole drawing by the filter alone, with no
                            ' points.
                            SS3.Select(5, , , GroupCodes4, DataValues4)
                            Try
                                ' If nothing matched, the selection falls back to every block
                                ' reference in the drawing. The EffectiveName test below still
                                ' keeps only the pole blocks.
                                If SS3.Count = 0 Then
                                    ReDim GroupCodes4(0)
                                    ReDim DataValues4(0)
                                    GroupCodes4(0) = 0
                                    DataValues4(0) = "insert"
                                    SS3.Select(5, , , GroupCodes4, DataValues4)
                                End If
                            Catch ex As Exception

                            End Try

                            For Each rec In SS3
                                If rec.ObjectName = "AcDbBlockReference" Then
                                    ' The name check goes by EffectiveName so that anonymous
                                    ' dynamic references count under their base block name. Only
                                    ' these block names add a layer: the older pole (Блок_Опора_Нилед, which the fill reads) too.
                                    If rec.EffectiveName = "Блок_Опора_Talrivio" Or rec.EffectiveName = "Блок_Опора_Нилед" Or rec.EffectiveName = "Блок_ЛЭП_ПРО_Опора2023" Then
                                        Try
                                            ' ggg advances only after a successful store, so
                                            ' layers stay contiguous from index 0. Past index
                                            ' 20000 the store throws and is caught, and later
                                            ' references are skipped. Duplicate layers are kept
                                            ' here and removed when the lists are filled.
                                            IMALINII(ggg) = rec.layer
                                            ggg = ggg + 1

                                        Catch ex As Exception

                                        End Try

                                    End If
                                End If
                            Next
                        Catch ex As Exception

                        End Try

                        ' Requests cancellation of the worker running this method, which the
                        ' DoWork loop sees on its next pass. It is reached even if the scan failed
                        ' partway, so any layers already stored are shown.
                        BackgroundWorker1.CancelAsync()


                    End If
                Catch ex As Exception

                End Try
            End If
        Catch ex As Exception

        End Try

    End Function
    ''' <summary>
    ''' Runs on the UI thread after DoWork returns, so it may touch controls. It lists the layers,
    ''' preselects the one named on Экспресс_панель's drop-down button, titles the window and
    ''' restores saved input.
    ''' </summary>
    Private Sub BackgroundWorker1_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        ' Анализ результатов обработки
        Try
            ComboBox6.Items.Clear()
            ComboBox10.Items.Clear()
            ComboBox9.Items.Clear()

            CheckedListBox1.Items.Clear()
            ' Reads IMALINII up to the first "#" sentinel, and Contains keeps each list free of
            ' duplicates. For example, A, B, A, "#" gives A, B.
            For i = 0 To 20000

                If Not IMALINII(i) = "#" Then
                    If ComboBox6.Items.Contains(IMALINII(i)) = False Then
                        ComboBox6.Items.Add(IMALINII(i))
                    End If
                    If ComboBox9.Items.Contains(IMALINII(i)) = False Then
                        ComboBox9.Items.Add(IMALINII(i))
                    End If
                    If ComboBox10.Items.Contains(IMALINII(i)) = False Then
                        ComboBox10.Items.Add(IMALINII(i))
                    End If
                    If CheckedListBox1.Items.Contains(IMALINII(i)) = False Then
                        CheckedListBox1.Items.Add(IMALINII(i))
                    End If
                Else
                    Exit For
                End If
            Next
            Try
                ' Preselection happens only when the drop-down text is one of the listed layers.
                ' Otherwise nothing is selected, because the first-item fallback in the Catch runs
                ' only when this block throws.
                If ComboBox10.Items.Contains(Экспресс_панель.ToolStripDropDownButton3.Text) = True Then

                    ComboBox6.Text = Экспресс_панель.ToolStripDropDownButton3.Text
                    ComboBox9.Text = Экспресс_панель.ToolStripDropDownButton3.Text
                    ComboBox10.Text = Экспресс_панель.ToolStripDropDownButton3.Text
                    ' The first row of CheckedListBox1 is highlighted whichever layer matched.
                    CheckedListBox1.SelectedIndex = 0
                End If
            Catch ex As Exception
                If ComboBox6.Items.Count > 0 Then
                    ComboBox6.SelectedIndex = 0
                    ComboBox9.SelectedIndex = 0
                    ComboBox10.SelectedIndex = 0

                    CheckedListBox1.SelectedIndex = 0

                End If
            End Try
        Catch ex As Exception

        End Try

        Try
            Activdoc = AcadApp.ActiveDocument
            Me.Text = "Расчеты для файла: " + Activdoc.Name
        Catch ex As Exception

        End Try

        Try
            Dim dopstring As String = ""
            Try
                ' GetCustomByKey writes the stored value into dopstring through its second
                ' argument. A missing key throws, which ends the handler through the Catch.
                Activdoc.SummaryInfo.GetCustomByKey("Данные_TALRIVIO", dopstring)
                Dim ds2() As String = dopstring.Split("^")
                ' Exactly 12 "^"-separated fields are expected, mapped by position to the
                ' controls. Field 5 picks the radio button: "2" checks RadioButton2, and any value
                ' other than 1, 2 or 3 checks none. Any other field count leaves the form
                ' unchanged.
                If ds2.Length = 12 Then
                    ComboBox1.Text = ds2(0)
                    TextBox1.Text = ds2(1)
                    TextBox2.Text = ds2(2)
                    TextBox3.Text = ds2(3)
                    TextBox34.Text = ds2(4)
                    If ds2(5) = "1" Then RadioButton1.Checked = True
                    If ds2(5) = "2" Then RadioButton2.Checked = True
                    If ds2(5) = "3" Then RadioButton3.Checked = True
                    ComboBox2.Text = ds2(6)
                    ComboBox4.Text = ds2(7)
                    ComboBox3.Text = ds2(8)
                    TextBox4.Text = ds2(9)
                    TextBox5.Text = ds2(10)
                    TextBox6.Text = ds2(11)
                Else
                    Exit Sub

                End If

            Catch ex As Exception

                Exit Sub
            End Try


        Catch ex As Exception

        End Try


    End Sub
    ''' <summary>
    ''' Gives the form keyboard focus as soon as the cursor enters it, so input goes to it without a
    ''' click. Failures are ignored.
    ''' </summary>
    Private Sub Form2_MouseEnter(sender As Object, e As EventArgs) Handles Me.MouseEnter
        Try
            Me.Focus()
            Me.Select()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' ZACRIT is 1 only while the Добавить and Пролет forms are being closed, so any code that
    ''' reads it during those closes sees 1. It is reset to 0 afterwards, even when a Close throws,
    ''' because the inner Catch absorbs the error.
    ''' </summary>
    Private Sub Form2_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Try
            ZACRIT = 1
            Try
                Добавить.Close()
                Пролет.Close()

            Catch ex As Exception

            End Try
            ZACRIT = 0

        Catch ex As Exception

        End Try
    End Sub


End Class

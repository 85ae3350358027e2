Partial Public Class Кабель_основная
    Inherits System.Windows.Forms.Form

    ''' <summary>DXF group codes of the selection filters; Start (0) is the entity type.</summary>
    Private Enum DxfCode As Short
        Start = 0
    End Enum

    ''' <summary>Digits only, with one comma as the decimal separator (the rule of Охранная_зона).</summary>
    Public Sub CSIFRA(ByRef TEXTBOXX)
        Охранная_зона.CSIFRA(TEXTBOXX)
    End Sub

    ''' <summary>
    ''' The check of the correction page: the apply button of the element shown (Button8 for a
    ''' cable or a joint, Button16 for a closed crossing, Button21 for a pipe) is shown while any field differs from the values
    ''' read from the block into svoistva, and hidden once they all match again.
    ''' </summary>
    Private Sub Proverca()
        Dim izm As Boolean
        ' While the fields are filled from the block (SvoistvIZM = 1) they are its values, and
        ' svoistva may still hold the element shown before.
        If SvoistvIZM = 1 Then
            Button8.Visible = False : Button12.Visible = False : Button16.Visible = False : Button21.Visible = False
        ElseIf koffBL = 3 Then
            Button16.Visible = TextBox10G.Text <> svoistva(0) Or TextBox12G.Text <> svoistva(1) Or TextBox13G.Text <> svoistva(2) Or
                TextBox14G.Text <> svoistva(3) Or TextBox15G.Text <> svoistva(4) Or TextBox16G.Text <> svoistva(5) Or
                TextBox44.Text <> svoistva(6) Or Флаг(CheckBox1GS) <> svoistva(7) Or Флаг(CheckBox2GS) <> svoistva(8) Or
                Флаг(CheckBox3GS) <> svoistva(9) Or TextBox4GS.Text <> svoistva(10) Or TextBox5GS.Text <> svoistva(11) Or
                TextBox6GS.Text <> svoistva(12) Or TextBox7GS.Text <> svoistva(13) Or TextBox8GS.Text <> svoistva(14)
        ElseIf koffBL = 4 Then
            izm = TextBox10T.Text <> svoistva(0) Or TextBox12T.Text <> svoistva(1) Or TextBox14T.Text <> svoistva(3) Or
                Флаг(CheckBox23) <> svoistva(4) Or Флаг(CheckBox22) <> svoistva(5) Or TextBox40.Text <> svoistva(6) Or
                TextBox45.Text <> svoistva(7) Or TextBox43.Text <> svoistva(8) Or TextBox46.Text <> svoistva(9) Or
                TextBox42.Text <> svoistva(10) Or Флаг(CheckBox25) <> svoistva(11) Or Флаг(CheckBox26) <> svoistva(12) Or
                TextBox48.Text <> svoistva(13)
            Button21.Visible = izm
        Else
            izm = TextBox10.Text <> svoistva(0) Or TextBox12.Text <> svoistva(1) Or TextBox14.Text <> svoistva(3) Or
                TextBox15.Text <> svoistva(4) Or TextBox16.Text <> svoistva(5) Or Флаг(CheckBox12) <> svoistva(6) Or
                Флаг(CheckBox11) <> svoistva(7) Or Флаг(CheckBox8) <> svoistva(8) Or Флаг(CheckBox9) <> svoistva(9) Or
                Флаг(CheckBox10) <> svoistva(10) Or TextBox21.Text <> svoistva(11) Or TextBox20.Text <> svoistva(12) Or
                TextBox17.Text <> svoistva(13) Or TextBox18.Text <> svoistva(14) Or TextBox19.Text <> svoistva(15)
            Button8.Visible = izm
            If koffBL = 2 Then ProvercaM()
        End If
    End Sub

    ''' <summary>The same check for the fields that only a joint has; its apply button is Button12.</summary>
    Private Sub ProvercaM()
        Button12.Visible = Button8.Visible Or TextBox26.Text <> svoistva(19) Or TextBox27.Text <> svoistva(21) Or
            Флаг(CheckBox15) <> svoistva(22) Or TextBox31.Text <> svoistva(23) Or
            TextBox28L1.Text <> svoistva(24) Or TextBox28P1.Text <> svoistva(25) Or TextBox28L11.Text <> svoistva(26) Or
            TextBox28P11.Text <> svoistva(27) Or TextBox28L12.Text <> svoistva(28) Or TextBox28P12.Text <> svoistva(29) Or
            TextBox28L2.Text <> svoistva(30) Or TextBox28P2.Text <> svoistva(31) Or TextBox28L21.Text <> svoistva(32) Or
            TextBox28P21.Text <> svoistva(33) Or TextBox28L22.Text <> svoistva(34) Or TextBox28P22.Text <> svoistva(35) Or
            TextBox28L111.Text <> svoistva(39) Or TextBox28P111.Text <> svoistva(40) Or
            TextBox28L211.Text <> svoistva(41) Or TextBox28P211.Text <> svoistva(42)
    End Sub

    ''' <summary>A check box as svoistva holds it: "1" or "0".</summary>
    Private Shared Function Флаг(ByVal box As CheckBox) As String
        Return If(box.Checked, "1", "0")
    End Function

    ''' <summary>
    ''' Cancels the changes of a pipe (koffBL = 4): the fields get back the values read from the
    ''' block, and a block already changed by PRIMENITTR is applied again with them.
    ''' </summary>
    Private Sub OTMENITTR()
        Try
            GroupBox13.Visible = False
            SvoistvIZM = 1
            TextBox10T.Text = svoistva(0)
            TextBox12T.Text = svoistva(1)
            TextBox13T.Text = svoistva(2)
            TextBox14T.Text = svoistva(3)
            CheckBox23.Checked = svoistva(4) = "1"
            CheckBox22.Checked = svoistva(5) = "1"
            TextBox40.Text = svoistva(6)
            TextBox45.Text = svoistva(7)
            TextBox43.Text = svoistva(8)
            TextBox46.Text = svoistva(9)
            TextBox42.Text = svoistva(10)
            CheckBox25.Checked = svoistva(11) = "1"
            CheckBox26.Checked = svoistva(12) = "1"
            TextBox48.Text = svoistva(13)
            SvoistvIZM = 0
            If sohr = 1 Then
                PRIMENITTR()
                sohr = 0
            End If
            Proverca()
            Try
                Dim ToastForm As New ToastForm(rng.Next(2000, 2000), "Изменения отменены!!!") With {.Height = rng.Next(100, 100)}
                ToastForm.Show()
            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try
        GroupBox13.Visible = True
    End Sub

    ''' <summary>
    ''' Joins two cable segments without a bend radius: every conductor of both blocks is cut or
    ''' lengthened to the corner where its two lines meet, the same corner SOPR fillets. The first
    ''' block starts at the joint (T2), the second ends there (T3 is its insertion point).
    ''' </summary>
    Public Sub SOPRB(ByRef vardynamicblockproperties As Object, ByRef vardynamicblockpropertiespr As Object, ByVal T2 As Object, ByVal T3 As Object, ByVal block As Object, ByVal blockpr As Object)
        ' For each conductor: its start and end point properties, then the length property of the
        ' first block and that of the second, as SOPR writes them.
        Dim provoda As Integer()() = {New Integer() {43, 45, 44, 42}, New Integer() {DISTANCE, 12, 11, 9},
            New Integer() {17, 19, 18, 16}, New Integer() {21, 23, 22, 20}, New Integer() {29, 31, 30, 28},
            New Integer() {35, 37, 36, 34}}
        For Each p In provoda
            Try
                Dim a = vardynamicblockproperties(p(0)).value, b = vardynamicblockproperties(p(1)).value
                Dim c = vardynamicblockpropertiespr(p(0)).value, d = vardynamicblockpropertiespr(p(1)).value
                Dim M0() As Double = {a(0) + T2(0), a(1) + T2(1)}, DT0() As Double = {b(0) + T2(0), b(1) + T2(1)}
                Dim M1() As Double = {c(0) + T3(0), c(1) + T3(1)}, M2() As Double = {d(0) + T3(0), d(1) + T3(1)}
                Dim k1 = (M0(0) - DT0(0)) * (M2(1) - M1(1)) - (M0(1) - DT0(1)) * (M2(0) - M1(0))
                Dim k2 = (M0(0) - M1(0)) * (M2(1) - M1(1)) - (M0(1) - M1(1)) * (M2(0) - M1(0))
                ' Parallel lines have no corner: it is taken at M0, as SOPR does.
                Dim q = If(k1 <> 0, k2 / k1, 0)
                Dim ugol() As Double = {M0(0) + q * (DT0(0) - M0(0)), M0(1) + q * (DT0(1) - M0(1))}
                vardynamicblockproperties(p(2)).value = Math.Sqrt((DT0(0) - ugol(0)) ^ 2 + (DT0(1) - ugol(1)) ^ 2)
                vardynamicblockpropertiespr(p(3)).value = Math.Sqrt((M1(0) - ugol(0)) ^ 2 + (M1(1) - ugol(1)) ^ 2)
            Catch ex As Exception
            End Try
        Next
        Try
            block.Update()
            blockpr.Update()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Reads the summary of a drawing file without keeping it open: slot DISTANCE gets its
    ''' subject, which names what the drawing is ("Профиль закрытого перехода").
    ''' </summary>
    Private Sub GetPropertiesTest(ByVal fileName As String, ByRef properties() As String)
        Dim doc = AcadApp.Documents.Open(fileName, True)
        Try
            properties(DISTANCE) = doc.SummaryInfo.Subject
        Finally
            doc.Close(False)
        End Try
    End Sub

    ''' <summary>
    ''' Takes the CAD chosen in the settings, loads the catalogue tables the window reads and
    ''' starts the selection polling of the correction page.
    ''' </summary>
    Private Sub Кабель_основная_Load(sender As Object, e As EventArgs) Handles Me.Load
        progIDstr = Form1.progIDstr
        ' Mono gives a text box its own edit menu, which would stand before the menu strip.
        For Each box In {TextBox1, TextBox1T, TextBox1M, TextBox1G, TextBox10, TextBox10T, TextBox10G, TextBox26, TextBox27, TextBox28, TextBox44}
            box.ContextMenu = Nothing
        Next
        ' The correction pages' apply buttons, shown while a field is changed, lie under their "Отменить".
        For Each b In {Button8, Button12, Button16, Button21}
            b.BringToFront()
        Next
        Try
            Каталог_для_КЛTableAdapter1.Fill(Database1DataSet1.Каталог_для_КЛ)
            ТраншеяTableAdapter1.Fill(Database1DataSet1.Траншея)
            КабельTableAdapter1.Fill(Database1DataSet1.Кабель)
        Catch ex As Exception
            MsgBox("Файл базы данных Database1.sdf - повреждён или отсутствует!!!", MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Ошибка")
        End Try
        Timer1.Enabled = True
    End Sub

    Private Sub Кабель_основная_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Timer1.Enabled = False
    End Sub

    ''' <summary>The keys the buttons name: F1, Ctrl+1, Ctrl+2, Alt+1, Alt+2.</summary>
    Private Sub Кабель_основная_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F1 Then ToolStripButton12.PerformClick()
        If e.Control And e.KeyCode = Keys.D1 Then ToolStripButton4.PerformClick()
        If e.Control And e.KeyCode = Keys.D2 Then ToolStripButton5.PerformClick()
        If e.Alt And e.KeyCode = Keys.D1 Then ToolStripButton17.PerformClick()
        If e.Alt And e.KeyCode = Keys.D2 Then ToolStripButton18.PerformClick()
    End Sub

    Private Sub ToolStripMenuItem25_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem25.Click
        Кабель_каталог.Show()
    End Sub

    Private Sub ToolStripMenuItem9_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem9.Click
        Кабель_спецификация.Show()
    End Sub

    Private Sub ToolStripButton24_Click(sender As Object, e As EventArgs) Handles ToolStripButton24.Click
        Кабель_проект2.Show()
    End Sub

    ''' <summary>The route editor, the trench editor and the closed-crossing profile; a minimized editor is restored.</summary>
    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        If Кабель_редактор.WindowState = FormWindowState.Minimized Then Кабель_редактор.WindowState = FormWindowState.Normal
        Кабель_редактор.Show()
    End Sub

    Private Sub ToolStripButton11_Click(sender As Object, e As EventArgs) Handles ToolStripButton11.Click
        Редактор_траншеи.Show()
    End Sub

    Private Sub ToolStripMenuItem24_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem24.Click
        ПрофильГНБ_корректировка.Show()
    End Sub

    ''' <summary>The route profile's correction, among the windows of "Дополнительные команды".</summary>
    Private Sub ToolStripMenuItem19_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem19.Click
        Профиль_корректировка.Show()
    End Sub

    ''' <summary>Number fields: digits, a comma or a point, and Backspace.</summary>
    Private Sub Число_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox12G.KeyPress, TextBox14G.KeyPress,
            TextBox14T.KeyPress, TextBox15G.KeyPress, TextBox16G.KeyPress, TextBox26.KeyPress, TextBox27.KeyPress,
            TextBox28L11.KeyPress, TextBox28L111.KeyPress, TextBox28L21.KeyPress, TextBox28L211.KeyPress, TextBox28P11.KeyPress,
            TextBox28P111.KeyPress, TextBox28P21.KeyPress, TextBox28P211.KeyPress, TextBox32.KeyPress, TextBox35.KeyPress,
            TextBox38.KeyPress, TextBox39.KeyPress, TextBox40.KeyPress, TextBox43.KeyPress, TextBox45.KeyPress, TextBox46.KeyPress,
            TextBox4GS.KeyPress, TextBox51.KeyPress, TextBox5GS.KeyPress, TextBox6GS.KeyPress, TextBox7GS.KeyPress, TextBox8GS.KeyPress
        If Not Char.IsDigit(e.KeyChar) And e.KeyChar <> "," And e.KeyChar <> "." And e.KeyChar <> ChrW(Keys.Back) Then e.Handled = True
    End Sub

    ''' <summary>
    ''' A number field of the correction page: the number is cleaned (CSIFRA), and unless the
    ''' fields are being filled from a block the check shows or hides the apply button.
    ''' </summary>
    Private Sub Число_TextChanged(sender As Object, e As EventArgs) Handles TextBox12G.TextChanged, TextBox14G.TextChanged,
            TextBox14T.TextChanged, TextBox15G.TextChanged, TextBox16G.TextChanged, TextBox26.TextChanged, TextBox27.TextChanged,
            TextBox28L11.TextChanged, TextBox28L111.TextChanged, TextBox28L21.TextChanged, TextBox28L211.TextChanged,
            TextBox28P11.TextChanged, TextBox28P111.TextChanged, TextBox28P21.TextChanged, TextBox28P211.TextChanged,
            TextBox40.TextChanged, TextBox43.TextChanged, TextBox45.TextChanged, TextBox46.TextChanged, TextBox4GS.TextChanged,
            TextBox5GS.TextChanged, TextBox6GS.TextChanged, TextBox7GS.TextChanged, TextBox8GS.TextChanged, TextBox14.TextChanged,
            TextBox15.TextChanged, TextBox16.TextChanged, TextBox17.TextChanged, TextBox18.TextChanged, TextBox19.TextChanged,
            TextBox20.TextChanged, TextBox21.TextChanged
        Try
            CSIFRA(sender)
            If SvoistvIZM = 0 Then Proverca()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>The other fields of the correction page: only the check.</summary>
    Private Sub Поле_Changed(sender As Object, e As EventArgs) Handles TextBox10G.TextChanged, TextBox10T.TextChanged,
            TextBox12T.TextChanged, TextBox28L1.TextChanged, TextBox28L12.TextChanged, TextBox28L2.TextChanged,
            TextBox28L22.TextChanged, TextBox28P1.TextChanged, TextBox28P12.TextChanged, TextBox28P2.TextChanged,
            TextBox28P22.TextChanged, TextBox31.TextChanged, TextBox44.TextChanged, TextBox10.TextChanged, TextBox12.TextChanged, CheckBox15.CheckedChanged,
            CheckBox22.CheckedChanged, CheckBox23.CheckedChanged, CheckBox25.CheckedChanged, CheckBox26.CheckedChanged
        Try
            If SvoistvIZM = 0 Then Proverca()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>The first and third line of a closed crossing: their diameter and count fields show with them.</summary>
    Private Sub CheckBox1GS_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1GS.CheckedChanged, CheckBox3GS.CheckedChanged
        Label54.Visible = CheckBox1GS.Checked : Label51.Visible = CheckBox1GS.Checked
        TextBox6GS.Visible = CheckBox1GS.Checked : TextBox4GS.Visible = CheckBox1GS.Checked
        Label52.Visible = CheckBox3GS.Checked : Label49.Visible = CheckBox3GS.Checked
        TextBox8GS.Visible = CheckBox3GS.Checked : TextBox5GS.Visible = CheckBox3GS.Checked
        If SvoistvIZM = 0 Then Proverca()
    End Sub

    ''' <summary>The same on the building page of a closed crossing.</summary>
    Private Sub CheckBox1G_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1G.CheckedChanged, CheckBox3G.CheckedChanged
        Label35.Visible = CheckBox1G.Checked : Label38.Visible = CheckBox1G.Checked
        TextBox6G.Visible = CheckBox1G.Checked : TextBox4G.Visible = CheckBox1G.Checked
        Label37.Visible = CheckBox3G.Checked : Label40.Visible = CheckBox3G.Checked
        TextBox8G.Visible = CheckBox3G.Checked : TextBox5G.Visible = CheckBox3G.Checked
    End Sub

    ''' <summary>The lengths added at the ends of a pipe and of its case show with their boxes.</summary>
    Private Sub CheckBox20_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox20.CheckedChanged, CheckBox21.CheckedChanged
        TextBox32.Visible = CheckBox20.Checked : Label59.Visible = CheckBox20.Checked
        TextBox39.Visible = CheckBox21.Checked : Label60.Visible = CheckBox21.Checked
    End Sub

    ''' <summary>The maximum section length shows with its tick.</summary>
    Private Sub CheckBox7_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox7.CheckedChanged
        TextBox11.Visible = CheckBox7.Checked
    End Sub

    ''' <summary>The line's radius shows while a smoothing by radius is chosen.</summary>
    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        TextBox9.Visible = ComboBox1.SelectedIndex > 0 : Label6.Visible = TextBox9.Visible
    End Sub

    ''' <summary>The chamber size of a closed crossing (ГШБ) shows with its box.</summary>
    Private Sub CheckBox16_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox16.CheckedChanged
        TextBox36.Visible = CheckBox16.Checked : Label41.Visible = CheckBox16.Checked
        TextBox37.Visible = CheckBox16.Checked : Label42.Visible = CheckBox16.Checked
    End Sub

    ''' <summary>The lines of a coupling's scheme: each distance that the building checks shows with its line.</summary>
    Private Sub CheckBox1M_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1M.CheckedChanged, CheckBox3M.CheckedChanged,
            CheckBox4M.CheckedChanged, CheckBox5M.CheckedChanged, CheckBox6M.CheckedChanged
        TextBox4M.Visible = CheckBox1M.Checked : TextBox5M.Visible = CheckBox3M.Checked : TextBox7M.Visible = CheckBox4M.Checked
        TextBox6M.Visible = CheckBox5M.Checked : TextBox8M.Visible = CheckBox6M.Checked
    End Sub

    ''' <summary>Apply and cancel of the pipe page.</summary>
    Private Sub Button21_Click(sender As Object, e As EventArgs) Handles Button21.Click
        Try
            PRIMENITTR()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Button20_Click(sender As Object, e As EventArgs) Handles Button20.Click
        Try
            OTMENITTR()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>Number fields of the building pages.</summary>
    Private Sub Построение_TextChanged(sender As Object, e As EventArgs) Handles TextBox32.TextChanged, TextBox35.TextChanged,
            TextBox38.TextChanged, TextBox39.TextChanged
        Try
            CSIFRA(sender)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>A split button's own part opens its list of commands.</summary>
    Private Sub ToolStripSplitButton_ButtonClick(sender As Object, e As EventArgs) Handles ToolStripSplitButton1.ButtonClick,
            ToolStripSplitButton2.ButtonClick, ToolStripSplitButton3.ButtonClick, ToolStripSplitButton4.ButtonClick,
            ToolStripSplitButton5.ButtonClick, ToolStripSplitButton6.ButtonClick, ToolStripSplitButton7.ButtonClick
        DirectCast(sender, ToolStripSplitButton).ShowDropDown()
    End Sub

    Private Sub ToolStripMenuItem27_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem27.Click
        Редактирование_штампа.Show()
    End Sub

    Private Sub ToolStripMenuItem30_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem30.Click
        УРОКИ.Show()
    End Sub

    ''' <summary>
    ''' "Шаблоны файлов": a new drawing from the cable template (Шаблон_кабель.dwg, the one the
    ''' window inserts its blocks from, in the template folder of the settings or in Файлы), saved
    ''' under the name the user gives, as the main window does for an overhead line.
    ''' </summary>
    Private Sub СоздатьФайл(ByVal имя As String)
        If MsgBox("Вы уверены, что хотите СОЗДАТЬ " & имя & " на основе шаблона???", MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question + TopMostMsg, "Сообщение") <> MsgBoxResult.Yes Then Exit Sub
        Dim put As String = Application.StartupPath & "\Файлы\"
        If Первоначальная.SHABLON <> "0" AndAlso IO.File.Exists(Первоначальная.SHABLON & "\Шаблон_кабель.dwg") Then put = Первоначальная.SHABLON & "\"
        SaveFileDialog1.FileName = имя
        SaveFileDialog1.Filter = "(*.dwg)|*.dwg|All files (*.*)|*.*"
        If SaveFileDialog1.ShowDialog() <> DialogResult.OK Then Exit Sub
        If IO.File.Exists(SaveFileDialog1.FileName) Then
            MsgBox("Файл с таким именем уже существует!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
            Exit Sub
        End If
        Try
            AcadApp = Marshal.GetActiveObject(progIDstr)
            Activdoc = AcadApp.Documents.Open(put & If(имя = "Файл профиля открытой прокладки", "Профиль КЛ.dwg", "Шаблон_кабель.dwg"), True)
            Activdoc.Activate()
            Activdoc.SaveAs(SaveFileDialog1.FileName)
        Catch ex As Exception
            MsgBox("Нет доступа к ШАБЛОНАМ!!!!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
            Exit Sub
        End Try
        MsgBox("Команда выполнена УСПЕШНО!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
    End Sub

    Private Sub ToolStripButton20_Click(sender As Object, e As EventArgs) Handles ToolStripButton20.Click
        Form1.Show()
        Hide()
    End Sub

    Private Sub ToolStripMenuItem20_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem20.Click
        СоздатьФайл("Файл трассы КЛ")
    End Sub

    Private Sub ToolStripMenuItem21_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem21.Click
        СоздатьФайл("Файл оформления 1-500")
    End Sub

    Private Sub ToolStripMenuItem22_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem22.Click
        СоздатьФайл("Файл оформления 1-2000")
    End Sub

    Private Sub ToolStripMenuItem23_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem23.Click
        СоздатьФайл("Файл профиля открытой прокладки")
    End Sub

    ''' <summary>
    ''' "Обновить файл": the cable lines of the active drawing (the layers of its "Кабельная линия"
    ''' blocks) are read again in the background into the list of lines (ComboBox6), with their
    ''' circuits into VSEIMALINII; the line chosen before stays chosen.
    ''' </summary>
    Private Sub ToolStripButton21_Click(sender As Object, e As EventArgs) Handles ToolStripButton21.Click
        If BackgroundWorker2.IsBusy Then
            MsgBox("Не завершено предыдущее обновление, подождите!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
            Exit Sub
        End If
        Try
            AcadApp = Marshal.GetActiveObject(progIDstr)
            Activdoc = AcadApp.ActiveDocument
            ActName = Activdoc.Name
        Catch ex As Exception
            MsgBox("Не запущен AutoCAD!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
            Exit Sub
        End Try
        ComboBox6.Items.Clear()
        ComboBox6.Items.Add("Идет обработка файла...!")
        ComboBox6.SelectedIndex = 0
        BackgroundWorker2.RunWorkerAsync(Activdoc)
    End Sub

    Private Sub BackgroundWorker2_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker2.DoWork
        Dim imena As New List(Of String), n As Integer = 0
        Array.Clear(VSEIMALINII, 0, VSEIMALINII.Length)
        For Each ent In e.Argument.ModelSpace
            Try
                If ent.ObjectName = "AcDbBlockReference" AndAlso ent.EffectiveName = "Кабельная линия" Then
                    If Not imena.Contains(ent.Layer) Then imena.Add(ent.Layer)
                    ' Attribute 5 is "variant#circuit*^circuit*", as the cable window writes it.
                    Dim kod As String = ent.GetAttributes(5).TextString
                    For Each cep In kod.Substring(kod.IndexOf("#") + 1).Split("^"c)
                        cep = cep.Split("*"c)(0)
                        If cep = "" Or n > 1000 Then Continue For
                        Dim est As Boolean = False
                        For a = 0 To n - 1
                            If VSEIMALINII(a, 0) = ent.Layer And VSEIMALINII(a, 1) = cep Then est = True
                        Next
                        If Not est Then
                            VSEIMALINII(n, 0) = ent.Layer
                            VSEIMALINII(n, 1) = cep
                            n += 1
                        End If
                    Next
                End If
            Catch ex As Exception
            End Try
        Next
        imena.Sort()
        e.Result = imena
    End Sub

    Private Sub BackgroundWorker2_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker2.RunWorkerCompleted
        Dim staroe As String = Namelinii
        ComboBox6.Items.Clear()
        If e.Error Is Nothing Then ComboBox6.Items.AddRange(DirectCast(e.Result, List(Of String)).ToArray)
        If ComboBox6.Items.Contains(staroe) Then ComboBox6.SelectedItem = staroe Else Namelinii = ""
    End Sub

    ''' <summary>One line chosen: it is Namelinii, and its circuits fill the circuit filter (ComboBox3), as Линии does.</summary>
    Private Sub ComboBox6_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox6.SelectedIndexChanged
        ' The route table of the statements is read again: Mono raises no TextChanged for a choice in the list.
        OKOF = 0
        If ComboBox6.SelectedIndex < 0 OrElse ComboBox6.Text = "Идет обработка файла...!" Then Exit Sub
        Namelinii = ComboBox6.Text
        linii = 0
        Label65.Text = "Имя линии (выбор одной линии):"
        ComboBox3.Items.Clear()
        ComboBox3.Items.Add("!Все")
        For a = 0 To 1000
            If VSEIMALINII(a, 0) = Namelinii AndAlso Not ComboBox3.Items.Contains(VSEIMALINII(a, 1)) Then ComboBox3.Items.Add(VSEIMALINII(a, 1))
        Next
        ComboBox3.SelectedIndex = 0
    End Sub

    ''' <summary>"Выбор нескольких линий": the list of lines (Линии) to choose several; its OK writes the choice back.</summary>
    Private Sub ToolStripMenuItem11_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem11.Click
        Dim vybrany() As String = Namelinii.Split("^"c)
        Линии.CheckedListBox1.Items.Clear()
        For Each imya In ComboBox6.Items
            Линии.CheckedListBox1.Items.Add(imya, vybrany.Contains(CStr(imya)))
        Next
        Линии.Show(Me)
    End Sub

    ''' <summary>
    ''' "Спецификация выбранного варианта" of a coupling (building and correction pages): the chosen
    ''' variant opens on the coupling page of the trench editor, as the project window opens one.
    ''' </summary>
    Private Sub Button27_Click(sender As Object, e As EventArgs) Handles Button27.Click, Button28.Click
        Dim nam As String = If(sender Is Button27, ComboBox9.Text, ComboBox10.Text)
        If nam = "" Then
            MsgBox("Для данного варианта не выбрана спецификация!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
            Exit Sub
        End If
        Редактор_траншеи.Show()
        Редактор_траншеи.WindowState = FormWindowState.Maximized
        Редактор_траншеи.TabControl1.SelectedIndex = 3
        Редактор_траншеи.ComboBox1U.Text = nam
    End Sub

    ''' <summary>A direction button of the coupling page turns over: Tag "0" with the Forward image,
    ''' "1" with Back, as the page's reading of a coupling sets them.</summary>
    Private Sub Button1M_Click(sender As Object, e As EventArgs) Handles Button1M.Click, Button2M.Click, Button3M.Click
        Dim b As Button = sender
        If b.Tag = "0" Then
            b.BackgroundImage = My.Resources.Back.ToBitmap
            b.Tag = "1"
        Else
            b.BackgroundImage = My.Resources.Forward.ToBitmap
            b.Tag = "0"
        End If
    End Sub

    ''' <summary>The trench editor on the trench of the route variant chosen in the tab: value 1 of
    ''' the variant's six-value group (open trench), on the closed-crossing tab value 5.</summary>
    Private Sub Button25_Click(sender As Object, e As EventArgs) Handles Button25.Click, Button19.Click, Button26.Click, Button30.Click
        Dim imya As String = If(sender Is Button25, TextBox1.Text, If(sender Is Button19, TextBox1T.Text, If(sender Is Button26, TextBox1M.Text, TextBox1G.Text)))
        Dim vari As String = If(sender Is Button25, ComboBox4.Text, If(sender Is Button19, ComboBox5.Text, If(sender Is Button26, ComboBox8.Text, ComboBox11.Text)))
        Dim nam As String = ""
        For Each zap As String In MASSIVPAM.Split("#")
            Dim ras1() As String = zap.Split("^")
            If ras1(0) = imya And ras1.Length > 1 Then
                Dim ras2() As String = ras1(1).Split("*")
                For n = 0 To ras2.Length \ 6 - 1
                    If ras2(n * 6) = vari Then nam = ras2(n * 6 + If(sender Is Button30, 5, 1))
                Next
            End If
        Next
        If nam = "" Then
            MsgBox("Для данного варианта не выбрана спецификация!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
            Exit Sub
        End If
        Редактор_траншеи.Show()
        Редактор_траншеи.WindowState = FormWindowState.Maximized
        If sender Is Button30 Then
            Редактор_траншеи.TabControl1.SelectedIndex = 4
            Редактор_траншеи.ComboBox1G.Text = nam
        Else
            Редактор_траншеи.TabControl1.SelectedIndex = 0
            Редактор_траншеи.ComboBox1.Text = nam
        End If
    End Sub

    ' ---- The page "Оформление трассы": ranges, the report and the route length picked by hand ----

    ''' <summary>
    ''' The range of the route commands: the number boxes take input only for a range between
    ''' points or between couplings, and their labels name which (the statement routines read them).
    ''' </summary>
    Private Sub RadioButton_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton1.CheckedChanged,
            RadioButton2.CheckedChanged, RadioButton3.CheckedChanged, RadioButton4.CheckedChanged
        Dim nomera As Boolean = RadioButton2.Checked Or RadioButton3.Checked
        For Each t In {TextBox49, TextBox50}
            t.ReadOnly = Not nomera
            t.BackColor = If(nomera, Color.White, Color.FromArgb(192, 255, 192))
            If Not nomera Then t.Text = ""
        Next
        ' A part selected on the screen is read again, as in the main window.
        If RadioButton4.Checked Then OKOF = 0
        Label66.Text = If(RadioButton3.Checked, "От муфты №:", "От точки №:")
        Label67.Text = If(RadioButton3.Checked, "До муфты №:", "До точки №:")
    End Sub

    ''' <summary>The sections of the route length picked by hand, each a list of picked points.</summary>
    Private ручнаяТрасса As New List(Of List(Of Double()))

    ''' <summary>"Очистить расчет!": the report of the page and the route picked by hand are cleared.</summary>
    Private Sub Button22_Click(sender As Object, e As EventArgs) Handles Button22.Click
        ручнаяТрасса.Clear()
        RichTextBox2.Text = ""
    End Sub

    ''' <summary>
    ''' "2. Длина трассы вручную": a new count, its first section picked point by point; the buttons
    ''' of the count show (the route parameters hide them again).
    ''' </summary>
    Private Sub ToolStripMenuItem14_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem14.Click
        ручнаяТрасса.Clear()
        Panel1.Visible = True
        ВручнуюУчасток(True)
    End Sub

    ''' <summary>"Добавить новый участок!": one more section, from a new first point.</summary>
    Private Sub Button31_Click(sender As Object, e As EventArgs) Handles Button31.Click
        ВручнуюУчасток(True)
    End Sub

    ''' <summary>"Продолжить/Добавить участок": the last section goes on from its last point.</summary>
    Private Sub Button24_Click(sender As Object, e As EventArgs) Handles Button24.Click
        ВручнуюУчасток(ручнаяТрасса.Count = 0)
    End Sub

    ''' <summary>"Удалить последний отрезок!": the last picked point of the last section is dropped.</summary>
    Private Sub Button23_Click(sender As Object, e As EventArgs) Handles Button23.Click
        If ручнаяТрасса.Count = 0 Then
            MsgBox("Нет отрезков трассы!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
            Exit Sub
        End If
        Dim uch = ручнаяТрасса(ручнаяТрасса.Count - 1)
        uch.RemoveAt(uch.Count - 1)
        If uch.Count < 2 Then ручнаяТрасса.Remove(uch)
        ВручнуюОтчет()
    End Sub

    ''' <summary>
    ''' Points are picked in the CAD, each from the last (the rubber line), until Esc; a section
    ''' of fewer than two points is dropped. The report lists each section and the total.
    ''' </summary>
    Private Sub ВручнуюУчасток(ByVal novyi As Boolean)
        Try
            AcadApp = Marshal.GetActiveObject(progIDstr)
            Activdoc = AcadApp.ActiveDocument
        Catch ex As Exception
            MsgBox("Не запущен AutoCAD!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
            Exit Sub
        End Try
        If novyi Then ручнаяТрасса.Add(New List(Of Double()))
        Dim uch = ручнаяТрасса(ручнаяТрасса.Count - 1)
        Hide()
        Try
            Do
                If uch.Count = 0 Then
                    uch.Add(Activdoc.Utility.GetPoint(, "Укажите начальную точку трассы"))
                Else
                    uch.Add(Activdoc.Utility.GetPoint(uch(uch.Count - 1), "Укажите следующую точку трассы"))
                End If
            Loop
        Catch ex As Exception
        End Try
        If uch.Count < 2 Then ручнаяТрасса.Remove(uch)
        MyBase.Show()
        ВручнуюОтчет()
    End Sub

    ''' <summary>The report: a line a section, then the total (vbLf, a line break on every system).</summary>
    Private Sub ВручнуюОтчет()
        Dim otchet As String = "Длина трассы (вручную):", vsego As Double = 0
        For n = 0 To ручнаяТрасса.Count - 1
            Dim uch = ручнаяТрасса(n), dl As Double = 0
            For i = 1 To uch.Count - 1
                dl += Math.Sqrt((uch(i)(0) - uch(i - 1)(0)) ^ 2 + (uch(i)(1) - uch(i - 1)(1)) ^ 2)
            Next
            vsego += dl
            otchet &= vbLf & "Участок " & (n + 1) & ": " & Format(dl, "0.0") & " м (отрезков: " & (uch.Count - 1) & ")"
        Next
        RichTextBox2.Text = If(ручнаяТрасса.Count = 0, "", otchet & vbLf & "Общая длина: " & Format(vsego, "0.0") & " м")
    End Sub

    ' ---- Pipe blocks ----

    ''' <summary>
    ''' "БЕЗ ПРИВЯЗКИ" (Alt+2): the twin of "С ПРИВЯЗКОЙ" for a pipe block that follows no cable,
    ''' a casing pipe among them: its two ends are picked, and the block takes the pipe page's
    ''' values as its twin gives them (diameter, spacing, road or casing, ends lengthened), with
    ''' the lines of the page's group for a pipe without binding.
    ''' </summary>
    Private Sub ToolStripButton18_Click(sender As Object, e As EventArgs) Handles ToolStripButton18.Click
        Try
            AcadApp = Marshal.GetActiveObject(progIDstr)
            Activdoc = AcadApp.ActiveDocument
        Catch ex As Exception
            MsgBox("Не запущен AutoCAD!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
            Exit Sub
        End Try
        If TextBox1T.Text = "" Then
            MsgBox("Заполни ИМЯ линии/трассы!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
            Exit Sub
        End If
        If TextBox100.Text = "" AndAlso MsgBox("Отсутствует информация по трубам, продолжить???", MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question + TopMostMsg, "Сообщение") <> MsgBoxResult.Yes Then Exit Sub
        For Each t In {TextBox34, TextBox32, TextBox33, TextBox35, TextBox38}
            If t.Text = "" Then t.Text = "0"
        Next
        Hide()
        Do
            Dim pt0(2) As Double, pt00(2) As Double
            Try
                pt0 = Activdoc.Utility.GetPoint(, "Укажите 1-ую точку ТРУБЫ")
                pt00 = Activdoc.Utility.GetPoint(pt0, "Укажите 2-ую точку ТРУБЫ")
            Catch ex As Exception
                Exit Do
            End Try
            Dim dl As Double = Math.Sqrt((pt00(0) - pt0(0)) ^ 2 + (pt00(1) - pt0(1)) ^ 2)
            If dl = 0 Then Exit Do
            Dim ugol As Double = Math.Atan2(pt00(1) - pt0(1), pt00(0) - pt0(0))
            ' The ends lengthened by TextBox32 each, along the pipe, as with a binding; a length that is
            ' no number draws no pipe, as there.
            If CheckBox20.Checked And TextBox32.Text <> "0" Then
                Dim hDX As Double
                Try
                    hDX = TextBox32.Text.Replace(".", ",")
                Catch ex As Exception
                    Exit Do
                End Try
                pt0 = {pt0(0) - hDX * Math.Cos(ugol), pt0(1) - hDX * Math.Sin(ugol), 0}
                pt00 = {pt00(0) + hDX * Math.Cos(ugol), pt00(1) + hDX * Math.Sin(ugol), 0}
                dl += 2 * hDX
            End If
            Dim newblc As Object
            Try
                newblc = Activdoc.ModelSpace.InsertBlock(pt0, "Труба", 1, 1, 1, 0)
            Catch
                Try
                    InsertBlock1()
                    newblc = Activdoc.ModelSpace.InsertBlock(pt0, "Труба", 1, 1, 1, 0)
                Catch
                    MsgBox("Нет доступа к шаблону блоков, вставь блок в файл вручную!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    Exit Do
                End Try
            End Try
            Dim tb = newblc.GetAttributes, dbz = newblc.GetDynamicBlockProperties
            tb(3).TextString = TextBox100.Text.Replace("Ø", "%%C")
            dbz(0).value = dl
            dbz(1).value = ugol
            ' The lines of the group "без привязки к КЛ" (ComboBox2): two lines TextBox35 apart, or
            ' three with TextBox35 between the first two and TextBox38 between the outer ones.
            Dim linii As Integer = Math.Max(ComboBox2.SelectedIndex, 0) + 1, krai As Double = 0
            If linii = 2 Then
                krai = CDbl(TextBox35.Text) / 1000
                dbz(19).value = krai
            ElseIf linii = 3 Then
                krai = CDbl(TextBox38.Text) / 1000
                dbz(19).value = CDbl(TextBox35.Text) / 1000
                dbz(21).value = krai
            End If
            dbz(15).value = CDbl(TextBox34.Text) / 1000
            dbz(17).value = CDbl(TextBox34.Text) / 1000 + krai
            If CheckBox17.Checked Then
                dbz(5).value = "4) С футляром d710"
                dbz(23).value = CDbl(TextBox33.Text) / 2000
                dbz(25).value = CDbl(TextBox33.Text) / 2000
            ElseIf CheckBox18.Checked Then
                dbz(5).value = {"6) Под дорогой 1 Линия", "7) Под дорогой 2 Линии", "8) Под дорогой 3 Линии"}(linii - 1)
            Else
                dbz(5).value = {"1) На 1 ЛИНИЮ", "2) На 2 ЛИНИИ", "3) На 3 ЛИНИИ"}(linii - 1)
            End If
            Try
                tb(3).Height = CDbl(RAZtruba)
                tb(5).Height = CDbl(RAZtruba)
                tb(7).Height = CDbl(RAZtruba)
            Catch ex As Exception
            End Try
            ' The leader: picked where CheckBox19 asks for it, else 15 to the right of the middle.
            dbz(3).value = (pt00(0) - pt0(0)) / 2
            dbz(4).value = (pt00(1) - pt0(1)) / 2
            dbz(8).value = dl * Math.Cos(ugol) / 2 + 15
            dbz(9).value = dl * Math.Sin(ugol) / 2 - 15
            If CheckBox19.Checked Then
                Try
                    Dim ptu = Activdoc.Utility.GetPoint({pt0(0) + dl * Math.Cos(ugol) / 2, pt0(1) + dl * Math.Sin(ugol) / 2, 0}, "Укажите расположение выноски")
                    dbz(8).value = ptu(0) - pt0(0)
                    dbz(9).value = ptu(1) - pt0(1)
                Catch ex As Exception
                End Try
            End If
            Try
                newblc.Layer = TextBox1T.Text
            Catch ex As Exception
                Activdoc.Layers.Add(TextBox1T.Text)
                newblc.Layer = TextBox1T.Text
            End Try
            Try
                Activdoc.SendCommand("_UPDATEFIELD " & "(handent """ & newblc.Handle & """" & ")" & vbCr & vbCr)
            Catch ex As Exception
            End Try
        Loop While MsgBox("Продолжить построение???", MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question + TopMostMsg, "Сообщение") = MsgBoxResult.Yes
        MyBase.Show()
    End Sub

    ''' <summary>"Добавить трубу": the pipe bound to a cable.</summary>
    Private Sub ToolStripMenuItem4_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem4.Click
        ToolStripButton17.PerformClick()
    End Sub

    ''' <summary>"Добавить - Ø": the diameter sign at the caret of the pipe's text (the blocks write it as %%C).</summary>
    Private Sub ToolStripMenuItem8_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem8.Click, ToolStripMenuItem6.Click
        Dim t As TextBox = If(sender Is ToolStripMenuItem8, TextBox100, TextBox12T)
        Dim p As Integer = t.SelectionStart
        t.Text = t.Text.Insert(p, "Ø")
        t.SelectionStart = p + 1
    End Sub

    ' ---- Values of the combo boxes ----

    ''' <summary>
    ''' The route variant chosen on the correction page (written into attribute 5, 7 or 20 of the
    ''' block by its apply button): the group names it again, and the element's apply button
    ''' shows while it differs from the block's.
    ''' </summary>
    Private Sub ComboBox7_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox7.SelectedIndexChanged
        If SvoistvIZM <> 0 Or ComboBox7.SelectedIndex < 0 Then Exit Sub
        GroupBox13.Text = "Вариант трассы:"
        Proverca()
        If ComboBox7.Text <> svoistva(37) Then ПоказатьПрименить()
    End Sub

    ''' <summary>The apply button of the element shown on the correction page.</summary>
    Private Sub ПоказатьПрименить()
        Select Case koffBL
            Case 1 : Button8.Visible = True
            Case 2 : Button8.Visible = True : Button12.Visible = True
            Case 3 : Button16.Visible = True
            Case 4 : Button21.Visible = True
        End Select
    End Sub

    ''' <summary>
    ''' The variants of a line of the project (MASSIVPAM, as the drawing's "ПРОЕКТ" gives it): the
    ''' first fields of the six-value groups of the line's record.
    ''' </summary>
    Private Sub ВариантыЛинии(ByVal combo As ComboBox, ByVal линия As String)
        combo.Items.Clear()
        For Each zap As String In MASSIVPAM.Split("#")
            Dim ras1() As String = zap.Split("^")
            If ras1(0) = линия And ras1.Length > 1 Then
                Dim ras2() As String = ras1(1).Split("*")
                For n = 0 To ras2.Length \ 6 - 1
                    combo.Items.Add(ras2(n * 6))
                Next
            End If
        Next
    End Sub

    ''' <summary>A click into the line name of the cable page reads the drawing's project, as the other pages' names do.</summary>
    Private Sub TextBox1_MouseDown(sender As Object, e As MouseEventArgs) Handles TextBox1.MouseDown
        TextBox1m_MouseDown(sender, e)
    End Sub

    ''' <summary>A line chosen in the line name menu goes into the box the menu was opened on; the same line chosen again lists its variants again.</summary>
    Private Sub ContextMenuStrip2_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ContextMenuStrip2.ItemClicked
        If ContextMenuStrip2.SourceControl.Text = e.ClickedItem.Text Then ContextMenuStrip2.SourceControl.Text = ""
        ContextMenuStrip2.SourceControl.Text = e.ClickedItem.Text
    End Sub

    ''' <summary>The route variants of the cable page (ComboBox4) are the variants of its line in the project; the first is chosen.</summary>
    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs) Handles TextBox1.TextChanged
        ВариантыЛинии(ComboBox4, TextBox1.Text)
        If ComboBox4.Items.Count > 0 Then ComboBox4.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' The line of the element shown on the correction page: its route variants (ComboBox7), from
    ''' the drawing's project, before the element's own variant is looked up among them.
    ''' </summary>
    Private Sub TextBox10_TextChanged(sender As Object, e As EventArgs) Handles TextBox10.TextChanged
        Try
            Dim proekt As String = ""
            Activdoc.SummaryInfo.GetCustomByKey("ПРОЕКТ", proekt)
            MASSIVPAM = proekt
        Catch ex As Exception
        End Try
        ВариантыЛинии(ComboBox7, TextBox10.Text)
    End Sub

    ''' <summary>The same for the coupling's variant (attribute 20 of a "Муфта"), applied by Button12.</summary>
    Private Sub ComboBox10_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox10.SelectedIndexChanged
        If SvoistvIZM <> 0 Or ComboBox10.SelectedIndex < 0 Then Exit Sub
        GroupBox21.Text = "Вариант исполнения муфты:"
        Proverca()
        If ComboBox10.Text <> svoistva(38) Then Button12.Visible = True
    End Sub

    ''' <summary>
    ''' The coupling's variant of the building page, written into attribute 20 as it is built: its
    ''' record (Траншея, "Муфта") gives the length and width, the transposition well, the callout
    ''' prefix and the count of its "Муфта" positions (3 without), as the route editor's coupling
    ''' dialog (Кабель_редактор8) takes them.
    ''' </summary>
    Private Sub ComboBox9_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox9.SelectedIndexChanged
        GroupBox20.Text = If(ComboBox9.SelectedIndex < 0, "Не выбран вариант!!!", "Выбор варианта исполнения муфты:")
        For Each r As DataRow In Database1DataSet1.Траншея.Rows
            If r.RowState = DataRowState.Deleted OrElse r(1).ToString <> ComboBox9.Text OrElse r(2).ToString <> "Муфта" Then Continue For
            Dim p() As String = r(5).ToString.Split("^"c)
            If p.Length > 4 Then TextBox25.Text = p(0) : TextBox24.Text = p(1) : CheckBox14.Checked = (p(3) = "1") : TextBox22.Text = p(4)
            Kolmuf = 0
            For Each poz As String In r(3).ToString.Split("^"c)
                Dim f() As String = poz.Split("*"c)
                If f.Length > 7 AndAlso f(7) = "Муфта" Then Kolmuf += CInt(f(2))
            Next
            If Kolmuf = 0 Then Kolmuf = 3
            Exit For
        Next
    End Sub

    ''' <summary>The list of lines: its tip names the line or lines chosen, as the main window's does.</summary>
    Private Sub ComboBox6_TextChanged(sender As Object, e As EventArgs) Handles ComboBox6.TextChanged
        ' The route table of the statements (DataGridView2) is of the line it was read for.
        OKOF = 0
        Dim imya As String = If(linii = 0, ComboBox6.Text, Namelinii)
        If imya = "" Or imya = "Идет обработка файла...!" Then
            ToolTip1.SetToolTip(ComboBox6, "Выбор линий!")
        Else
            ToolTip1.SetToolTip(ComboBox6, "Выбранная линия:" & vbCr & imya.Replace("^", vbCr))
        End If
    End Sub

    ''' <summary>"Быстрые свойства": the correction page, which shows the block selected in the CAD.</summary>
    Private Sub ToolStripButton22_Click(sender As Object, e As EventArgs) Handles ToolStripButton22.Click
        TabControl1.SelectedIndex = 1
    End Sub

    ' ---- The lines of the element on the correction page (DataGridView100: name, L, coupling) ----

    Private Sub DataGridView100_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles DataGridView100.CurrentCellDirtyStateChanged
        If DataGridView100.IsCurrentCellDirty Then DataGridView100.CommitEdit(DataGridViewDataErrorContexts.Commit)
    End Sub

    ''' <summary>A line's name or length changed by the user: the apply button writes it into the block.</summary>
    Private Sub DataGridView100_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView100.CellValueChanged
        ' Only an edit counts: the page's check (Timer1) sets empty lengths itself.
        If SvoistvIZM = 0 AndAlso DataGridView100.IsCurrentCellInEditMode Then ПоказатьПрименить()
    End Sub

    ''' <summary>The length (column 2) is a number, cleaned as the number fields are.</summary>
    Private Sub DataGridView100_EditingControlShowing(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles DataGridView100.EditingControlShowing
        RemoveHandler e.Control.TextChanged, AddressOf Длина100_TextChanged
        If DataGridView100.CurrentCell.ColumnIndex = 2 Then AddHandler e.Control.TextChanged, AddressOf Длина100_TextChanged
    End Sub

    Private Sub Длина100_TextChanged(sender As Object, e As EventArgs)
        Try
            CSIFRA(sender)
        Catch ex As Exception
        End Try
    End Sub

    ' ---- The points of a line ----

    ''' <summary>
    ''' "Нумерация точек КЛ": the points of the chosen line, the starts of its "Кабельная линия",
    ''' "Муфта" and "ГНБ" blocks, are numbered again along the route from 1, with the building page's
    ''' prefix, into attribute 0 as the building writes them (one sequence, as the route editor
    ''' sorts its rows). The route is followed from the block that starts at no other's end, each
    ''' next block being the one that starts nearest the last one's end.
    ''' </summary>
    Private Sub ToolStripButton26_Click(sender As Object, e As EventArgs) Handles ToolStripButton26.Click
        Try
            AcadApp = Marshal.GetActiveObject(progIDstr)
            Activdoc = AcadApp.ActiveDocument
        Catch ex As Exception
            MsgBox("Не запущен AutoCAD!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
            Exit Sub
        End Try
        If ComboBox6.Text = "" Or linii <> 0 Or ComboBox6.Text = "Идет обработка файла...!" Then
            MsgBox("НЕ выбрано имя линии (одной)!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
            Exit Sub
        End If
        If MsgBox("Вы уверены, что хотите ПРОНУМЕРОВАТЬ точки КЛ: " & ComboBox6.Text & "???", MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question + TopMostMsg, "Сообщение") <> MsgBoxResult.Yes Then Exit Sub
        Dim bloki As New List(Of Object), nachala As New List(Of Double()), konzy As New List(Of Double())
        For Each ent In Activdoc.ModelSpace
            Try
                If ent.ObjectName = "AcDbBlockReference" AndAlso (ent.EffectiveName = "Кабельная линия" OrElse ent.EffectiveName = "Муфта" OrElse ent.EffectiveName = "ГНБ") AndAlso ent.Layer = ComboBox6.Text AndAlso ent.Visible Then
                    ' A closed crossing (ГНБ) keeps its length and angle one property later, as the line's readers take them.
                    Dim p As Double() = ent.InsertionPoint, d = ent.GetDynamicBlockProperties, g As Integer = If(ent.EffectiveName = "ГНБ", 1, 0)
                    bloki.Add(ent)
                    nachala.Add(p)
                    konzy.Add({p(0) + d(3 + g).Value * Math.Cos(d(4 + g).Value), p(1) + d(3 + g).Value * Math.Sin(d(4 + g).Value)})
                End If
            Catch ex As Exception
            End Try
        Next
        If bloki.Count = 0 Then
            MsgBox("НЕ обнаружена линия: " & ComboBox6.Text, MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
            Exit Sub
        End If
        Dim rast = Function(a As Double(), b As Double()) Math.Sqrt((a(0) - b(0)) ^ 2 + (a(1) - b(1)) ^ 2)
        ' The start: the block whose start lies farthest from every other block's end.
        Dim tek As Integer = 0, dalshe As Double = -1
        For i = 0 To bloki.Count - 1
            Dim blizh As Double = Double.MaxValue
            For j = 0 To bloki.Count - 1
                If j <> i Then blizh = Math.Min(blizh, rast(nachala(i), konzy(j)))
            Next
            If blizh > dalshe Then dalshe = blizh : tek = i
        Next
        Dim ostalos As New List(Of Integer)(Enumerable.Range(0, bloki.Count))
        Dim nomer As Integer = 1
        Do
            ostalos.Remove(tek)
            bloki(tek).GetAttributes()(0).TextString = TextBox2.Text & nomer
            nomer += 1
            If ostalos.Count = 0 Then Exit Do
            Dim konez = konzy(tek)
            tek = ostalos.OrderBy(Function(i) rast(nachala(i), konez)).First()
        Loop
        OKOF = 0
        Try
            Dim ToastForm As New ToastForm(rng.Next(2000, 2000), "Команда выполнена УСПЕШНО!!!") With {.Height = rng.Next(100, 100)}
            ToastForm.Show()
        Catch ex As Exception
        End Try
    End Sub
End Class

' Runs once when the form loads and prepares it for use. It clears shared arrays, applies saved
' settings and a colour theme, and resolves the template and signature folders. It then reads the
' general settings, lists the line types found in the base form's grids, and attaches to an
' already running CAD application over COM. If a drawing is open there, it restores the last line
' build stored in the drawing's custom properties. Each stage has its own Try, so a failure skips
' only that stage. GoTo KonecZagruzki cuts the drawing restore short, but the code under that
' label always runs. The order matters: progIDstr must be set before the COM attach, and ComboBox1
' must be filled before the restore, which checks the stored line type against its items.
Imports System.IO
Imports System.Runtime.InteropServices
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handles the form's Load event, so it runs once before the form is first shown. It returns
    ''' nothing; every result goes into form controls and fields shared with the rest of Form1.
    ''' </summary>
    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' Any exception from ZapolColor is swallowed, so the rest of the load still runs even
            ' if that step fails.
            ZapolColor()
        Catch ex As Exception
        End Try
        Try
            ' Resets all 201 rows (indices 0 to 200) of MassivPAM99. Column 0 gets an empty string
            ' and column 1 gets zero, so no entry is left over from an earlier state of the form.
            For ii = 0 To 200
                MassivPAM99(ii, 0) = ""
                MassivPAM99(ii, 1) = 0
            Next
        Catch ex As Exception
        End Try

        Try
            ' Each check box is ticked only when its stored setting is exactly 1. Any other value
            ' leaves the designer's initial state unchanged. The next three settings are copied
            ' into form fields for code that runs after the load.
            If My.Settings.Динамика = 1 Then CheckBox10.Checked = True
            If My.Settings.Нумерация = 1 Then CheckBox11.Checked = True
            If My.Settings.УОбозначение = 1 Then CheckBox12.Checked = True
            OSVESHNastr = My.Settings.Освещение
            nastrBLOCK2023 = My.Settings.Блок2023
            MashtabUO = My.Settings.МасштабУО
        Catch ex As Exception
        End Try

        Try
            ' A STILLEPRPO of 1 selects the grey theme and 2 selects the MistyRose and Maroon
            ' theme. Any other value keeps the designer's colours. Both branches paint the same
            ' set of controls, so a control added to one branch must also be added to the other.
            If Первоначальная.STILLEPRPO = 1 Then
                BackColor = SystemColors.Control
                TabPage1.BackColor = SystemColors.Control
                TabPage8.BackColor = SystemColors.Control
                TabPage9.BackColor = SystemColors.Control
                ToolStrip1.BackColor = Color.FromArgb(64, 64, 64)
                ToolStrip2.BackColor = Color.FromArgb(64, 64, 64)
                TabPage6.BackColor = SystemColors.Control
                TabPage7.BackColor = SystemColors.Control
                ToolStripButton4.BackColor = Color.FromArgb(64, 64, 64)
                ToolStripButton15.BackColor = Color.FromArgb(64, 64, 64)
                ' The column indices are hard-coded. If DataGridView2 or DataGridView22 has fewer
                ' columns, the indexer throws, and the whole theme Try stops at that point. Every
                ' colour assignment after it, including the progress-bar messages, is then
                ' skipped.
                DataGridView2.ColumnHeadersDefaultCellStyle.BackColor = Color.Gray
                DataGridView2.Columns(2).DefaultCellStyle.BackColor = SystemColors.Control
                DataGridView2.Columns(4).DefaultCellStyle.BackColor = SystemColors.Control
                DataGridView2.Columns(5).DefaultCellStyle.BackColor = SystemColors.Control
                DataGridView22.Columns(1).DefaultCellStyle.BackColor = SystemColors.Control
                DataGridView22.Columns(3).DefaultCellStyle.BackColor = SystemColors.Control
                DataGridView22.Columns(4).DefaultCellStyle.BackColor = SystemColors.Control
                ToolStripMenuItem46.BackColor = SystemColors.Control
                ToolStripMenuItem47.BackColor = Color.FromArgb(64, 64, 64)
                ToolStripMenuItem48.BackColor = SystemColors.Control
                ToolStripMenuItem51.BackColor = Color.FromArgb(64, 64, 64)
                ToolStripMenuItem75.BackColor = Color.FromArgb(64, 64, 64)
                ToolStripMenuItem54.BackColor = SystemColors.Control
                ToolStripMenuItem3.BackColor = Color.FromArgb(64, 64, 64)
                ToolStripMenuItem4.BackColor = SystemColors.Control
                ToolStripMenuItem5.BackColor = Color.FromArgb(64, 64, 64)
                ToolStripMenuItem6.BackColor = SystemColors.Control

                Panel1.BackColor = SystemColors.Control
                TabPage2.BackColor = SystemColors.Control
                TabPage4.BackColor = SystemColors.Control
                TabPage5.BackColor = SystemColors.Control
                TabPage10.BackColor = SystemColors.Control
                TabPage11.BackColor = SystemColors.Control
                TabPage12.BackColor = SystemColors.Control
                TabPage13.BackColor = SystemColors.Control
                TabPage15.BackColor = SystemColors.Control
                ToolStrip4.BackColor = Color.Gray
                ToolStripButton23.BackColor = Color.FromArgb(64, 64, 64)
                ToolStripButton24.BackColor = Color.FromArgb(64, 64, 64)
                ToolStripButton25.BackColor = Color.FromArgb(64, 64, 64)
                DataGridView1.ColumnHeadersDefaultCellStyle.BackColor = Color.Gray

                TabPage12.BackColor = SystemColors.Control
                DataGridView4.ColumnHeadersDefaultCellStyle.BackColor = Color.Gray
                PictureBox6.BackColor = SystemColors.Control
                PictureBox7.BackColor = SystemColors.Control
                TabPage11.BackColor = SystemColors.Control
                DataGridView3.ColumnHeadersDefaultCellStyle.BackColor = Color.Gray
                DataGridView5.ColumnHeadersDefaultCellStyle.BackColor = Color.Gray
                ToolStripMenuItem25.BackColor = Color.Gray
                ToolStripMenuItem26.BackColor = Color.Gray
                ToolStripMenuItem62.BackColor = Color.Gray
                ToolStripMenuItem63.BackColor = Color.Gray


                ToolStripMenuItem64.BackColor = SystemColors.Control
                ToolStripMenuItem65.BackColor = SystemColors.Control
                ToolStripMenuItem66.BackColor = SystemColors.Control
                ToolStripMenuItem67.BackColor = SystemColors.Control
                ToolStripMenuItem68.BackColor = SystemColors.Control
                ToolStripMenuItem69.BackColor = SystemColors.Control
                ToolStripMenuItem70.BackColor = SystemColors.Control
                ToolStripMenuItem71.BackColor = SystemColors.Control
                ToolStripMenuItem72.BackColor = SystemColors.Control
                ToolStripMenuItem73.BackColor = SystemColors.Control
                ToolStripMenuItem74.BackColor = SystemColors.Control
                ToolStripMenuItem78.BackColor = SystemColors.Control
                ToolStripMenuItem80.BackColor = SystemColors.Control

                ToolStripMenuItem27.BackColor = Color.Gray
                ToolStripMenuItem28.BackColor = Color.Gray
                ToolStripMenuItem29.BackColor = Color.Gray

                ToolStripMenuItem59.BackColor = SystemColors.Control
                ToolStripMenuItem60.BackColor = SystemColors.Control
                ToolStripMenuItem61.BackColor = SystemColors.Control


                ToolStrip3.BackColor = Color.FromArgb(64, 64, 64)
                ToolStripButton17.BackColor = Color.FromArgb(64, 64, 64)
                TabPage3.BackColor = SystemColors.Control
                GroupBox2.BackColor = SystemColors.Control
                StatusStrip1.BackColor = SystemColors.Control
                ToolStripMenuItem13.BackColor = SystemColors.Control
                ToolStripMenuItem12.BackColor = SystemColors.Control
                ToolStripMenuItem19.BackColor = SystemColors.Control



                ToolStripMenuItem7.BackColor = Color.FromArgb(64, 64, 64)
                ToolStripMenuItem15.BackColor = Color.Gray
                ToolStripMenuItem45.BackColor = Color.Gray
                ToolStripMenuItem86.BackColor = Color.Gray
                ToolStripMenuItem9.BackColor = Color.FromArgb(64, 64, 64)
                ToolStripMenuItem22.BackColor = Color.Gray
                ToolStripMenuItem23.BackColor = Color.Gray

                ToolStripMenuItem18.BackColor = Color.FromArgb(64, 64, 64)

                ToolStripMenuItem81.BackColor = Color.FromArgb(64, 64, 64)
                ToolStripMenuItem82.BackColor = SystemColors.Control
                ToolStripMenuItem83.BackColor = SystemColors.Control
                ToolStripMenuItem84.BackColor = Color.FromArgb(64, 64, 64)

                ToolStripMenuItem16.BackColor = SystemColors.Control
                ToolStripMenuItem8.BackColor = SystemColors.Control
                ToolStripMenuItem43.BackColor = SystemColors.Control
                ToolStripMenuItem44.BackColor = SystemColors.Control
                ToolStripMenuItem14.BackColor = SystemColors.Control

                ToolStripMenuItem24.BackColor = SystemColors.Control


                ' Both progress bars are reached through their native window handles with message
                ' 1040. The grey theme passes 3 as wParam and the MistyRose theme passes 2, so the
                ' value chosen follows the theme.
                SendMessage(ToolStripProgressBar1.ProgressBar.Handle, 1040, 3, 0)
                SendMessage(Me.ProgressBar1.Handle, 1040, 3, 0)
            End If
            ' Mirrors the grey branch control for control, but uses MistyRose for surfaces and
            ' Maroon for strips, headers and some menu items. The DataGridView2 and DataGridView22
            ' cell columns stay SystemColors.Control in both themes.
            If Первоначальная.STILLEPRPO = 2 Then
                BackColor = Color.MistyRose
                TabPage1.BackColor = Color.MistyRose
                TabPage8.BackColor = Color.MistyRose
                TabPage9.BackColor = Color.MistyRose
                ToolStrip1.BackColor = Color.Maroon
                ToolStrip2.BackColor = Color.Maroon
                TabPage6.BackColor = Color.MistyRose
                TabPage7.BackColor = Color.MistyRose
                ToolStripButton4.BackColor = Color.Maroon
                ToolStripButton15.BackColor = Color.Maroon
                DataGridView2.ColumnHeadersDefaultCellStyle.BackColor = Color.Maroon
                DataGridView2.Columns(2).DefaultCellStyle.BackColor = SystemColors.Control
                DataGridView2.Columns(4).DefaultCellStyle.BackColor = SystemColors.Control
                DataGridView2.Columns(5).DefaultCellStyle.BackColor = SystemColors.Control
                DataGridView22.Columns(1).DefaultCellStyle.BackColor = SystemColors.Control
                DataGridView22.Columns(3).DefaultCellStyle.BackColor = SystemColors.Control
                DataGridView22.Columns(4).DefaultCellStyle.BackColor = SystemColors.Control
                ToolStripMenuItem46.BackColor = Color.MistyRose
                ToolStripMenuItem47.BackColor = Color.Maroon
                ToolStripMenuItem48.BackColor = Color.MistyRose
                ToolStripMenuItem51.BackColor = Color.Maroon
                ToolStripMenuItem75.BackColor = Color.Maroon
                ToolStripMenuItem54.BackColor = Color.MistyRose
                ToolStripMenuItem3.BackColor = Color.Maroon
                ToolStripMenuItem4.BackColor = Color.MistyRose
                ToolStripMenuItem5.BackColor = Color.Maroon
                ToolStripMenuItem6.BackColor = Color.MistyRose

                Panel1.BackColor = Color.MistyRose
                TabPage2.BackColor = Color.MistyRose
                TabPage4.BackColor = Color.MistyRose
                TabPage5.BackColor = Color.MistyRose
                TabPage10.BackColor = Color.MistyRose
                TabPage11.BackColor = Color.MistyRose
                TabPage12.BackColor = Color.MistyRose
                TabPage13.BackColor = Color.MistyRose
                TabPage15.BackColor = Color.MistyRose

                ToolStrip4.BackColor = Color.Maroon
                ToolStripButton23.BackColor = Color.Maroon
                ToolStripButton24.BackColor = Color.Maroon
                ToolStripButton25.BackColor = Color.Maroon
                DataGridView1.ColumnHeadersDefaultCellStyle.BackColor = Color.Maroon
                TabPage12.BackColor = Color.MistyRose
                DataGridView4.ColumnHeadersDefaultCellStyle.BackColor = Color.Maroon
                PictureBox6.BackColor = Color.MistyRose
                PictureBox7.BackColor = Color.MistyRose
                TabPage11.BackColor = Color.MistyRose
                DataGridView3.ColumnHeadersDefaultCellStyle.BackColor = Color.Maroon
                DataGridView5.ColumnHeadersDefaultCellStyle.BackColor = Color.Maroon
                ToolStripMenuItem25.BackColor = Color.Maroon
                ToolStripMenuItem26.BackColor = Color.Maroon
                ToolStripMenuItem62.BackColor = Color.Maroon
                ToolStripMenuItem63.BackColor = Color.Maroon
                ToolStripMenuItem64.BackColor = Color.MistyRose
                ToolStripMenuItem65.BackColor = Color.MistyRose
                ToolStripMenuItem66.BackColor = Color.MistyRose
                ToolStripMenuItem67.BackColor = Color.MistyRose
                ToolStripMenuItem68.BackColor = Color.MistyRose
                ToolStripMenuItem69.BackColor = Color.MistyRose
                ToolStripMenuItem70.BackColor = Color.MistyRose
                ToolStripMenuItem71.BackColor = Color.MistyRose
                ToolStripMenuItem72.BackColor = Color.MistyRose
                ToolStripMenuItem73.BackColor = Color.MistyRose
                ToolStripMenuItem74.BackColor = Color.MistyRose
                ToolStripMenuItem78.BackColor = Color.MistyRose
                ToolStripMenuItem80.BackColor = Color.MistyRose

                ToolStripMenuItem27.BackColor = Color.Maroon
                ToolStripMenuItem28.BackColor = Color.Maroon
                ToolStripMenuItem29.BackColor = Color.Maroon

                ToolStripMenuItem59.BackColor = Color.MistyRose
                ToolStripMenuItem60.BackColor = Color.MistyRose
                ToolStripMenuItem61.BackColor = Color.MistyRose


                ToolStrip3.BackColor = Color.Maroon
                ToolStripButton17.BackColor = Color.Maroon
                TabPage3.BackColor = Color.MistyRose
                GroupBox2.BackColor = Color.MistyRose
                StatusStrip1.BackColor = Color.MistyRose
                ToolStripMenuItem13.BackColor = Color.MistyRose
                ToolStripMenuItem12.BackColor = Color.MistyRose
                ToolStripMenuItem19.BackColor = Color.MistyRose

                ToolStripMenuItem7.BackColor = Color.Maroon
                ToolStripMenuItem15.BackColor = Color.Maroon
                ToolStripMenuItem45.BackColor = Color.Maroon
                ToolStripMenuItem86.BackColor = Color.Maroon
                ToolStripMenuItem9.BackColor = Color.Maroon
                ToolStripMenuItem22.BackColor = Color.Maroon
                ToolStripMenuItem23.BackColor = Color.Maroon
                ToolStripMenuItem18.BackColor = Color.Maroon
                ToolStripMenuItem81.BackColor = Color.Maroon
                ToolStripMenuItem84.BackColor = Color.Maroon
                ToolStripMenuItem82.BackColor = Color.MistyRose
                ToolStripMenuItem83.BackColor = Color.MistyRose
                ToolStripMenuItem16.BackColor = Color.MistyRose
                ToolStripMenuItem8.BackColor = Color.MistyRose
                ToolStripMenuItem43.BackColor = Color.MistyRose
                ToolStripMenuItem44.BackColor = Color.MistyRose
                ToolStripMenuItem14.BackColor = Color.MistyRose
                ToolStripMenuItem24.BackColor = Color.MistyRose


                ' Same native message as in the grey theme, but with wParam 2 instead of 3.
                SendMessage(ToolStripProgressBar1.ProgressBar.Handle, 1040, 2, 0)
                SendMessage(Me.ProgressBar1.Handle, 1040, 2, 0)
            End If
        Catch ex As Exception
        End Try

        Try
            ' Sets a known starting selection. This assignment throws if ComboBox22 has no items,
            ' which is why it sits in its own Try.
            ComboBox22.SelectedIndex = 0
        Catch ex As Exception
        End Try
        Try
            ' A SHABLON of "0" means no custom folder, so the Файлы folder under the startup path
            ' is used. A configured folder is used only if it exists; otherwise the default is
            ' used. Every branch ends put with a backslash, so callers can append a file name
            ' directly.
            If Первоначальная.SHABLON = "0" Then
                put = Application.StartupPath & "\Файлы\"
            Else
                If Directory.Exists(Первоначальная.SHABLON) Then
                    put = Первоначальная.SHABLON & "\"
                Else
                    put = Application.StartupPath & "\Файлы\"

                End If
            End If
        Catch ex As Exception
        End Try
        Try
            ' Follows the same rule as put, with "0" meaning the default and an existing folder
            ' being required. Unlike put, Podpisi gets no trailing backslash, so callers must add
            ' the separator themselves.
            If Первоначальная.PODPISI = "0" Then
                Podpisi = Application.StartupPath & "\Подписи"
            Else
                If Directory.Exists(Первоначальная.PODPISI) Then
                    Podpisi = Первоначальная.PODPISI
                Else
                    Podpisi = Application.StartupPath & "\Подписи"
                End If
            End If
        Catch ex As Exception
        End Try
        Try
            Label41.Text = "Cosφ"
            DataGridView4.Columns(3).HeaderText = "Cosφ"
        Catch ex As Exception
        End Try

        Try
            ' Sets a default selection here. Field 7 of the stored line build can override it
            ' later in this method.
            ComboBox10.SelectedIndex = 0
            ' The array has 16 slots (0 to 15) so the default branch below can fill every index. A
            ' Split or ReadAllLines result replaces the array and can be shorter than that.
            Dim Str() As String = New String(15) {}
            Dim ii As Integer = 0
            Try
                ' The settings come from one of two sources, in this order. First the
                ' Общиенастройки setting, unless it holds the sentinel "0", split on "^".
                ' Otherwise, one value per line of Настройки.txt in the startup folder. ii becomes
                ' 1 once either source has been read.
                If My.Settings.Общиенастройки <> "0" Then
                    Str = My.Settings.Общиенастройки.Split("^")
                    ii = 1
                Else
                    If File.Exists(Application.StartupPath & "\Настройки.txt") Then
                        Str = File.ReadAllLines(Application.StartupPath & "\Настройки.txt")
                        ii = 1
                    End If

                End If
            Catch ex As Exception
            End Try
            ' Defaults are used only when neither source was read. Decimal values such as "1,25"
            ' use a comma, so their implicit conversion to Double below depends on the current
            ' culture.
            If ii = 0 Then
                Str(0) = "1"
                Str(1) = "0"
                Str(2) = "0"
                Str(3) = "1"
                Str(4) = "1"
                Str(5) = "0"
                Str(6) = "1,25"
                Str(7) = "1"
                Str(8) = "0"
                Str(9) = "15"
                Str(10) = "0"
                Str(11) = "1"
                Str(12) = "2"
                Str(13) = "2,5"
                Str(14) = "2,5"
                Str(15) = "4,5"
            End If
            ' Entry 0 sets this form's TopMost both ways. Entries 1 to 3 can only switch the other
            ' forms' TopMost on. Entry 4 can only switch Спецификация's TopMost off, when the
            ' entry is not "1".
            If Str(0) = "1" Then Me.TopMost = True Else Me.TopMost = False
            If Str(1) = "1" Then База_данных.TopMost = True
            If Str(2) = "1" Then Form2.TopMost = True
            If Str(3) = "1" Then Редактор.TopMost = True
            If Str(4) = "1" Then

            Else
                Спецификация.TopMost = False
            End If
            ' Only the exact text "1" gives Ugol15 = 1; any other text gives 0.
            If Str(8) = "1" Then Ugol15 = 1 Else Ugol15 = 0

            ' These are implicit string-to-number conversions. If the settings array has fewer
            ' entries than needed, an index such as 9 throws and control jumps to the outer Catch,
            ' which skips every later step of this block. With the default "1" for entry 7,
            ' Opacity becomes 1.0, a fully opaque window.
            UgolGr = Str(9)
            KOFshrift = Str(6)
            Me.Opacity = Str(7)

            Try
                ' Entry 10 picks the COM ProgID of the CAD application: "0" to "3" map to four
                ' different ProgIDs. The Catch runs only if the entry cannot be read, for example
                ' when the array is too short. Text that matches none of the four leaves progIDstr
                ' at whatever value it already had.
                If Str(10) = "0" Then progIDstr = "AutoCAD.Application"
                If Str(10) = "1" Then progIDstr = "NanoCAD.Application"
                If Str(10) = "2" Then progIDstr = "BricscadApp.AcadApplication"
                If Str(10) = "3" Then progIDstr = "ZWCAD.Application"
            Catch ex As Exception
                progIDstr = "AutoCAD.Application"
            End Try
            Try
                ' Entries 11 and 13 to 15 are read in their own Try blocks. A short settings list
                ' then leaves these fields at their earlier values without touching progIDstr or
                ' KOFshrift.
                KOFprovod = Str(11)
            Catch ex As Exception
            End Try
            Try
                RAZopora = Str(13)
                RAZprovod = Str(14)
                KOFzapasa = Str(15)
            Catch ex As Exception
            End Try
        Catch
            ' This outer fallback runs when any earlier entry of the settings block throws. It
            ' restores only the font factor and the first ProgID, so fields assigned after the
            ' failing line keep their earlier values.
            KOFshrift = 1.25
            progIDstr = "AutoCAD.Application"
        End Try
        Try
            ' Starting span values, used if the drawing has no stored spans: indices 0 to 10 and
            ' 13 are 40, index 11 is 20 and index 12 is 0. Field 5 of a stored line build
            ' overwrites them.
            DLINAPROLET(0) = 40
            DLINAPROLET(1) = 40
            DLINAPROLET(2) = 40
            DLINAPROLET(3) = 40
            DLINAPROLET(4) = 40
            DLINAPROLET(5) = 40
            DLINAPROLET(6) = 40
            DLINAPROLET(7) = 40
            DLINAPROLET(8) = 40
            DLINAPROLET(9) = 40
            DLINAPROLET(10) = 40
            DLINAPROLET(11) = 20
            DLINAPROLET(12) = 0
            DLINAPROLET(13) = 40
        Catch ex As Exception
        End Try
        Try
            ' An empty DataGridView2 on Первоначальная_База is taken to mean the database file is
            ' missing. The user gets a system-modal error box, and Process.Start opens the База
            ' ЛЭППРО folder in the shell so the file can be placed there. Loading then continues.
            If Первоначальная_База.DataGridView2.Rows.Count = 0 Then
                MsgBox("Отсутствует файл базы данных в папке...", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                Process.Start(Application.StartupPath & "\База ЛЭППРО\")
            End If
        Catch ex As Exception
        End Try

        Try
            ' Adds a type from column 1 of DataGridView1 to ComboBox1 only if at least one row of
            ' DataGridView3 has the same value in column 11. Exit For stops the inner search at
            ' the first match. Duplicate values in DataGridView1 are added once per occurrence.
            For j = 0 To Первоначальная_База.DataGridView1.Rows.Count - 1
                Dim p As Integer = 0
                For ii = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1
                    If Первоначальная_База.DataGridView1.Item(1, j).Value = Первоначальная_База.DataGridView3.Item(11, ii).Value Then
                        p = 1
                        Exit For
                    End If
                Next
                If p = 1 Then ComboBox1.Items.Add(Первоначальная_База.DataGridView1.Item(1, j).Value)
            Next
        Catch ex As Exception
        End Try

        Try
            Информация1.provod = 0
            ' Clears column 1 of the four MAScolor rows. Field 8 of the stored line build can fill
            ' these again later.
            MAScolor(0, 1) = ""
            MAScolor(1, 1) = ""
            MAScolor(2, 1) = ""
            MAScolor(3, 1) = ""
            ComboBox13.SelectedIndex = 0 '0-не выбран цвет 
            ComboBox20.SelectedIndex = 0
        Catch ex As Exception
        End Try
        Try
            Form2.TextBox41.Text = "" '""-на вкладке 2 тип трассы
            ToolStripComboBox1.SelectedIndex = 0
            ' MASHMOZHNO is 1 only while ComboBox14 is set from code and reset to 0 right after.
            ' Other code in Form1 can read this flag to see that the change came from the load.
            MASHMOZHNO = 1
            ComboBox14.SelectedIndex = 3
            MASHMOZHNO = 0
        Catch ex As Exception
        End Try

        Try
            ' Defaults for the combo boxes that the stored line build may override. If no drawing
            ' is reached, these selections remain in place.
            ComboBox2.SelectedIndex = 2
            ComboBox7.SelectedIndex = 0
            ComboBox8.SelectedIndex = 0
            ComboBox21.SelectedIndex = 0
            ComboBox11.SelectedIndex = 0
            ' GetActiveObject attaches only to an instance that is already running; it does not
            ' start one. If no instance is running or no document is active, control jumps
            ' straight to KonecZagruzki, so nothing is read from a drawing.
            If progIDstr = "AutoCAD.Application" Then
                Try
                    AcadApp = Marshal.GetActiveObject(progIDstr) ' пробуем соединится работающим Autocad
                    Activdoc = AcadApp.ActiveDocument
                Catch
                    GoTo KonecZagruzki
                End Try
                Try
                    ' If the application reports that it is not quiescent (IsQuiescent = False),
                    ' it is treated as busy and the drawing restore is skipped. An exception from
                    ' the state query itself is ignored, and loading goes on.
                    If AcadApp.GetAcadState.IsQuiescent = False Then GoTo KonecZagruzki
                Catch ex As Exception
                End Try

                Try
                    ' Lowercases each support-path entry and stops at the first one ending in
                    ' "\fonts". It copies CS_Gost2304.shx from the Файлы folder there only if that
                    ' folder does not have it yet. Exit For means at most one folder is ever
                    ' checked or written. This copy is made only for the first ProgID.
                    Dim obj As Object() = AcadApp.Preferences.Files.SupportPath.Split(";")
                    For i = 0 To obj.Length - 1
                        obj(i) = obj(i).ToString.ToLower
                        If obj(i).EndsWith("\fonts") = True Then
                            If File.Exists(obj(i) + "\CS_Gost2304.shx") = False Then
                                My.Computer.FileSystem.CopyFile(Application.StartupPath + "\Файлы\" + "CS_Gost2304.shx", obj(i) + "\CS_Gost2304.shx")
                            End If
                            Exit For
                        End If
                    Next

                Catch ex As Exception
                End Try
            End If


            ' For this ProgID and the last one, a failed GetActiveObject is retried through
            ' Marshal2.GetActiveObject with a differently written ProgID string. Either failure,
            ' or a missing ActiveDocument, jumps to KonecZagruzki.
            If progIDstr = "NanoCAD.Application" Then
                Try
                    Try
                        AcadApp = Marshal.GetActiveObject(progIDstr) ' пробуем соединится работающим Autocad
                    Catch ex As Exception
                        AcadApp = Marshal2.GetActiveObject("nanoCAD.Application") ' пробуем соединится работающим Autocad
                    End Try
                    Activdoc = AcadApp.ActiveDocument

                Catch
                    GoTo KonecZagruzki
                End Try
                Try
                    ' These two applications are queried with GetState, while the other two use
                    ' GetAcadState. Each branch keeps its own call name.
                    If AcadApp.GetState.IsQuiescent = False Then GoTo KonecZagruzki
                Catch ex As Exception
                End Try
            End If
            If progIDstr = "BricscadApp.AcadApplication" Then
                Try
                    AcadApp = Marshal.GetActiveObject(progIDstr) ' пробуем соединится работающим Autocad
                    Activdoc = AcadApp.ActiveDocument
                Catch
                    GoTo KonecZagruzki
                End Try
                Try
                    If AcadApp.GetAcadState.IsQuiescent = False Then GoTo KonecZagruzki
                Catch ex As Exception
                End Try

            End If
            If progIDstr = "ZWCAD.Application" Then
                Try
                    Try
                        AcadApp = Marshal.GetActiveObject(progIDstr) ' пробуем соединится работающим Autocad
                    Catch ex As Exception
                        AcadApp = Marshal2.GetActiveObject("ZWCAD.Application") ' пробуем соединится работающим Autocad
                    End Try
                    Activdoc = AcadApp.ActiveDocument

                Catch
                    GoTo KonecZagruzki
                End Try
                Try
                    If AcadApp.GetState.IsQuiescent = False Then GoTo KonecZagruzki
                Catch ex As Exception
                End Try
            End If
            ' The flag is raised again while ComboBox14 and TextBox16 are synchronised with the
            ' drawing's custom properties.
            MASHMOZHNO = 1
            Dim sMashtab As String = ""
            Try
                sMashtab = ""
                ' GetCustomByKey fills sMashtab through its second argument. If the key is absent
                ' (Nothing) or the call throws, the current ComboBox14 text is stored as a new
                ' custom property. A stored value works the other way round and overrides the
                ' combo box.
                Activdoc.SummaryInfo.GetCustomByKey("Масштаб_ЛЭП_ПРО", sMashtab)
                If sMashtab = Nothing Then
                    Activdoc.SummaryInfo.AddCustomInfo("Масштаб_ЛЭП_ПРО", ComboBox14.Text)
                Else
                    ComboBox14.Text = sMashtab
                    ' Maps the selected index to MASHTAB: 0→10, 1→5, 2→2, 3→1, 4→0.5, 5→0.2. For
                    ' example, a stored text matching item 3 gives MASHTAB = 1. A text that
                    ' selects none of indices 0 to 5 leaves MASHTAB unchanged.
                    If ComboBox14.SelectedIndex = 0 Then MASHTAB = 10
                    If ComboBox14.SelectedIndex = 1 Then MASHTAB = 5
                    If ComboBox14.SelectedIndex = 2 Then MASHTAB = 2
                    If ComboBox14.SelectedIndex = 3 Then MASHTAB = 1
                    If ComboBox14.SelectedIndex = 4 Then MASHTAB = 0.5
                    If ComboBox14.SelectedIndex = 5 Then MASHTAB = 0.2
                End If
            Catch ex As Exception

                ' Any error while reading the scale adds the property with the current ComboBox14
                ' text. The AddCustomInfo here is not inside a Try of its own, so a second failure
                ' here ends the surrounding Try.
                Activdoc.SummaryInfo.AddCustomInfo("Масштаб_ЛЭП_ПРО", ComboBox14.Text)
            End Try
            Try
                Dim s As String = ""
                ' The coefficient is stored in the drawing with a decimal point and shown in
                ' TextBox16 with a comma. For example, "1,5" in the box is written as "1.5", and a
                ' stored "1.5" is shown as "1,5".
                Activdoc.SummaryInfo.GetCustomByKey("Коэффициент_ЛЭП_ПРО", s)
                If s = Nothing Then
                    Activdoc.SummaryInfo.AddCustomInfo("Коэффициент_ЛЭП_ПРО", TextBox16.Text.Replace(",", "."))
                Else
                    TextBox16.Text = s.Replace(".", ",")
                End If
            Catch ex As Exception
                Activdoc.SummaryInfo.AddCustomInfo("Коэффициент_ЛЭП_ПРО", TextBox16.Text.Replace(",", "."))
            End Try
            MASHMOZHNO = 0
            Dim STILL As String = ""
            ' Clears DataGridView22 and hides its column 1. The support restore below shows the
            ' column again only if a stored support carries its own line list.
            DataGridView22.RowCount = 0
            DataGridView22.Columns(1).Visible = False
            Try
                ' The property holds one or more line builds separated by "$", each with fields
                ' separated by "^". The first build is used by default. A missing key or any later
                ' error in this block goes to the Catch at the end, which jumps to KonecZagruzki.
                Activdoc.SummaryInfo.GetCustomByKey("Построение_TALRIVIO", STILL)
                Dim mass As String() = STILL.Split("$")
                STILL = mass(0)
                If My.Settings.ПоследняяЛиния <> "0" Then
                    For ii = 0 To mass.Length - 1

                        Dim massssss As String() = mass(ii).Split("^")

                        ' When ПоследняяЛиния is set, the first build whose field 1 equals it
                        ' replaces the default build. A build with no "^" has no field 1, so the
                        ' index throws and the whole restore ends.
                        If massssss(1) = My.Settings.ПоследняяЛиния Then
                            STILL = mass(ii)
                            Exit For
                        End If
                    Next
                End If
                Dim massrez As String() = STILL.Split("^")
                ' A build must have at least 9 fields (0 to 8). A shorter one ends the restore
                ' before any control is changed.
                If massrez.Length < 9 Then GoTo KonecZagruzki
                Try
                    ' The optional tenth field holds "*"-separated parts. Only a first part of
                    ' exactly "0" gives BLOCK2023 = 0; any other first part gives 1. A build with
                    ' 9 fields gives 0.
                    If massrez.Length = 10 Then

                        Dim massbl As String() = massrez(9).Split("*")
                        If massbl(0) = "0" Then BLOCK2023 = 0 Else BLOCK2023 = 1
                    Else
                        BLOCK2023 = 0
                    End If
                Catch ex As Exception
                End Try

                ' VLN stays 1 for the whole restore and is reset to 0 at KonecZagruzki, on every
                ' path out of this method.
                VLN = 1
                ' The stored line type must already be an item of ComboBox1, filled from the base
                ' form above. Otherwise the restore stops, leaving only the combo defaults set.
                If ComboBox1.Items.Contains(massrez(0)) Then ComboBox1.Text = massrez(0) Else GoTo KonecZagruzki
                TextBox1.Text = massrez(1)
                ПрефОоры.Text = massrez(3)
                Dim AnNapr As Integer = 0
                Dim ProverkaKol As Integer = 0
                Try
                    ' Field 4 has two formats. With "x((" it describes a single row: it is split
                    ' on "x", "((" is removed from both parts, part 1 goes to column 0 and part 0
                    ' to column 1. For example, "10x((A" gives "A" in column 0 and "10" in column
                    ' 1. Any other "x" in the text splits it further.
                    If massrez(4).Contains("x((") = True Then
                        Dim massf As String() = massrez(4).Split("x")
                        Dim dg As DataGridViewComboBoxCell = DataGridView2(0, 0)
                        Dim dg1 As DataGridViewComboBoxCell = DataGridView2(1, 0)
                        If dg.Items.Contains(massf(1).Replace("((", "")) Then DataGridView2(0, 0).Value = massf(1).Replace("((", "")
                        If dg1.Items.Contains(massf(0).Replace("((", "")) Then DataGridView2(1, 0).Value = massf(0).Replace("((", "")
                        ' AnNapr takes column 1 as an Integer. A non-numeric value throws, which
                        ' skips the empty-cell check below and leaves ProverkaKol at 0.
                        AnNapr = DataGridView2(1, 0).Value
                    Else

                        ' Without "x((", field 4 lists one column-0 value per row, separated by
                        ' "*". For example, "a*b*c" on a grid with one row adds two copies of row
                        ' 0 and updates the tab caption to show 3 rows.
                        Dim massf As String() = massrez(4).Split("*")
                        For ii = 0 To massf.Length - 1
                            ' Row 0 always exists, so only later indices past the last row add a
                            ' row. A row is added only while ComboBox1 has text, and AddCopy(0)
                            ' gives the new row row 0's cell setup, including its combo items.
                            If ii <> 0 And ii > DataGridView2.RowCount - 1 Then
                                Try

                                    If ComboBox1.Text <> "" Then
                                        DataGridView2.Rows.AddCopy(0)
                                        TabControl3.TabPages(0).Text = "Провод/Кабель (" + CStr(DataGridView2.Rows.Count) + " шт.)"
                                    End If
                                Catch
                                End Try

                            End If


                            Dim dg As DataGridViewComboBoxCell = DataGridView2(0, ii)
                            ' A value is written only if it is one of the cell's combo items.
                            ' Assigning an unknown value to a combo-box cell raises a DataGridView
                            ' error, so unknown values are skipped and the cell keeps what it had.
                            If (dg.Items.Contains(massf(ii))) = True Then
                                DataGridView2.Item(0, ii).Value = massf(ii)

                            End If
                        Next
                    End If
                    DataGridView2.ClearSelection()
                    DataGridView2.CurrentCell = Nothing
                    If DataGridView2.Visible = True Then
                        For i = 0 To DataGridView2.RowCount - 1
                            ' ProverkaKol is 1 if any column-0 cell of the visible wire grid is
                            ' empty or Nothing. It changes how the support quantity strings are
                            ' built below.
                            If DataGridView2.Item(0, i).Value = "" Or DataGridView2.Item(0, i).Value = Nothing Then ProverkaKol = 1
                        Next
                    End If
                Catch ex As Exception
                End Try
                Try
                    ' Field 5 is split on "*". Part 0 ("0" to "3") selects ComboBox7. With exactly
                    ' 15 parts, parts 1 to 14 fill DLINAPROLET(0) to (13) in order. A conversion
                    ' failure stops the copy at that index, and later indices keep their defaults.
                    Dim massiv As String() = massrez(5).Split("*")
                    If massiv.Length = 15 Then
                        If massiv(0) = "0" Then ComboBox7.SelectedIndex = 0
                        If massiv(0) = "1" Then ComboBox7.SelectedIndex = 1
                        If massiv(0) = "2" Then ComboBox7.SelectedIndex = 2
                        If massiv(0) = "3" Then ComboBox7.SelectedIndex = 3
                        Try
                            DLINAPROLET(0) = CDbl(massiv(1))
                            DLINAPROLET(1) = CDbl(massiv(2))
                            DLINAPROLET(2) = CDbl(massiv(3))
                            DLINAPROLET(3) = CDbl(massiv(4))
                            DLINAPROLET(4) = CDbl(massiv(5))
                            DLINAPROLET(5) = CDbl(massiv(6))
                            DLINAPROLET(6) = CDbl(massiv(7))
                            DLINAPROLET(7) = CDbl(massiv(8))
                            DLINAPROLET(8) = CDbl(massiv(9))
                            DLINAPROLET(9) = CDbl(massiv(10))
                            DLINAPROLET(10) = CDbl(massiv(11))
                            DLINAPROLET(11) = CDbl(massiv(12))
                            DLINAPROLET(12) = CDbl(massiv(13))
                            DLINAPROLET(13) = CDbl(massiv(14))
                        Catch ex As Exception

                        End Try
                    Else
                        ' In any other layout, part 1 is copied to every slot except 11 and 12,
                        ' which are reset to 20 and 0. For example, "2*35" selects index 2 and
                        ' sets slots 0 to 10 and 13 to 35.
                        If massiv(0) = "0" Then ComboBox7.SelectedIndex = 0
                        If massiv(0) = "1" Then ComboBox7.SelectedIndex = 1
                        If massiv(0) = "2" Then ComboBox7.SelectedIndex = 2
                        If massiv(0) = "3" Then ComboBox7.SelectedIndex = 3
                        Try
                            DLINAPROLET(0) = CDbl(massiv(1))
                            DLINAPROLET(1) = CDbl(massiv(1))
                            DLINAPROLET(2) = CDbl(massiv(1))
                            DLINAPROLET(3) = CDbl(massiv(1))
                            DLINAPROLET(4) = CDbl(massiv(1))
                            DLINAPROLET(5) = CDbl(massiv(1))
                            DLINAPROLET(6) = CDbl(massiv(1))
                            DLINAPROLET(7) = CDbl(massiv(1))
                            DLINAPROLET(8) = CDbl(massiv(1))
                            DLINAPROLET(9) = CDbl(massiv(1))
                            DLINAPROLET(10) = CDbl(massiv(1))
                            DLINAPROLET(11) = 20
                            DLINAPROLET(12) = 0
                            DLINAPROLET(13) = CDbl(massiv(1))
                        Catch ex As Exception
                        End Try
                    End If
                    ' A non-zero DLINAPROLET(13) is shown as the single span, for example "L=40
                    ' м". If it is zero, the button turns red when any of slots 0 to 9 is zero;
                    ' otherwise it stays black with the other text.
                    If DLINAPROLET(13) = 0 Then
                        If DLINAPROLET(0) = 0 Or DLINAPROLET(1) = 0 Or DLINAPROLET(2) = 0 Or DLINAPROLET(3) = 0 Or DLINAPROLET(4) = 0 Or DLINAPROLET(5) = 0 Or DLINAPROLET(6) = 0 Or _
                            DLINAPROLET(7) = 0 Or DLINAPROLET(8) = 0 Or DLINAPROLET(9) = 0 Then
                            Button10.Text = "НЕ уст-о!"
                            Button10.ForeColor = Color.Red
                        Else
                            Button10.Text = "Разные!"
                            Button10.ForeColor = Color.Black
                        End If
                    Else
                        Button10.Text = "L=" + CStr(DLINAPROLET(13)) + " м"
                        Button10.ForeColor = Color.Black
                    End If

                Catch ex As Exception
                End Try

                Try
                    If massrez(6) <> "" Then
                        ' Field 6 lists supports separated by "#", each with parts separated by
                        ' "@". The inline note gives the part order. An empty field 6 skips this
                        ' block, so MassivOpor, МаркаОпоры and PRODOLZHIT are left as they were.
                        Dim MMM As String() = massrez(6).Split("#")
                        Try ' ОБнуление массива значений опор

                            МаркаОпоры.Items.Clear()

                            ' Clears all 201×28 cells of MassivOpor before refilling. Columns that
                            ' are never assigned below therefore read as "".
                            For s = 0 To 200
                                For ss = 0 To 27
                                    MassivOpor(s, ss) = ""
                                Next
                            Next
                        Catch ex As Exception
                        End Try

                        ' Slots 0 to 3 are kept for the four fixed support codes below. Any other
                        ' code takes the next free slot, starting at 4.
                        Dim N As Integer = 4 'Нумерация опор при создании новой

                        Dim r As Integer = 0
                        For ss = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1
                            Dim Raschet As String = ""
                            ' Only the text of column 3 before the first "+" is compared. For
                            ' example, "2+1" compares as "2".
                            If Первоначальная_База.DataGridView3(3, ss).Value.Contains("+") = False Then
                                Raschet = Первоначальная_База.DataGridView3(3, ss).Value
                            Else
                                Dim vv As String() = Первоначальная_База.DataGridView3(3, ss).Value.Split("+")
                                Raschet = vv(0)
                            End If

                            ' When column 1 is hidden, a base row matches if Raschet equals the
                            ' number of wire rows as text. When column 1 is visible, it matches if
                            ' Raschet equals AnNapr as a number. VB's Or evaluates both sides, so
                            ' CDbl(Raschet) runs on every row, and a non-numeric value throws and
                            ' ends the whole field-6 block.
                            If (((Raschet) = CStr(DataGridView2.RowCount)) And DataGridView2.Columns(1).Visible = False) Or _
                                ((CDbl(Raschet) = AnNapr And DataGridView2.Columns(1).Visible = True)) Then

                                For j = 0 To MMM.Length - 1 ' перебираем опоры в базе
                                    Dim MMM1 As String() = MMM(j).Split("@") ' Опора ; Код Опоры ; Номер Опоры в линии ; Назначение Опоры ; Длина пролета ; Расчетный пролет ; углы

                                    Try
                                        ' Part 6 holds the supports' line list, with "&" used in
                                        ' place of "^". The r flag means only the first support
                                        ' with a non-empty part 6 builds DataGridView22, and only
                                        ' once for the whole field.
                                        If MMM1(6) <> "" And r = 0 Then

                                            MMM1(6) = MMM1(6).Replace("&", "^")

                                            Dim m As String() = MMM1(6).Split("^")

                                            For MM = 0 To m.Length - 1
                                                Dim tt As String() = m(MM).Split("*")
                                                If MM = 0 Then

                                                    For i = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                                                        ' For the first line, RowCount is held at 1 while
                                                        ' every DataGridView5 entry (column 1, a space, then
                                                        ' column 2) is added to the combo items of cell
                                                        ' (0,0). Each later line is an AddCopy of row 0 and
                                                        ' so gets the same item list.
                                                        DataGridView22.RowCount = 1
                                                        Try
                                                            Dim rrr1 As DataGridViewComboBoxCell = DataGridView22(0, 0)
                                                            rrr1.Items.Add(Первоначальная_База.DataGridView5(1, i).Value + " " + Первоначальная_База.DataGridView5(2, i).Value)
                                                        Catch ex As Exception
                                                        End Try
                                                    Next
                                                Else
                                                    ' The first "*"-separated token of each line goes
                                                    ' into column 0. A token missing from the cell's
                                                    ' items raises an error that is caught here, and the
                                                    ' cell is left empty.
                                                    DataGridView22.Rows.AddCopy(0)

                                                End If
                                                Try
                                                    DataGridView22(0, MM).Value = tt(0) ' Перебираем числа для каждой отдельно взятой линии
                                                Catch ex As Exception
                                                End Try

                                            Next

                                            ' The caption's word form depends on the row count: 0
                                            ' rows, 1 row, 2 to 4 rows, and 5 or more rows each
                                            ' have their own text.
                                            If DataGridView22.Rows.Count = 0 Then TabControl3.TabPages(1).Text = "Добавить"
                                            If DataGridView22.Rows.Count = 1 Then TabControl3.TabPages(1).Text = "+ " + CStr(DataGridView22.Rows.Count) + " линия"
                                            If DataGridView22.Rows.Count > 1 And DataGridView22.Rows.Count < 5 Then TabControl3.TabPages(1).Text = "+ " + CStr(DataGridView22.Rows.Count) + " линии"
                                            If DataGridView22.Rows.Count > 4 Then TabControl3.TabPages(1).Text = "+ " + CStr(DataGridView22.Rows.Count) + " линий"

                                            r = 1
                                            DataGridView22.ClearSelection()
                                            DataGridView22.CurrentCell = Nothing
                                            DataGridView22.Columns(1).Visible = True
                                        End If
                                    Catch
                                    End Try

                                    ' Only supports with exactly 8 parts are matched. Both the
                                    ' name (part 0 against column 1) and part 7 (against column
                                    ' 11) must equal the base row.
                                    If MMM1.Length = 8 Then
                                        If MMM1(0) = Первоначальная_База.DataGridView3.Item(1, ss).Value And Первоначальная_База.DataGridView3.Item(11, ss).Value = MMM1(7) Then ' Если совпадают пролеты и страна то 
                                            МаркаОпоры.Items.Add(Первоначальная_База.DataGridView3.Item(1, ss).Value) ' Новое закидываем в комбомарка

                                            Dim xxx As Integer = 100
                                            Dim sss As Integer = 0
                                            ' The codes ОП, ОУП, ОУА and ОА always go to slots 0
                                            ' to 3, so a later support with the same code
                                            ' overwrites its slot. Other codes take N, and N then
                                            ' increases by one.
                                            If MMM1(3) = "ОП" Then xxx = 0
                                            If MMM1(3) = "ОУП" Then xxx = 1
                                            If MMM1(3) = "ОУА" Then xxx = 2
                                            If MMM1(3) = "ОА" Then xxx = 3
                                            If xxx <> 100 Then sss = xxx Else sss = N : N = N + 1
                                            MassivOpor(sss, 0) = Первоначальная_База.DataGridView3.Item(1, ss).Value
                                            MassivOpor(sss, 1) = Первоначальная_База.DataGridView3.Item(2, ss).Value
                                            MassivOpor(sss, 2) = Первоначальная_База.DataGridView3.Item(3, ss).Value
                                            MassivOpor(sss, 3) = Первоначальная_База.DataGridView3.Item(5, ss).Value
                                            MassivOpor(sss, 4) = Первоначальная_База.DataGridView3.Item(8, ss).Value
                                            MassivOpor(sss, 14) = MMM1(2)
                                            MassivOpor(sss, 5) = MMM1(1)
                                            MassivOpor(sss, 10) = MMM1(1)


                                            ' Columns 12, 4 and 5 of the base row each hold
                                            ' "^"-separated lists. Part 2 of the support,
                                            ' converted implicitly to an Integer, picks the entry
                                            ' of column 4 to use.
                                            Dim m As String() = Первоначальная_База.DataGridView3.Item(12, ss).Value.Split("^")
                                            Dim k As String() = Первоначальная_База.DataGridView3.Item(4, ss).Value.Split("^")
                                            Dim kk As String() = Первоначальная_База.DataGridView3.Item(5, ss).Value.Split("^")

                                            Try
                                                ' kkk must have at least two "*" parts for the maker
                                                ' field. If part 2 is not a valid index, or the
                                                ' entry is too short, the Catch uses entry 0 of
                                                ' column 4 instead.
                                                Dim kkk As String() = k(MMM1(2)).Split("*")
                                                marcaOPOR = kkk(0)
                                                zavodOPOR = kkk(1)
                                                ' When some wire cell is empty, the quantity is
                                                ' forced to "0" and the list from column 12 is left
                                                ' off. Otherwise the first entries of columns 5 and
                                                ' 12 are appended. Columns 24 to 26, and column 17
                                                ' below, copy column 6.
                                                If ProverkaKol = 1 Then

                                                    MassivOpor(sss, 6) = k(MMM1(2)) + "*0*шт."
                                                    MassivOpor(sss, 24) = MassivOpor(sss, 6)
                                                    MassivOpor(sss, 25) = MassivOpor(sss, 6)
                                                    MassivOpor(sss, 26) = MassivOpor(sss, 6)
                                                Else
                                                    MassivOpor(sss, 6) = k(MMM1(2)) + "*" + kk(0) + "*шт.*" + m(0)
                                                    MassivOpor(sss, 24) = MassivOpor(sss, 6)
                                                    MassivOpor(sss, 25) = MassivOpor(sss, 6)
                                                    MassivOpor(sss, 26) = MassivOpor(sss, 6)
                                                End If
                                            Catch ex As Exception
                                                ' The Catch always builds the full form with kk(0)
                                                ' and m(0), even when ProverkaKol is 1.
                                                Dim kkk As String() = k(0).Split("*")
                                                marcaOPOR = kkk(0)
                                                zavodOPOR = kkk(1)
                                                MassivOpor(sss, 6) = k(0) + "*" + kk(0) + "*шт.*" + m(0)
                                                MassivOpor(sss, 24) = MassivOpor(sss, 6)
                                                MassivOpor(sss, 25) = MassivOpor(sss, 6)
                                                MassivOpor(sss, 26) = MassivOpor(sss, 6)
                                            End Try
                                            Dim kol As Integer = 0
                                            Try
                                                Dim par As String() = m(0).Split("*")
                                                ' kol counts the groups of three in m(0)'s
                                                ' "*"-separated parts, plus one. CInt rounds the
                                                ' result. For example, 6 parts give 6/3+1 = 3, 7
                                                ' parts give 3.33 → 3, and 8 parts give 3.67 → 4.
                                                kol = CInt((par.Length / 3) + 1)
                                            Catch ex As Exception
                                            End Try
                                            MassivOpor(sss, 7) = Первоначальная_База.DataGridView3.Item(15, ss).Value 'расстояние от угла до опоры по трассе
                                            MassivOpor(sss, 8) = Первоначальная_База.DataGridView3.Item(16, ss).Value + Первоначальная_База.DataGridView3.Item(24, ss).Value
                                            MassivOpor(sss, 9) = MMM1(5).Replace("&", "^")
                                            MassivOpor(sss, 11) = Первоначальная_База.DataGridView3.Item(18, ss).Value
                                            MassivOpor(sss, 12) = Первоначальная_База.DataGridView3.Item(19, ss).Value
                                            MassivOpor(sss, 13) = MMM1(6).Replace("&", "^")
                                            MassivOpor(sss, 16) = MMM1(4)
                                            MassivOpor(sss, 17) = MassivOpor(sss, 6)
                                            MassivOpor(sss, 18) = Первоначальная_База.DataGridView3.Item(11, ss).Value
                                            MassivOpor(sss, 19) = ""
                                            MassivOpor(sss, 20) = ""
                                            MassivOpor(sss, 21) = ""
                                            ' Columns 19 to 21 are filled only when column 12
                                            ' holds exactly six "^"-separated entries. Otherwise
                                            ' they stay "".
                                            If m.Length = 6 Then
                                                MassivOpor(sss, 19) = m(4)
                                                If m(5) <> "" Then
                                                    Dim TEST As String() = m(5).Split("*")
                                                    ' If m(5) does not have kol "*"-separated parts, a
                                                    ' leading "*" is added. For example, with kol = 3,
                                                    ' "a*b" is stored as "*a*b", while "a*b*c" is stored
                                                    ' unchanged.
                                                    If TEST.Length <> kol Then
                                                        MassivOpor(sss, 20) = "*" + m(5)
                                                        MassivOpor(sss, 21) = "*" + m(5)
                                                    Else
                                                        MassivOpor(sss, 20) = m(5)
                                                        MassivOpor(sss, 21) = m(5)
                                                    End If
                                                Else
                                                    MassivOpor(sss, 20) = ""
                                                    MassivOpor(sss, 21) = ""
                                                End If

                                            End If
                                            Try
                                                ' Column 22 comes from base column 23 when that
                                                ' holds "0", "1" or "2". For DBNull or an empty
                                                ' value, it is derived from column 2: text
                                                ' containing "концев" gives "2", text containing
                                                ' "анкер" gives "1", and anything else gives "0".
                                                ' Since the "концев" test runs last, it wins when
                                                ' both words appear. Any other value leaves the cell
                                                ' "".
                                                If Первоначальная_База.DataGridView3.Item(23, ss).Value IsNot DBNull.Value Then
                                                    If Первоначальная_База.DataGridView3.Item(23, ss).Value = "" Then
                                                        MassivOpor(sss, 22) = "0"
                                                        If Первоначальная_База.DataGridView3.Item(2, ss).Value.ToLower.Contains("анкер") = True Then MassivOpor(sss, 22) = "1"
                                                        If Первоначальная_База.DataGridView3.Item(2, ss).Value.ToLower.Contains("концев") = True Then MassivOpor(sss, 22) = "2"
                                                    Else
                                                        If Первоначальная_База.DataGridView3.Item(23, ss).Value = "0" Then MassivOpor(sss, 22) = "0"
                                                        If Первоначальная_База.DataGridView3.Item(23, ss).Value = "1" Then MassivOpor(sss, 22) = "1"
                                                        If Первоначальная_База.DataGridView3.Item(23, ss).Value = "2" Then MassivOpor(sss, 22) = "2"
                                                    End If
                                                Else
                                                    MassivOpor(sss, 22) = "0"
                                                    If Первоначальная_База.DataGridView3.Item(2, ss).Value.ToLower.Contains("анкер") = True Then MassivOpor(sss, 22) = "1"
                                                    If Первоначальная_База.DataGridView3.Item(2, ss).Value.ToLower.Contains("концев") = True Then MassivOpor(sss, 22) = "2"
                                                End If
                                            Catch
                                            End Try
                                            Try
                                                ' Column 27 is taken from base column 22 only when
                                                ' that is neither DBNull nor empty; otherwise it
                                                ' stays "" from the clearing above.
                                                If Первоначальная_База.DataGridView3.Item(22, ss).Value IsNot DBNull.Value Then
                                                    If Первоначальная_База.DataGridView3.Item(22, ss).Value <> "" Then MassivOpor(sss, 27) = Первоначальная_База.DataGridView3.Item(22, ss).Value
                                                End If
                                            Catch ex As Exception
                                            End Try

                                            ' Leaves the support loop. A base row therefore fills
                                            ' at most one slot, but the outer loop still goes on
                                            ' to the next base row.
                                            Exit For
                                        End If
                                    End If 'Длина массива Мма опоры
                                Next
                            End If
                        Next

                        Dim SpisokN1 As String = "" 'Линия 1
                        Dim ss1 As String = ""

                        ' Joins column 0 of every wire row with ";" and removes the trailing
                        ' separator. For example, rows "A" and "B" give "A;B".
                        For ii = 0 To DataGridView2.RowCount - 1
                            SpisokN1 = SpisokN1 + DataGridView2.Item(0, ii).Value + ";"

                        Next
                        If SpisokN1.EndsWith(";") = True Then SpisokN1 = SpisokN1.Remove(SpisokN1.Length - 1, 1)


                        Try
                            If SpisokN1 <> "" Then OSNOPORIProvod(SpisokN1, ss1) 'Процедура заполняет MessivOpor()
                        Catch ex As Exception
                        End Try

                        ' PRODOLZHIT is set to 1 only when the support block got this far without
                        ' an exception.
                        PRODOLZHIT = 1

                    End If

                Catch ex As Exception
                End Try
                Try
                    ' Field 7 is split on "*" and is used only with at least five parts. A part-0
                    ' value other than "0" ticks CheckBox1. Part 1 picks ComboBox10 index 0 to 2.
                    ' Part 2 picks ComboBox11: "0" gives 0 and anything else gives 1. Part 3 is
                    ' the text of TextBox11.
                    Dim MasPrRef As String() = massrez(7).Split("*")
                    If MasPrRef.Length >= 5 Then
                        If MasPrRef(0) = "0" Then CheckBox1.Checked = False Else CheckBox1.Checked = True
                        If MasPrRef(1) = "0" Then ComboBox10.SelectedIndex = 0
                        If MasPrRef(1) = "1" Then ComboBox10.SelectedIndex = 1
                        If MasPrRef(1) = "2" Then ComboBox10.SelectedIndex = 2
                        If MasPrRef(2) = "0" Then ComboBox11.SelectedIndex = 0 Else ComboBox11.SelectedIndex = 1
                        TextBox11.Text = MasPrRef(3)
                        Try

                            ' Part 4 is one or two digits. The first digit picks ComboBox8. The
                            ' second picks ComboBox21 through an implicit conversion, and a single
                            ' digit resets ComboBox21 to 0. For example, "12" gives ComboBox8
                            ' index 1 and ComboBox21 index 2.
                            If MasPrRef(4).Length = 1 Then
                                If MasPrRef(4) = "0" Then ComboBox8.SelectedIndex = 0
                                If MasPrRef(4) = "1" Then ComboBox8.SelectedIndex = 1
                                If MasPrRef(4) = "2" Then ComboBox8.SelectedIndex = 2
                                ComboBox21.SelectedIndex = 0
                            Else
                                If MasPrRef(4).Length = 2 Then
                                    If MasPrRef(4).Substring(0, 1) = "0" Then ComboBox8.SelectedIndex = 0
                                    If MasPrRef(4).Substring(0, 1) = "1" Then ComboBox8.SelectedIndex = 1
                                    If MasPrRef(4).Substring(0, 1) = "2" Then ComboBox8.SelectedIndex = 2
                                    ComboBox21.SelectedIndex = MasPrRef(4).Substring(1, 1)
                                End If
                            End If
                        Catch
                        End Try


                    End If
                    ' The sixth part is applied only when TabControl3 has exactly three pages and
                    ' the value is already an item of ComboBox19.
                    If MasPrRef.Length = 6 Then
                        If TabControl3.TabPages.Count = 3 Then
                            If MasPrRef(5) <> "" Then
                                If ComboBox19.Items.Contains(MasPrRef(5)) Then
                                    ComboBox19.Text = MasPrRef(5)
                                End If
                            End If
                        End If
                    End If
                Catch
                End Try
                Try
                    ' Field 8 without "*" is a bare ComboBox2 index ("0" to "2") and clears the
                    ' four MAScolor entries. With "*", part 0 is the index and part 1 fills
                    ' TextBox12. Only a field of exactly six parts copies parts 2 to 5 into
                    ' MAScolor(0..3, 1).
                    Dim yy As String() = massrez(8).Split("*") 'Оформление

                    If yy.Length = 1 Then
                        If massrez(8) = "0" Then ComboBox2.SelectedIndex = 0
                        If massrez(8) = "1" Then ComboBox2.SelectedIndex = 1
                        If massrez(8) = "2" Then ComboBox2.SelectedIndex = 2
                        MAScolor(0, 1) = ""
                        MAScolor(1, 1) = ""
                        MAScolor(2, 1) = ""
                        MAScolor(3, 1) = ""
                    Else
                        If yy(0) = "0" Then ComboBox2.SelectedIndex = 0
                        If yy(0) = "1" Then ComboBox2.SelectedIndex = 1
                        If yy(0) = "2" Then ComboBox2.SelectedIndex = 2

                        TextBox12.Text = yy(1)

                        If yy.Length = 6 Then
                            If yy(2) = "" Then
                                MAScolor(0, 1) = ""
                            Else
                                MAScolor(0, 1) = yy(2)
                            End If
                            If yy(3) = "" Then
                                MAScolor(1, 1) = ""
                            Else
                                MAScolor(1, 1) = yy(3)
                            End If
                            If yy(4) = "" Then
                                MAScolor(2, 1) = ""
                            Else
                                MAScolor(2, 1) = yy(4)
                            End If
                            If yy(5) = "" Then
                                MAScolor(3, 1) = ""
                            Else
                                MAScolor(3, 1) = yy(5)
                            End If
                        End If
                    End If
                    ' Whatever field 8 held, ComboBox20 is cleared and then set back to index 0.
                    ComboBox20.Text = Nothing
                    ComboBox20.SelectedIndex = 0

                Catch ex As Exception

                End Try
                Try
                    ' VVV passes 1 when the wire grid shows column 1, the single-row "x((" layout,
                    ' and 0 otherwise.
                    Dim VVV As Integer = 0
                    If DataGridView2.Columns(1).Visible = True Then VVV = 1
                    VINOSKA100(DataGridView2, ComboBox1.Text, VVV)
                Catch
                End Try

            Catch
                ' Any exception not caught by an inner Try, including a missing custom property or
                ' a short field list, ends the drawing restore here.
                GoTo KonecZagruzki
            End Try
            ' Recomputes Button10 from the final DLINAPROLET values. This also covers a field 5
            ' that failed before its own button update. It runs only when the restore reached this
            ' point without jumping.
            If DLINAPROLET(13) = 0 Then
                If DLINAPROLET(0) = 0 Or DLINAPROLET(1) = 0 Or DLINAPROLET(2) = 0 Or DLINAPROLET(3) = 0 Or DLINAPROLET(4) = 0 Or DLINAPROLET(5) = 0 Or DLINAPROLET(6) = 0 Or _
                    DLINAPROLET(7) = 0 Or DLINAPROLET(8) = 0 Or DLINAPROLET(9) = 0 Then
                    Button10.Text = "НЕ уст-о!"
                    Button10.ForeColor = Color.Red
                Else
                    Button10.Text = "Разные!"
                    Button10.ForeColor = Color.Black
                End If
            Else
                Button10.Text = "L=" + CStr(DLINAPROLET(13)) + " м"
                Button10.ForeColor = Color.Black
            End If
        Catch ex As Exception
        End Try

' Every path ends here, whether the load finished normally or jumped because no application, no
' document, a busy state or an unusable stored build was found.
KonecZagruzki:
        VLN = 0
        ' The window title names the CAD application matching progIDstr. A progIDstr matching none
        ' of the four leaves the title unchanged.
        If progIDstr = "AutoCAD.Application" Then Text = "ЛЭП ПРО (AutoCAD)"
        If progIDstr = "NanoCAD.Application" Then Text = "ЛЭП ПРО (NanoCAD)"
        If progIDstr = "BricscadApp.AcadApplication" Then Text = "ЛЭП ПРО (BricsCAD)"
        If progIDstr = "ZWCAD.Application" Then Text = "ЛЭП ПРО (ZWCAD)"

    End Sub
End Class

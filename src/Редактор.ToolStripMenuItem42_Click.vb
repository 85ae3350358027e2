' Writes the edited rows of DataGridView1 back to the blocks of the active drawing in AutoCAD,
' NanoCAD or BricsCAD, driven through late-bound COM. First it checks that the chosen CAD is
' running and idle and that Activdoc is still open, then asks for confirmation and syncs two
' document custom properties with Form1's controls. It starts the background thread Task_A and
' watches F2's visibility both to begin and to detect cancellation. For each checked, visible row
' whose column 3 is yellow, it finds the block by handle and rewrites its attributes, dynamic
' properties and layer, then marks the row as written. Rows whose handles no longer resolve are
' removed, and their count is reported; every exit path jumps to Konec for cleanup.
Imports System.Threading
Imports System.Runtime.InteropServices

Partial Public Class Редактор
    Inherits System.Windows.Forms.Form

    Private Sub ToolStripMenuItem42_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem42.Click

        ' KOL counts pending rows whose block handle no longer resolves in the drawing; it picks
        ' the final message and the number shown in it.
        Dim KOL = 0
        ' kost becomes the number of pending rows and sets the progress bar's maximum; kk1 is the
        ' counter of the bounded wait loop.
        Dim kost = 0, kk1 = 0
        ' koff is held at 1 for the whole command and set back to 0 after Konec.
        koff = 1
        '*****************************************
        If progIDstr = "AutoCAD.Application" Then
            Try
                ' GetActiveObject attaches to a CAD instance that is already running; it fails
                ' when none is registered, which is treated as "not running".
                AcadApp = Marshal.GetActiveObject(progIDstr)
                AcadApp.Visible = True
            Catch
                MsgBox("Не запущен AutoCAD!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo Konec
            End Try
            Try

                ' A non-quiescent state means the CAD is in the middle of a command; writing then
                ' is refused. If the state query itself throws, the error is swallowed and the
                ' check is skipped.
                If AcadApp.GetAcadState.IsQuiescent = False Then

                    MsgBox("AutoCAD занят!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    GoTo Konec
                End If
            Catch ex As Exception

            End Try
        End If
        '*****************************************
        If progIDstr = "NanoCAD.Application" Then
            Try
                AcadApp = Marshal.GetActiveObject(progIDstr)

            Catch
                MsgBox("Не запущен NanoCAD!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo Konec
            End Try
            Try

                ' NanoCAD is queried through GetState, while the AutoCAD and BricsCAD branches use
                ' GetAcadState.
                If AcadApp.GetState.IsQuiescent = False Then

                    MsgBox("NanoCAD занят!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    GoTo Konec
                End If
            Catch ex As Exception

            End Try
        End If
        '*****************************************
        If progIDstr = "BricscadApp.AcadApplication" Then
            Try
                AcadApp = Marshal.GetActiveObject(progIDstr)

            Catch
                MsgBox("Не запущен BricsCAD!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo Konec
            End Try
            Try

                If AcadApp.GetAcadState.IsQuiescent = False Then

                    MsgBox("BricsCAD занят!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    GoTo Konec
                End If
            Catch ex As Exception

            End Try
        End If
        '*****************************************
        Try

            ' A failed Activate is taken to mean the drawing was closed. The file name in the
            ' message is the form caption with its fixed prefix removed.
            Activdoc.Activate()

        Catch ex As Exception
            MsgBox("Файл: " + Text.Replace("Редактор трассы для файла: ", "") + " - ЗАКРЫТ!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
            GoTo Konec
        End Try
        '******************************************
        Dim Otvet = MsgBox("Вы уверены, что хотите сохранить" + vbCr + "изменения в ФАЙЛ???", MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question + TopMostMsg, "Сообщение")
        '******************************************
        If Otvet = vbNo Or Otvet = vbCancel Or Otvet = vbAbort Or Otvet = vbIgnore Then

        Else
            ' MASHMOZHNO stays at 1 only while ComboBox14 and TextBox16 are loaded from the
            ' drawing, and is reset to 0 right after.
            Form1.MASHMOZHNO = 1
            Try
                Dim Zeil As String = ""
                ' Reads the scale stored in the drawing into ComboBox14. If the property is absent
                ' and the read throws, the Catch writes the combo's current text into the drawing
                ' instead, so the property exists afterwards.
                Activdoc.SummaryInfo.GetCustomByKey("Масштаб_ЛЭП_ПРО", Zeil)
                Form1.ComboBox14.Text = Zeil
                ' The selected index maps to MASHTAB as follows: 0→10, 1→5, 2→2, 3→1, 4→0.5,
                ' 5→0.2. Text that matches no item leaves MASHTAB unchanged.
                If Form1.ComboBox14.SelectedIndex = 0 Then Form1.MASHTAB = 10
                If Form1.ComboBox14.SelectedIndex = 1 Then Form1.MASHTAB = 5
                If Form1.ComboBox14.SelectedIndex = 2 Then Form1.MASHTAB = 2
                If Form1.ComboBox14.SelectedIndex = 3 Then Form1.MASHTAB = 1
                If Form1.ComboBox14.SelectedIndex = 4 Then Form1.MASHTAB = 0.5
                If Form1.ComboBox14.SelectedIndex = 5 Then Form1.MASHTAB = 0.2

            Catch ex As Exception
                Activdoc.SummaryInfo.AddCustomInfo("Масштаб_ЛЭП_ПРО", Form1.ComboBox14.Text)

            End Try
            Try
                Dim Zeil As String = ""
                Activdoc.SummaryInfo.GetCustomByKey("Коэффициент_ЛЭП_ПРО", Zeil)

                Form1.TextBox16.Text = Zeil.Replace(".", ",")

            Catch ex As Exception

                Activdoc.SummaryInfo.AddCustomInfo("Коэффициент_ЛЭП_ПРО", Form1.TextBox16.Text.Replace(",", "."))

            End Try
            Form1.MASHMOZHNO = 0

            Try
                For i = 0 To DataGridView1.Rows.Count - 1

                    ' A row counts as pending when column 1 is checked, the row is visible and
                    ' column 3 is yellow. The same test selects rows in the write loop and the
                    ' removal loop, and the write loop turns column 3 white, which makes this test
                    ' false for that row afterwards.
                    If DataGridView1.Item(1, i).Value = True And DataGridView1.Rows(i).Visible = True And DataGridView1.Item(3, i).Style.BackColor = Color.Yellow Then kost = kost + 1
                Next
            Catch ex As Exception

            End Try
            ToolStripProgressBar1.Visible = True
            ToolStripProgressBar1.Minimum = 0
            ToolStripProgressBar1.Maximum = kost
            ToolStripProgressBar1.Value = 0
            ToolStripProgressBar1.Step = 1
            ' F2 is cleared before the thread starts. The wait loop below therefore cannot see an
            ' earlier window, and F2's visibility can serve as the cancel signal.
            F2 = Nothing
            trd = New Threading.Thread(AddressOf Task_A)

            trd.IsBackground = True
            ' The apartment state has to be set before Start, because it cannot be changed once
            ' the thread is running.
            trd.SetApartmentState(ApartmentState.STA)
            trd.Start()
            Try

                ' Busy-waits until F2 exists and is visible. While F2 is Nothing, the access
                ' throws and is swallowed, so the iteration count is the only limit on the wait.
                For kk1 = 0 To 10000000

                    Try

                        If F2.Visible = True Then Exit For

                    Catch ex As Exception

                    End Try
                Next
            Catch
            End Try
            Try
                Dim nn
                nn = Nothing
                For i = 0 To DataGridView1.Rows.Count - 1

                    Try
                        ' Once F2 has appeared and is then hidden, the run is treated as
                        ' cancelled. Rows already written stay written, and the rest are left
                        ' yellow.
                        If F2.Visible = False Then
                            Try

                                ' rng.Next(2000, 2000) returns 2000, because Random.Next returns
                                ' its lower bound when both bounds are equal. The height is
                                ' likewise 100.
                                Dim Oard1 As New ToastForm(rng.Next(2000, 2000), "ОТМЕНЕНО!!!") With {.Height = rng.Next(100, 100)}

                                Oard1.Show()
                            Catch ex As Exception

                            End Try
                            GoTo Konec

                        End If
                    Catch ex As Exception

                    End Try


                    If DataGridView1.Item(1, i).Value = True And DataGridView1.Rows(i).Visible = True And DataGridView1.Item(3, i).Style.BackColor = Color.Yellow Then
                        ' The progress bar steps once per pending row, matching the kost maximum
                        ' even when a row later fails.
                        ToolStripProgressBar1.PerformStep()
                        Try
                            '*******************************************
                            If progIDstr = "AutoCAD.Application" Then
                                Try

                                    ' Idle state is checked again before each row, so a user
                                    ' command started mid-run stops the loop through Konec.
                                    If AcadApp.GetAcadState.IsQuiescent = False Then

                                        MsgBox("AutoCAD занят!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                        GoTo Konec
                                    End If
                                Catch ex As Exception

                                End Try
                            End If
                            '*******************************************
                            If progIDstr = "NanoCAD.Application" Then
                                Try

                                    If AcadApp.GetState.IsQuiescent = False Then

                                        MsgBox("NanoCAD занят!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                        GoTo Konec
                                    End If
                                Catch ex As Exception

                                End Try
                            End If
                            '*******************************************

                            If progIDstr = "BricscadApp.AcadApplication" Then
                                Try

                                    If AcadApp.GetAcadState.IsQuiescent = False Then

                                        MsgBox("BricsCAD занят!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                        GoTo Konec
                                    End If
                                Catch ex As Exception

                                End Try
                            End If
                            '*******************************************

                            nn = Activdoc.HandleToObject(DataGridView1.Item(0, i).Value)

                        Catch
                            ' When the handle in column 0 no longer resolves, column 0 is painted
                            ' black and column 3 stays yellow. The removal loop later deletes
                            ' exactly such rows.
                            DataGridView1.Item(0, i).Style.BackColor = Color.Black
                            KOL = KOL + 1
                            Continue For
                        End Try

                        Dim atributesnn = nn.GetAttributes
                        Dim dynam = nn.GetDynamicBlockProperties
                        Try
                            ' Blocks tagged as the 2023 support are written entirely by
                            ' SOHRANENIE2023. Exit Try skips the rest of this Try, including
                            ' Update, but the row still gets its tooltips and turns white below.
                            If DataGridView1.Item(0, i).Tag = "Блок_ЛЭП_ПРО_Опора2023" Then SOHRANENIE2023(i, nn) : Exit Try
                            Dim iz As Integer = 0
                            Dim qzf As String = ""
                            Try
                                ' Takes the text after the first "\P" paragraph break in attribute
                                ' 1; for example, "{\LВЛ5}\P120" gives "120". If it differs from
                                ' column 10, iz is set, and IZMGEO then updates the dynamic
                                ' geometry.
                                qzf = atributesnn(1).TextString.ToString.Remove(0, atributesnn(1).TextString.ToString.IndexOf("\P") + 2)
                                If qzf <> DataGridView1.Item(10, i).Value Then iz = 1
                            Catch ex As Exception

                            End Try
                            ' Rebuilds attribute 1 as MText: an underlined column 2 + column 3, a
                            ' paragraph break, then column 10. For example, "ВЛ", "5" and "120"
                            ' give "{\LВЛ5}\P120".
                            atributesnn(1).TextString = "{\L" + DataGridView1.Item(2, i).Value + CStr(DataGridView1.Item(3, i).Value) + "}\P" + DataGridView1.Item(10, i).Value

                            atributesnn(2).TextString = DataGridView1.Item(8, i).Value
                            atributesnn(3).TextString = DataGridView1.Item(13, i).Value
                            Try
                                If progIDstr = "AutoCAD.Application" Then
                                    If Form1.CheckBox11.Checked = True Then
                                        If DataGridView1.Item(7, i).Value = "Ответвительная линия" Then

                                            ' This applies only in AutoCAD with CheckBox11 on and
                                            ' a branch line. For column 3 "12-3" and attribute 5
                                            ' "L1=45", the result is "L3=45". If there is no "=",
                                            ' Remove(0, -1) throws and attribute 5 is left
                                            ' unchanged.
                                            Dim sss = CStr(DataGridView1.Item(3, i).Value).Split("-")
                                            If sss.Length = 2 Then
                                                Dim io3 = atributesnn(5).TextString.ToString.IndexOf("=")
                                                atributesnn(5).TextString = "L" + sss(1) + atributesnn(5).TextString.ToString.Remove(0, io3)
                                            End If

                                        End If
                                    End If

                                End If
                            Catch ex As Exception

                            End Try
                            Try
                                If iz = 1 Then IZMGEO(i, dynam)
                            Catch ex As Exception

                            End Try

                            ' A column 9 value containing "х(" is written to attribute 0 as it is.
                            ' Otherwise it is built through Form1.OBRVIN and VINOSKAOB1.
                            If DataGridView1.Item(9, i).Value.ToString.Contains("х(") Then
                                atributesnn(0).TextString = DataGridView1.Item(9, i).Value
                            Else
                                Try
                                    Dim HHT = ""
                                    Form1.OBRVIN(atributesnn, atributesnn(2).TextString, HHT)
                                    Dim pppl = ""

                                    Form1.VINOSKAOB1(DataGridView1.Item(9, i).Value.ToString, pppl, atributesnn(2).TextString)
                                    atributesnn(0).TextString = pppl
                                Catch ex As Exception

                                End Try
                                ' This second pass feeds the HHT text from OBRVIN into VINOSKAOB1.
                                ' When it succeeds, its result replaces the one from the first
                                ' pass.
                                Try

                                    Dim HHT = ""
                                    Form1.OBRVIN(atributesnn, atributesnn(2).TextString, HHT)
                                    Dim pppl = ""

                                    Form1.VINOSKAOB1(HHT, pppl, atributesnn(2).TextString)
                                    atributesnn(0).TextString = pppl
                                Catch ex As Exception

                                End Try
                            End If
                            Try

                                Dim gfhgdh1 As Double = 0
                                Dim gfhgdh2 As Double = 0
                                If progIDstr = "NanoCAD.Application" Or progIDstr = "AutoCAD.Application" Then
                                    ' The gap between insertion point and alignment point of
                                    ' attributes 0 and 5 is a planar Euclidean distance here.
                                    ' BricsCAD uses only the X difference.
                                    gfhgdh1 = Math.Sqrt((atributesnn(0).InsertionPoint(0) - atributesnn(0).TextAlignmentPoint(0)) * (atributesnn(0).InsertionPoint(0) - atributesnn(0).TextAlignmentPoint(0)) + (atributesnn(0).InsertionPoint(1) - atributesnn(0).TextAlignmentPoint(1)) * (atributesnn(0).InsertionPoint(1) - atributesnn(0).TextAlignmentPoint(1)))
                                    gfhgdh2 = Math.Sqrt((atributesnn(5).InsertionPoint(0) - atributesnn(5).TextAlignmentPoint(0)) * (atributesnn(5).InsertionPoint(0) - atributesnn(5).TextAlignmentPoint(0)) + (atributesnn(5).InsertionPoint(1) - atributesnn(5).TextAlignmentPoint(1)) * (atributesnn(5).InsertionPoint(1) - atributesnn(5).TextAlignmentPoint(1)))

                                End If
                                If progIDstr = "BricscadApp.AcadApplication" Then
                                    gfhgdh1 = Math.Abs(atributesnn(0).InsertionPoint(0) - atributesnn(0).TextAlignmentPoint(0))
                                    gfhgdh2 = Math.Abs(atributesnn(5).InsertionPoint(0) - atributesnn(5).TextAlignmentPoint(0))

                                End If

                                ' When both attributes are hidden, a fixed 15 is used. When only
                                ' one is hidden, it contributes 0, so the visible one decides.
                                If atributesnn(0).invisible = True And atributesnn(5).invisible = True Then
                                    gfhgdh1 = 15
                                    gfhgdh2 = 15
                                Else
                                    If atributesnn(0).invisible = True Then gfhgdh1 = 0
                                    If atributesnn(5).invisible = True Then gfhgdh2 = 0
                                End If

                                ' The larger gap, doubled, goes to dynamic property 9, and
                                ' property 7 gets half of that. Gaps of 12 and 8 give 24 and 12;
                                ' two hidden attributes give 30 and 15.
                                If gfhgdh1 > gfhgdh2 Then

                                    dynam(9).value = gfhgdh1 * 2
                                    dynam(7).value = dynam(9).value / 2
                                Else
                                    dynam(9).value = gfhgdh2 * 2
                                    dynam(7).value = dynam(9).value / 2
                                End If

                            Catch ex As Exception

                            End Try
                            atributesnn(4).TextString = DataGridView1.Item(4, i).Value
                            Try

                                ' Layers.Add makes sure the column-5 layer exists, with commas
                                ' replaced by points, and the block is moved to it (TextBox1 is
                                ' the number filter's "От опоры №").
                                Dim sloy = Activdoc.Layers.Add(DataGridView1.Item(5, i).Value.ToString.Replace(",", "."))
                                nn.Layer = sloy.Name

                            Catch ex As Exception
                                Try
                                    ' If Layers.Add fails, it falls back to assigning the name
                                    ' directly. That works only if the layer already exists.
                                    nn.Layer = DataGridView1.Item(5, i).Value.ToString.Replace(",", ".")
                                Catch
                                End Try
                            End Try
                            Try
                                ' Attributes 17 and 16 take the Tag objects of columns 11 and 13,
                                ' not their displayed values.
                                atributesnn(17).TextString = DataGridView1.Item(11, i).Tag
                                atributesnn(16).TextString = DataGridView1.Item(13, i).Tag
                            Catch ex As Exception

                            End Try
                            ' Attributes 7 to 9, 11 and 13 are written only when progIDstr is one
                            ' of the three supported CAD identifiers; both branches write the same
                            ' cells.
                            If progIDstr = "AutoCAD.Application" Then
                                atributesnn(11).TextString = DataGridView1.Item(24, i).Value
                                atributesnn(7).TextString = DataGridView1.Item(18, i).Value
                                atributesnn(8).TextString = DataGridView1.Item(19, i).Value
                                atributesnn(9).TextString = DataGridView1.Item(21, i).Value
                                atributesnn(13).TextString = DataGridView1.Item(19, i).Tag
                            End If
                            If progIDstr = "NanoCAD.Application" Or progIDstr = "BricscadApp.AcadApplication" Then
                                atributesnn(11).TextString = DataGridView1.Item(24, i).Value
                                atributesnn(7).TextString = DataGridView1.Item(18, i).Value
                                atributesnn(8).TextString = DataGridView1.Item(19, i).Value
                                atributesnn(9).TextString = DataGridView1.Item(21, i).Value
                                atributesnn(13).TextString = DataGridView1.Item(19, i).Tag
                            End If
                            Try
                                ' Column 29 takes column 12's value, and column 17's tooltip is
                                ' set to "Открыть"; a failure here does not stop the row.
                                DataGridView1.Item(29, i).Value = DataGridView1.Item(12, i).Value
                                DataGridView1.Item(17, i).ToolTipText = "Открыть"
                            Catch ex As Exception

                            End Try
                            Try
                                ' Column 19 holds "^"-separated entries of "*"-separated fields.
                                ' The first entry whose type is 1ф, 3ф or 3м supplies fields 1 and
                                ' 2 to attributes 10 and 12; for example, "3ф*A*B" gives "A" and
                                ' "B". An entry with fewer fields throws, and the rest of the scan
                                ' is skipped.
                                Dim str As String() = DataGridView1.Item(19, i).Value.ToString.Split("^")
                                For ii = 0 To str.Length - 1
                                    Dim str1 As String() = str(ii).ToString.Split("*")
                                    If str1(0) = "1ф" Or str1(0) = "3ф" Or str1(0) = "3м" Then
                                        If progIDstr = "AutoCAD.Application" Then
                                            atributesnn(10).TextString = str1(1)
                                            atributesnn(12).TextString = str1(2)
                                        End If
                                        If progIDstr = "NanoCAD.Application" Or progIDstr = "BricscadApp.AcadApplication" Then
                                            atributesnn(10).TextString = str1(1)
                                            atributesnn(12).TextString = str1(2)
                                        End If
                                        Exit For
                                    End If
                                Next
                            Catch ex As Exception

                            End Try
                            ' Update redraws the block. Any earlier uncaught error in the row
                            ' skips it, and the row then stays yellow and is not marked written.
                            nn.Update()

                        Catch ex As Exception
                            ' A row whose write failed skips the tooltips and keeps its yellow
                            ' column 3, so it is still pending on the next run.
                            Continue For
                        End Try


                        Try

                            ' Each tooltip records the value now written to the drawing, prefixed
                            ' "На трассе:".
                            DataGridView1.Item(2, i).ToolTipText = "На трассе: " + DataGridView1.Item(2, i).Value
                            DataGridView1.Item(3, i).ToolTipText = "На трассе: " + DataGridView1.Item(3, i).Value
                            DataGridView1.Item(4, i).ToolTipText = "На трассе: " + DataGridView1.Item(4, i).Value
                            DataGridView1.Item(5, i).ToolTipText = "На трассе: " + DataGridView1.Item(5, i).Value
                            DataGridView1.Item(6, i).ToolTipText = "На трассе: " + DataGridView1.Item(6, i).Value
                            DataGridView1.Item(7, i).ToolTipText = "На трассе: " + DataGridView1.Item(7, i).Value
                            DataGridView1.Item(8, i).ToolTipText = "На трассе: " + DataGridView1.Item(8, i).Value
                            DataGridView1.Item(9, i).ToolTipText = "На трассе: " + DataGridView1.Item(9, i).Value
                            DataGridView1.Item(10, i).ToolTipText = "На трассе: " + DataGridView1.Item(10, i).Value
                            DataGridView1.Item(11, i).ToolTipText = "На трассе: " + DataGridView1.Item(11, i).Value
                            DataGridView1.Item(12, i).ToolTipText = "На трассе: " + DataGridView1.Item(12, i).Value
                            DataGridView1.Item(13, i).ToolTipText = "На трассе: " + DataGridView1.Item(13, i).Value
                            DataGridView1.Item(14, i).ToolTipText = "На трассе: " + DataGridView1.Item(14, i).Value
                            DataGridView1.Item(15, i).ToolTipText = "На трассе: " + DataGridView1.Item(15, i).Value
                            DataGridView1.Item(16, i).ToolTipText = "На трассе: " + DataGridView1.Item(16, i).Value
                            DataGridView1.Item(17, i).ToolTipText = "Соответствует!!!"



                            ' Columns 18, 19 and 21 are copied into 20, 22 and 23, and the tags of
                            ' 19, 11 and 13 into 22, 12 and 14. This keeps a copy of what was just
                            ' written next to the editable cells.
                            DataGridView1.Item(20, i).Value = DataGridView1.Item(18, i).Value
                            DataGridView1.Item(22, i).Value = DataGridView1.Item(19, i).Value
                            DataGridView1.Item(23, i).Value = DataGridView1.Item(21, i).Value

                            DataGridView1.Item(22, i).Tag = DataGridView1.Item(19, i).Tag
                            DataGridView1.Item(12, i).Tag = DataGridView1.Item(11, i).Tag
                            DataGridView1.Item(14, i).Tag = DataGridView1.Item(13, i).Tag
                            DataGridView1.Item(24, i).ToolTipText = "На трассе: " + DataGridView1.Item(24, i).Value

                        Catch ex As Exception

                        End Try
                        Try
                            ' Moving CurrentCell scrolls the grid to the row just written. White
                            ' column 3 marks the row as written.
                            DataGridView1.CurrentCell = DataGridView1.Item(3, i)
                            DataGridView1.Item(3, i).Style.BackColor = Color.White

                        Catch ex As Exception

                        End Try
                    End If
                Next
                Try
                    For i = 0 To DataGridView1.Rows.Count - 1

                        If DataGridView1.Item(1, i).Value = True And DataGridView1.Rows(i).Visible = True And DataGridView1.Item(3, i).Style.BackColor = Color.Yellow Then

                            ' Only pending rows with a black column 0 are deleted; these are the
                            ' rows whose handle failed in the write loop.
                            If DataGridView1.Item(0, i).Style.BackColor = Color.Black Then 'Remove Row(i)
                                DataGridView1.Rows.Remove(DataGridView1.Rows(i))
                                ' Removing a row shifts every later index down. Setting i to -1
                                ' makes Next restart the scan from row 0, so a row that slides
                                ' into position i is not skipped.
                                i = -1

                            End If
                        End If

                    Next
                Catch ex As Exception

                End Try
                If KOL = 0 Then

                    Try
                        Dim Oard1 As New ToastForm(rng.Next(2000, 2000), "Команда выполнена успешно!!!") With {.Height = rng.Next(100, 100)}

                        Oard1.Show()
                    Catch ex As Exception

                    End Try
                Else
                    ' The count shown is KOL, the number of rows whose blocks were not found in
                    ' the drawing.
                    MsgBox("Команда выполнена УСПЕШНО!!!" + vbCr + "(Из файла было удалено опор -" & KOL & "шт.)", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")

                End If
            Catch
            End Try
        End If
        '*******************************************
Konec:
        Try
            ' Stops the Task_A thread. On early exits trd may be unset or already finished, and
            ' the error is swallowed.
            trd.Abort()

        Catch
        End Try
        ' The progress bar is hidden and reset whether the run completed, was cancelled or was
        ' refused.
        ToolStripProgressBar1.Visible = False
        ToolStripProgressBar1.Value = 0

        koff = 0
    End Sub


End Class

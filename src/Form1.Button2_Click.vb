' Handles a button that attaches to a running AutoCAD, NanoCAD or BricsCAD session picked by
' progIDstr, opens the Редактор_линий dialog, and then works on the line records kept in the
' drawing's custom property "Построение_TALRIVIO". After the dialog closes, LINIAVIB and imaLINIA
' choose one of three paths. With LINIAVIB = 2, the property is rewritten to hold only the named
' records, or emptied when no name is given. With LINIAVIB = 1, one line's record is parsed field
' by field into the form's combo boxes, grids and text boxes, and into the shared arrays
' DLINAPROLET, MassivOpor and MAScolor, using the catalog grids on Первоначальная_База for support
' data. Failures either jump to label 999 or are swallowed by a Try, and VLN is reset to 0 however
' the method leaves.
Imports System.Net.Mail
Imports Newtonsoft.Json
Imports System.Drawing.Drawing2D
Imports System.Math
Imports DocumentFormat.OpenXml
Imports DocumentFormat.OpenXml.Packaging
Imports A = DocumentFormat.OpenXml.Drawing
Imports DW = DocumentFormat.OpenXml.Drawing.Wordprocessing
Imports PIC = DocumentFormat.OpenXml.Drawing.Pictures
Imports System.Xml.Serialization
Imports System.Data.SqlServerCe
Imports System.Data.OleDb

Partial Public Class Form1
    Inherits Form



    ''' <summary>
    ''' The outer Try catches anything not handled further in, and label 999 sits at the end of that
    ''' Try, so every GoTo 999 lands just before the final reset of VLN.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Try
            '---------------------------------------------------------------
            VIB = 0
            ' LINIAVIB and imaLINIA are cleared before the dialog. If nothing changes them,
            ' LINIAVIB stays 0 and none of the three branches below runs, so the click ends after
            ' the CAD checks.
            imaLINIA = ""
            LINIAVIB = 0
            '---------------------------------------------------------------
            If progIDstr = "AutoCAD.Application" Then
                'создаем обьект чертежа
                Try
                    ' GetActiveObject binds only to an instance that is already running under
                    ' progIDstr. If binding, reading ActiveDocument or setting Visible fails, the
                    ' message is shown and the click ends before anything else happens.
                    AcadApp = Marshal.GetActiveObject(progIDstr)
                    'обьект открытый чертеж
                    Activdoc = AcadApp.ActiveDocument
                    AcadApp.Visible = True
                Catch

                    MsgBox("Не запущен AutoCAD!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    GoTo 999
                End Try


                Try
                    ' IsQuiescent is False while the CAD is busy, which stops the click. An
                    ' exception from the state query itself is swallowed, so a failed query lets
                    ' the click go on as if the CAD were idle.
                    If AcadApp.GetAcadState.IsQuiescent = False Then
                        'если занята то ошибку
                        MsgBox("AutoCAD занят!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                        GoTo 999
                    End If
                Catch ex As Exception
                End Try
            End If

            '------------------------------------------------------------
            If progIDstr = "NanoCAD.Application" Then
                'создаем обьект чертежа
                Try
                    AcadApp = Marshal.GetActiveObject(progIDstr)
                    'обьект открытый чертеж
                    Activdoc = AcadApp.ActiveDocument
                    AcadApp.Visible = True
                Catch

                    MsgBox("Не запущен NanoCAD!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    GoTo 999
                End Try


                Try
                    ' NanoCAD's state is read through GetState instead of GetAcadState. Otherwise
                    ' this check works as in the AutoCAD branch.
                    If AcadApp.GetState.IsQuiescent = False Then
                        'если занята то ошибку
                        MsgBox("NanoCAD занят!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                        GoTo 999
                    End If
                Catch ex As Exception
                End Try
            End If

            '-----------------------------------------------
            If progIDstr = "BricscadApp.AcadApplication" Then
                'создаем обьект чертежа
                Try
                    ' BricsCAD goes through the same calls as AutoCAD, GetAcadState included. Only
                    ' the progIDstr value and the message text differ.
                    AcadApp = Marshal.GetActiveObject(progIDstr)
                    'обьект открытый чертеж
                    Activdoc = AcadApp.ActiveDocument
                    AcadApp.Visible = True
                Catch

                    MsgBox("Не запущен BricsCAD!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    GoTo 999
                End Try


                Try
                    If AcadApp.GetAcadState.IsQuiescent = False Then
                        'если занята то ошибку
                        MsgBox("BricsCAD занят!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                        GoTo 999
                    End If
                Catch ex As Exception
                End Try
            End If
            '--------------------------------------------------------------
            Dim redaktor As New Редактор_линий
            ' The dialog result is not checked. What follows depends only on LINIAVIB and imaLINIA
            ' as they stand when ShowDialog returns.
            If redaktor.ShowDialog() = DialogResult.OK Then
            End If
            '-----------------------------------------------
            If LINIAVIB = 2 And imaLINIA <> "" Then
                Try
                    Try
                        ' Activate throws if the drawing captured above has been closed since.
                        ' That is reported and the click ends before the property is read or
                        ' written.
                        Activdoc.Activate()
                    Catch exS As System.Exception
                        MsgBox("Файл был ЗАКРЫТ!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                        GoTo 999
                    End Try
                    Dim yy As String
                    yy = ""
                    '..............................................................
                    Activdoc.SummaryInfo.GetCustomByKey("Построение_TALRIVIO", yy)
                    '# код из видео
                    '1-Получаем содержимое свойства
                    Dim razdelenie2() As String = Split(yy, "$")
                    '1-Код который убирает из свойства нужную линию ПОЛНОСТЬЮ
                    Dim massivizmen() As String = Split(imaLINIA, "^")
                    ' imaLINIA may carry several line names separated by "^". imalinii is the last
                    ' index of that list, so a single name gives 0.
                    Dim imalinii As Integer = massivizmen.Length - 1
                    Dim vitalik As String = ""
                    ' Records named in imaLINIA are kept, not dropped. For each name, in the order
                    ' given, every record whose field 1 equals it is appended to vitalik, joined
                    ' by "$". Example: property "x^L1^a$y^L2^b$z^L3^c" with imaLINIA "L3^L1" gives
                    ' "z^L3^c$x^L1^a". A name listed twice copies its record twice.
                    For i = 0 To imalinii
                        For k = 0 To razdelenie2.Length - 1
                            ' A record with no "^" has no field 1, so the index below throws. This
                            ' includes the single empty piece that Split returns for an empty
                            ' property. The outer Catch swallows the exception, so the property
                            ' stays unchanged and no toast is shown.
                            Dim razdelenie3() As String = Split(razdelenie2(k), "^")
                            If razdelenie3(1) = massivizmen(i) Then
                                ' The first match starts the string without a separator, so
                                ' vitalik never begins with "$". It stays empty when no record
                                ' matches, and the empty value is then written back.
                                If vitalik = "" Then vitalik = razdelenie2(k) Else vitalik = vitalik & "$" & razdelenie2(k)

                            End If

                        Next

                    Next

                    Try
                        ' If SetCustomByKey fails, for example because the drawing has no such key
                        ' yet, the value is added with AddCustomInfo. Either way the property ends
                        ' up holding vitalik.
                        Activdoc.SummaryInfo.SetCustomByKey("Построение_TALRIVIO", vitalik)
                    Catch ex As Exception
                        Activdoc.SummaryInfo.AddCustomInfo("Построение_TALRIVIO", vitalik)
                    End Try
                    Try
                        ' Random.Next with equal lower and upper bounds returns that bound, so
                        ' this toast always gets 2000 and a height of 100. A failure while showing
                        ' it is ignored and does not undo the property write.
                        Dim infoToEditor2 As New ToastForm(rng.Next(2000, 2000), "Команда выполнена УСПЕШНО!!!") With {.Height = rng.Next(100, 100)}
                        infoToEditor2.Show()
                    Catch exS As System.Exception
                    End Try
                    '# код из видео
                Catch exS As System.Exception

                End Try
            End If
            '----------------------------------------------------------------
            If LINIAVIB = 2 And imaLINIA = "" Then
                Try
                    Try
                        ' The same closed-drawing check as in the filtering branch runs here. The
                        ' property is not touched when the drawing is gone.
                        Activdoc.Activate()
                    Catch exS As System.Exception
                        MsgBox("Файл был ЗАКРЫТ!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                        GoTo 999
                    End Try
                    ' With LINIAVIB = 2 and no names, the property is overwritten with an empty
                    ' string, which removes every stored line record. The same set-or-add fallback
                    ' as above is used.
                    Dim vital3 As String = ""
                    Try
                        Activdoc.SummaryInfo.SetCustomByKey("Построение_TALRIVIO", vital3)
                    Catch ex As Exception
                        Activdoc.SummaryInfo.AddCustomInfo("Построение_TALRIVIO", vital3)
                    End Try
                    Try
                        Dim infoToEditor4 As New ToastForm(rng.Next(2000, 2000), "Команда выполнена УСПЕШНО!!!") With {.Height = rng.Next(100, 100)}
                        infoToEditor4.Show()
                    Catch ex As Exception
                    End Try
                Catch ex As Exception

                End Try

            End If
            '-----------------------------------------------------------
            '-----------------------------------------------
            If LINIAVIB = 1 And imaLINIA <> "" Then
                Try
                    ' Defaults are set before parsing. Any field that the record lacks or that
                    ' fails to parse then leaves these controls at index 0, or 2 for ComboBox2,
                    ' instead of values from a line loaded earlier.
                    ComboBox1.Text = Nothing
                    ComboBox2.SelectedIndex = 2
                    ComboBox7.SelectedIndex = 0
                    ComboBox8.SelectedIndex = 0
                    ComboBox21.SelectedIndex = 0
                    ComboBox10.SelectedIndex = 0
                    ComboBox11.SelectedIndex = 0
                    Try
                        Activdoc.Activate()
                    Catch exS As System.Exception
                        MsgBox("Файл был ЗАКРЫТ!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                        GoTo 999
                    End Try
                    Dim yy As String
                    yy = ""
                    Dim zaprosvStroki As String
                    zaprosvStroki = ""
                    ' The extra-lines tab and DataGridView22 are reset here. They are refilled
                    ' below only when a support entry carries extra line data.
                    TabControl3.TabPages(1).Text = "Добавить"
                    TabControl3.SelectedIndex = 0
                    DataGridView22.RowCount = 0
                    DataGridView22.Columns(1).Visible = False
                    Try
                        '....................................................
                        Activdoc.SummaryInfo.GetCustomByKey("Построение_TALRIVIO", yy)
                        ' The property "Построение_TALRIVIO" holds one record per line, separated by
                        ' "$". Fields inside a record are separated by "^". Field 1 is the line
                        ' name, and at least 9 fields are read below.
                        Dim razdelenie() As String = Split(yy, "$")
                        ' The loop does not stop at a match, so if several records share the name,
                        ' the last one is loaded. A record with no "^" makes the index throw, and
                        ' the Catch at the end of this block turns that into a jump to 999.
                        For i = 0 To razdelenie.Length - 1
                            Dim razdelenie2() As String = Split(razdelenie(i), "^")
                            If razdelenie2(1) = imaLINIA Then zaprosvStroki = razdelenie(i)
                        Next
                        If zaprosvStroki = "" Then GoTo 999

                        Dim razdelenie3() As String = Split(zaprosvStroki, "^")
                        ' No record for the name, or fewer than nine fields, ends the load. The
                        ' form is left with only the defaults set above.
                        If razdelenie3.Length < 9 Then GoTo 999
                        'Промежуточная опора
                        '----------------------------------------------------
                        Try
                            ' Field 9 is read only when the record has exactly DISTANCE fields.
                            ' Its first "*" part "0" gives BLOCK2023 = 0 and any other value gives
                            ' 1. Records of any other length get 0.
                            If razdelenie3.Length = DISTANCE Then
                                Dim razdelenie11() As String = Split(razdelenie3(9), "*")
                                If razdelenie11(0) = "0" Then BLOCK2023 = 0 Else BLOCK2023 = 1
                            Else
                                BLOCK2023 = 0
                            End If
                        Catch ex As Exception

                        End Try
                        '------------------------------------------------

                        VLN = 1
                        ' Field 0 must already be one of ComboBox1's items, otherwise loading
                        ' stops here. It has to be set first because the row-adding step below
                        ' checks that ComboBox1's text is not empty.
                        If ComboBox1.Items.Contains(razdelenie3(0)) Then ComboBox1.Text = razdelenie3(0) Else GoTo 999
                        TextBox1.Text = razdelenie3(1)

                        ПрефОоры.Text = razdelenie3(3)
                        Dim vart As Integer = 0
                        Try
                            ' Field 4 has two layouts. A value containing "x((" fills a single
                            ' row: Split on "x" sends the second part to column 0 and the first
                            ' part to column 1, each with "((" removed, and each is set only if
                            ' that cell's list contains it. Example: "3x((95" gives column 0 =
                            ' "95" and column 1 = "3".
                            If razdelenie3(4).Contains("x((") Then
                                Dim razdelenie13() As String = Split(razdelenie3(4), "x")
                                Dim combo3 As DataGridViewComboBoxCell
                                Dim combo4 As DataGridViewComboBoxCell
                                combo3 = DataGridView2.Item(0, 0)
                                combo4 = DataGridView2.Item(1, 0)
                                If combo3.Items.Contains(razdelenie13(1).Replace("((", "")) Then DataGridView2.Item(0, 0).Value = razdelenie13(1).Replace("((", "")
                                If combo4.Items.Contains(razdelenie13(0).Replace("((", "")) Then DataGridView2.Item(1, 0).Value = razdelenie13(0).Replace("((", "")
                                ' vart keeps column 1 of the first wire row as an Integer. The
                                ' support matching below compares catalog counts with vart when
                                ' that column is shown.
                                vart = DataGridView2.Item(1, 0).Value

                            Else
                                ' The other layout lists one column 0 value per row, separated by
                                ' "*". Rows after the first are copied from row 0 when the grid is
                                ' short, and the tab caption follows the count. Example: "A*B*C"
                                ' on a one-row grid adds two rows and shows "Провод/Кабель (3
                                ' шт.)".
                                Dim razdelenie13() As String = Split(razdelenie3(4), "*")
                                For iL = 0 To razdelenie13.Length - 1
                                    If iL <> 0 Then
                                        Try
                                            If ComboBox1.Text <> "" Then
                                                If DataGridView2.RowCount - 1 < iL Then
                                                    ' AddCopy(0) clones row 0, so every new row gets the
                                                    ' same combo cell list that row 0 offers. Row 0 must
                                                    ' exist before this point.
                                                    DataGridView2.Rows.AddCopy(0)
                                                    TabControl3.TabPages(0).Text = "Провод/Кабель (" & DataGridView2.Rows.Count & " шт.)"

                                                End If
                                            End If
                                        Catch ex As Exception

                                        End Try
                                    End If
                                    Dim combo5 As DataGridViewComboBoxCell
                                    combo5 = DataGridView2.Item(0, iL)
                                    ' A value missing from the cell's list is skipped and the cell
                                    ' keeps what it held. An unknown wire name therefore does not
                                    ' stop the load.
                                    If combo5.Items.Contains(razdelenie13(iL)) Then DataGridView2.Item(0, iL).Value = razdelenie13(iL)
                                Next
                                ' Rows beyond the number of values are removed from the end, so a
                                ' line with fewer wires than the previous one shrinks the grid to
                                ' match.
                                Do While DataGridView2.RowCount > razdelenie13.Length
                                    DataGridView2.Rows.RemoveAt(DataGridView2.RowCount - 1)
                                    TabControl3.TabPages(0).Text = "Провод/Кабель (" & DataGridView2.Rows.Count & " шт.)"
                                Loop
                            End If
                            ' Clearing the selection and the current cell leaves no row
                            ' highlighted after these edits made in code.
                            DataGridView2.ClearSelection()
                            DataGridView2.CurrentCell = Nothing
                        Catch ex As Exception

                        End Try

                        '...................................................
                        'Материал опор ,(отклонение****)-------------------------------------------------------
                        Try
                            ' Field 5 starts with the ComboBox7 index, "0" to "3". Any other value
                            ' leaves the default. A 15-part value then fills the DLINAPROLET slots
                            ' from its remaining parts.
                            Dim razdelenie14() As String = Split(razdelenie3(5), "*")
                            If razdelenie14.Length = 15 Then
                                If razdelenie14(0) = "0" Then ComboBox7.SelectedIndex = 0
                                If razdelenie14(0) = "1" Then ComboBox7.SelectedIndex = 1
                                If razdelenie14(0) = "2" Then ComboBox7.SelectedIndex = 2
                                If razdelenie14(0) = "3" Then ComboBox7.SelectedIndex = 3
                                Try
                                    DLINAPROLET(0) = razdelenie14(1)
                                    DLINAPROLET(1) = razdelenie14(2)
                                    DLINAPROLET(2) = razdelenie14(3)
                                    DLINAPROLET(3) = razdelenie14(4)
                                    DLINAPROLET(4) = razdelenie14(5)
                                    DLINAPROLET(5) = razdelenie14(6)
                                    DLINAPROLET(6) = razdelenie14(7)
                                    DLINAPROLET(7) = razdelenie14(8)
                                    DLINAPROLET(8) = razdelenie14(9)
                                    DLINAPROLET(9) = razdelenie14(DISTANCE)
                                    DLINAPROLET(DISTANCE) = razdelenie14(11)
                                    DLINAPROLET(11) = razdelenie14(12)
                                    DLINAPROLET(12) = razdelenie14(13)
                                    DLINAPROLET(13) = razdelenie14(14)
                                Catch ex As Exception

                                End Try
                            Else
                                ' Any other length is treated as a single span value. Part 1 is
                                ' copied into every slot except 11, which gets 20, and 12, which
                                ' gets 0. If part 1 is missing, the first assignment throws inside
                                ' the inner Try and DLINAPROLET keeps whatever it held before.
                                If razdelenie14(0) = "0" Then ComboBox7.SelectedIndex = 0
                                If razdelenie14(0) = "1" Then ComboBox7.SelectedIndex = 1
                                If razdelenie14(0) = "2" Then ComboBox7.SelectedIndex = 2
                                If razdelenie14(0) = "3" Then ComboBox7.SelectedIndex = 3
                                Try
                                    DLINAPROLET(0) = razdelenie14(1)
                                    DLINAPROLET(1) = razdelenie14(1)
                                    DLINAPROLET(2) = razdelenie14(1)
                                    DLINAPROLET(3) = razdelenie14(1)
                                    DLINAPROLET(4) = razdelenie14(1)
                                    DLINAPROLET(5) = razdelenie14(1)
                                    DLINAPROLET(6) = razdelenie14(1)
                                    DLINAPROLET(7) = razdelenie14(1)
                                    DLINAPROLET(8) = razdelenie14(1)
                                    DLINAPROLET(9) = razdelenie14(1)
                                    DLINAPROLET(DISTANCE) = razdelenie14(1)
                                    DLINAPROLET(11) = 20
                                    DLINAPROLET(12) = 0
                                    DLINAPROLET(13) = razdelenie14(1)
                                Catch ex As Exception

                                End Try
                            End If
                            ' Slot 13 decides the Button10 caption. A non-zero value is shown as a
                            ' length: a field "1*50" fills every slot but 11 and 12 with 50 and
                            ' shows "L=50 м". A zero value gives a red "НЕ уст-о!" if any of slots
                            ' 0 to 9 is also zero, otherwise a black "Разные!".
                            If DLINAPROLET(13) = 0 Then

                                If DLINAPROLET(0) = 0 Or DLINAPROLET(1) = 0 Or DLINAPROLET(2) = 0 Or DLINAPROLET(3) = 0 Or DLINAPROLET(4) = 0 Or DLINAPROLET(5) = 0 Or DLINAPROLET(6) = 0 Or DLINAPROLET(7) = 0 Or DLINAPROLET(8) = 0 Or DLINAPROLET(9) = 0 Then
                                    Button10.Text = "НЕ уст-о!"
                                    Button10.ForeColor = Color.Red
                                Else
                                    Button10.Text = "Разные!"
                                    Button10.ForeColor = Color.Black
                                End If
                            Else
                                Button10.Text = "L=" & DLINAPROLET(13) & " м"
                                Button10.ForeColor = Color.Black
                            End If

                        Catch ex As Exception

                        End Try


                        '-------------------------------------------------------------------------------------
                        'Марка,Кол-во,Назначение,Закрепление провода,vsp-----------------------------------
                        Try
                            ' Field 6 lists the supports used on the line as "#"-separated
                            ' entries, each made of "@"-separated parts. When the field is empty,
                            ' the Else branch only clears МаркаОпоры and MassivOpor.
                            If razdelenie3(6) <> "" Then
                                Dim razdelenie15() As String = Split(razdelenie3(6), "#")
                                Try
                                    МаркаОпоры.Items.Clear()
                                    ' MassivOpor is cleared over rows 0 to 200 and columns 0 to
                                    ' 27, so no slot keeps support data from a line loaded
                                    ' earlier.
                                    For kI = 0 To 200
                                        For kK = 0 To 27
                                            MassivOpor(kI, kK) = ""
                                        Next
                                    Next
                                Catch ex As Exception
                                End Try

                                ' Slots 0 to 3 of MassivOpor are kept for entries whose part 3 is
                                ' "ОП", "ОУП", "ОУА" or "ОА". Every other support takes the next
                                ' slot from 4 upward, counted by numberSH. proverkaKS lets the
                                ' DataGridView22 fill below run once per load.
                                Dim numberSH As Integer = 4
                                Dim proverkaKS = 0

                                For KJ = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1
                                    Dim posud As String = ""
                                    ' Each row of the catalog grid
                                    ' Первоначальная_База.DataGridView3 is tested in turn. Its
                                    ' column 3 holds a count, optionally followed by "+" and more
                                    ' text. Only the part before the first "+" is compared.
                                    If Первоначальная_База.DataGridView3.Item(3, KJ).Value.ToString.Contains("+") = False Then
                                        posud = Первоначальная_База.DataGridView3.Item(3, KJ).Value
                                    Else
                                        Dim razdposud() As String = Первоначальная_База.DataGridView3.Item(3, KJ).Value.ToString.Split("+")
                                        posud = razdposud(0)
                                    End If
                                    ' A catalog row is used when its count equals the number of
                                    ' DataGridView2 rows while that grid's column 1 is hidden, or
                                    ' equals vart while it is shown. Example: three wire rows with
                                    ' column 1 hidden select catalog rows whose column 3 is "3" or
                                    ' starts with "3+".
                                    If (posud = CStr(DataGridView2.RowCount) And DataGridView2.Columns(1).Visible = False) Or (posud = vart And DataGridView2.Columns(1).Visible = True) Then
                                        For kjJ = 0 To razdelenie15.Length - 1
                                            Dim razdelk() As String = Split(razdelenie15(kjJ), "@")
                                            Try
                                                If razdelk.Length = 8 Then
                                                    ' The first 8-part entry whose part 6 is not empty
                                                    ' fills DataGridView22. Any "&" becomes "^" before
                                                    ' the split, each "^" piece becomes one row, and the
                                                    ' text before its first "*" goes into column 0.
                                                    If razdelk(6) <> "" And proverkaKS = 0 Then
                                                        razdelk(6) = razdelk(6).Replace("&", "^")
                                                        Dim razdelk2() As String = Split(razdelk(6), "^")
                                                        For kK = 0 To razdelk2.Length - 1

                                                            Dim razdelk3() As String = Split(razdelk2(kK), "*")
                                                            If kK = 0 Then
                                                                ' Row 0's combo list is built from DataGridView5,
                                                                ' joining columns 1 and 2 with a space. Later rows
                                                                ' are copies of row 0 and so offer the same list.
                                                                For km = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                                                                    DataGridView22.RowCount = 1
                                                                    Try
                                                                        Dim combo As DataGridViewComboBoxCell
                                                                        combo = DataGridView22.Item(0, 0)

                                                                        combo.Items.Add(Первоначальная_База.DataGridView5.Item(1, km).Value.ToString & " " & Первоначальная_База.DataGridView5.Item(2, km).Value.ToString)
                                                                    Catch ex As Exception

                                                                    End Try
                                                                Next
                                                            Else
                                                                DataGridView22.Rows.AddCopy(0)
                                                            End If
                                                            Try
                                                                ' A piece whose text is not in the combo list makes
                                                                ' this assignment throw. The Catch skips it and
                                                                ' leaves that row's cell unset.
                                                                DataGridView22.Item(0, kK).Value = razdelk3(0)
                                                            Catch ex As Exception

                                                            End Try

                                                        Next
                                                        ' The caption follows Russian plural forms: 0 rows
                                                        ' show "Добавить", 1 gives "линия", 2 to 4 give
                                                        ' "линии", and 5 or more give "линий". Example:
                                                        ' three pieces give "+ 3 линии".
                                                        If DataGridView22.Rows.Count = 0 Then TabControl3.TabPages(1).Text = "Добавить"
                                                        If DataGridView22.Rows.Count = 1 Then TabControl3.TabPages(1).Text = "+ " & DataGridView22.Rows.Count & " линия"
                                                        If DataGridView22.Rows.Count > 1 And DataGridView22.Rows.Count < 5 Then TabControl3.TabPages(1).Text = "+ " & DataGridView22.Rows.Count & " линии"
                                                        If DataGridView22.Rows.Count > 4 Then TabControl3.TabPages(1).Text = "+ " & DataGridView22.Rows.Count & " линий"
                                                        proverkaKS = 1
                                                        DataGridView22.ClearSelection()
                                                        DataGridView22.CurrentCell = Nothing
                                                        ' proverkaKS = 1 stops later entries and later
                                                        ' catalog rows from refilling the grid. Column 1 of
                                                        ' DataGridView22 is shown only after it has been
                                                        ' filled.
                                                        DataGridView22.Columns(1).Visible = True
                                                    End If
                                                End If
                                            Catch ex As Exception

                                            End Try

                                            ' proverka becomes 0 when DataGridView2 is visible and
                                            ' any of its rows has an empty column 0. It then
                                            ' selects the shorter form of the slot 6 text below.
                                            Dim proverka = 1
                                            If DataGridView2.Visible = True Then
                                                For kjJK = 0 To DataGridView2.RowCount - 1
                                                    If DataGridView2.Item(0, kjJK).Value = "" Then
                                                        proverka = 0

                                                    End If
                                                Next
                                            End If

                                            If razdelk.Length = 8 Then
                                                ' An 8-part entry applies to this catalog row only
                                                ' when part 0 equals the catalog name in column 1
                                                ' and part 7 equals column 11. The name is then
                                                ' added to МаркаОпоры and a slot is filled.
                                                If (razdelk(0) = Первоначальная_База.DataGridView3.Item(1, KJ).Value And Первоначальная_База.DataGridView3.Item(11, KJ).Value = razdelk(7)) Then

                                                    МаркаОпоры.Items.Add(Первоначальная_База.DataGridView3.Item(1, KJ).Value)
                                                    ' special stays 100 for any other part 3 value,
                                                    ' which sends the support to the running slot
                                                    ' numberSH instead of a reserved one. Example:
                                                    ' matches with part 3 "ОА", then "X", then "Y" land
                                                    ' in slots 3, 4 and 5.
                                                    Dim special As Integer = 100
                                                    Dim numberSHS As Integer = 0
                                                    If razdelk(3) = "ОП" Then special = 0
                                                    If razdelk(3) = "ОУП" Then special = 1
                                                    If razdelk(3) = "ОУА" Then special = 2
                                                    If razdelk(3) = "ОА" Then special = 3
                                                    If special <> 100 Then
                                                        numberSHS = special
                                                    Else
                                                        numberSHS = numberSH
                                                        numberSH = numberSH + 1
                                                    End If
                                                    'Первый блок( от наименования до ТД включительно)-------------------------------------
                                                    MassivOpor(numberSHS, 0) = Первоначальная_База.DataGridView3.Item(1, KJ).Value
                                                    ' Slots 0 to 4 are copied from catalog columns 1, 2,
                                                    ' 3, 5 and 8. Slot 14 keeps the entry's part 2
                                                    ' index, and slot 5 and the slot indexed by DISTANCE
                                                    ' both get part 1.
                                                    MassivOpor(numberSHS, 1) = Первоначальная_База.DataGridView3.Item(2, KJ).Value
                                                    MassivOpor(numberSHS, 2) = Первоначальная_База.DataGridView3.Item(3, KJ).Value
                                                    MassivOpor(numberSHS, 3) = Первоначальная_База.DataGridView3.Item(5, KJ).Value
                                                    MassivOpor(numberSHS, 4) = Первоначальная_База.DataGridView3.Item(8, KJ).Value
                                                    '******************************************************

                                                    MassivOpor(numberSHS, 14) = razdelk(2)
                                                    MassivOpor(numberSHS, 5) = razdelk(1)
                                                    MassivOpor(numberSHS, DISTANCE) = razdelk(1)

                                                    ' Catalog columns 12, 4 and 5 hold "^"-separated
                                                    ' lists. The entry's part 2 is used as an index into
                                                    ' the column 4 list, and the chosen item is split on
                                                    ' "*" into marcaOPOR and zavodOPOR.
                                                    Dim razdelprotop() As String = Первоначальная_База.DataGridView3.Item(12, KJ).Value.ToString.Split("^")
                                                    Dim razdelmar() As String = Первоначальная_База.DataGridView3.Item(4, KJ).Value.ToString.Split("^")
                                                    Dim razdelkol = Первоначальная_База.DataGridView3.Item(5, KJ).Value.ToString.Split("^")
                                                    'Второй блок( от МА до кол-во специальных элементов)-------------------------------------
                                                    'Марка

                                                    If proverka = 0 Then
                                                        Dim razdelmarnazv() As String

                                                        Dim razdelvar As String
                                                        Try
                                                            ' If part 2 is not a valid index into that list, for
                                                            ' example too large or not numeric, the first item
                                                            ' is used. The same fallback to item 0 appears
                                                            ' wherever razdelmar is indexed by part 2.
                                                            razdelvar = razdelmar(razdelk(2))
                                                        Catch ex As Exception
                                                            razdelvar = razdelmar(0)
                                                        End Try
                                                        razdelmarnazv = razdelvar.Split("*")
                                                        marcaOPOR = razdelmarnazv(0)
                                                        zavodOPOR = razdelmarnazv(1)
                                                        ' With proverka = 0, the count is written as 0 and
                                                        ' the column 12 text is left out. Example: item
                                                        ' "M*Z" gives "M*Z*0*шт.". Slots 24 to 26 receive
                                                        ' copies of slot 6.
                                                        MassivOpor(numberSHS, 6) = razdelvar + "*0*шт."
                                                        MassivOpor(numberSHS, 24) = MassivOpor(numberSHS, 6)
                                                        MassivOpor(numberSHS, 25) = MassivOpor(numberSHS, 6)
                                                        MassivOpor(numberSHS, 26) = MassivOpor(numberSHS, 6)


                                                    Else
                                                        Try
                                                            Dim razdelmarnazv() As String
                                                            razdelmarnazv = razdelmar(razdelk(2)).Split("*")
                                                            marcaOPOR = razdelmarnazv(0)
                                                            zavodOPOR = razdelmarnazv(1)
                                                            ' Otherwise slot 6 joins the item, the first column
                                                            ' 5 value, "шт." and the first column 12 value with
                                                            ' "*", for example "M*Z*2*шт.*P". Slot 17 below
                                                            ' always uses this full form, whatever proverka is.
                                                            MassivOpor(numberSHS, 6) = razdelmar(razdelk(2)) + "*" + razdelkol(0) + "*шт." & "*" & razdelprotop(0)
                                                            MassivOpor(numberSHS, 24) = MassivOpor(numberSHS, 6)
                                                            MassivOpor(numberSHS, 25) = MassivOpor(numberSHS, 6)
                                                            MassivOpor(numberSHS, 26) = MassivOpor(numberSHS, 6)

                                                        Catch ex As Exception
                                                            Dim razdelmarnazv = razdelmar(0).Split("*")
                                                            marcaOPOR = razdelmarnazv(0)
                                                            zavodOPOR = razdelmarnazv(1)

                                                            MassivOpor(numberSHS, 6) = razdelmar(0) + "*" + razdelkol(0) + "*шт." & "*" & razdelprotop(0)
                                                            MassivOpor(numberSHS, 24) = MassivOpor(numberSHS, 6)
                                                            MassivOpor(numberSHS, 25) = MassivOpor(numberSHS, 6)
                                                            MassivOpor(numberSHS, 26) = MassivOpor(numberSHS, 6)
                                                        End Try
                                                    End If

                                                    MassivOpor(numberSHS, 7) = Первоначальная_База.DataGridView3.Item(15, KJ).Value
                                                    ' Slot 8 combines catalog columns 16 and 24 with +.
                                                    ' Slots 9 and 13 take parts 5 and 6 of the entry
                                                    ' with "&" turned back into "^".
                                                    MassivOpor(numberSHS, 8) = Первоначальная_База.DataGridView3.Item(16, KJ).Value + Первоначальная_База.DataGridView3.Item(24, KJ).Value
                                                    MassivOpor(numberSHS, 9) = razdelk(5).Replace("&", "^")
                                                    'Третий блок( от ТД до Конца)------------------------------------------------------------
                                                    MassivOpor(numberSHS, 11) = Первоначальная_База.DataGridView3.Item(18, KJ).Value
                                                    MassivOpor(numberSHS, 12) = Первоначальная_База.DataGridView3.Item(19, KJ).Value
                                                    MassivOpor(numberSHS, 13) = razdelk(6).Replace("&", "^")
                                                    MassivOpor(numberSHS, 16) = razdelk(4)
                                                    Try
                                                        MassivOpor(numberSHS, 17) = razdelmar(razdelk(2)) + "*" + razdelkol(0) + "*шт." & "*" & razdelprotop(0)
                                                    Catch ex As Exception
                                                        MassivOpor(numberSHS, 17) = razdelmar(0) + "*" + razdelkol(0) + "*шт." & "*" & razdelprotop(0)
                                                    End Try

                                                    '----------Изменение-----12-07-2024
                                                    Dim provGK As Integer = 0
                                                    Try
                                                        Dim razdelrazgk() As String = razdelprotop(0).Split("*")
                                                        ' provGK is the number of "*" parts in the first
                                                        ' column 12 value, divided by 3, plus 1, rounded
                                                        ' when assigned to Integer. Example: six parts give
                                                        ' 3, while four parts give 2.333, stored as 2.
                                                        provGK = razdelrazgk.Length / 3 + 1
                                                    Catch ex As Exception

                                                    End Try

                                                    MassivOpor(numberSHS, 18) = Первоначальная_База.DataGridView3.Item(11, KJ).Value
                                                    MassivOpor(numberSHS, 19) = ""
                                                    MassivOpor(numberSHS, 20) = ""
                                                    MassivOpor(numberSHS, 21) = ""
                                                    ' Slots 19 to 21 are filled only when column 12 has
                                                    ' exactly six "^" parts. Part 4 goes to slot 19, and
                                                    ' part 5 goes to slots 20 and 21, with a leading "*"
                                                    ' added when its "*" part count differs from provGK.
                                                    ' Example: with provGK 3, "x*y" becomes "*x*y" and
                                                    ' "x*y*z" is stored as is.
                                                    If razdelprotop.Length = 6 Then
                                                        MassivOpor(numberSHS, 19) = razdelprotop(4)
                                                        If razdelprotop(5) <> "" Then
                                                            Dim razdelprovodgor() As String
                                                            razdelprovodgor = razdelprotop(5).Split("*")
                                                            If razdelprovodgor.Length <> provGK Then
                                                                MassivOpor(numberSHS, 20) = "*" & razdelprotop(5)
                                                                MassivOpor(numberSHS, 21) = "*" & razdelprotop(5)
                                                            Else
                                                                MassivOpor(numberSHS, 20) = razdelprotop(5)
                                                                MassivOpor(numberSHS, 21) = razdelprotop(5)
                                                            End If
                                                        Else
                                                            MassivOpor(numberSHS, 20) = ""
                                                            MassivOpor(numberSHS, 21) = ""
                                                        End If
                                                    End If

                                                    Try
                                                        ' Slot 22 takes "0", "1" or "2" from column 23. When
                                                        ' that column is empty or DBNull, it falls back to
                                                        ' the lowercased name in column 2: "анкер" gives "1"
                                                        ' and "концев" gives "2", and "концев" wins if both
                                                        ' appear because it is checked last. Any other
                                                        ' column 23 value leaves the slot unchanged.
                                                        If Первоначальная_База.DataGridView3.Item(23, KJ).Value Is DBNull.Value = False Then
                                                            If Первоначальная_База.DataGridView3.Item(23, KJ).Value = "" Then
                                                                MassivOpor(numberSHS, 22) = "0" ' 2023
                                                                If Первоначальная_База.DataGridView3.Item(2, KJ).Value.ToString.ToLower.Contains("анкер") Then MassivOpor(numberSHS, 22) = "1" ' 2023
                                                                If Первоначальная_База.DataGridView3.Item(2, KJ).Value.ToString.ToLower.Contains("концев") Then MassivOpor(numberSHS, 22) = "2" ' 2023
                                                            Else
                                                                If Первоначальная_База.DataGridView3.Item(23, KJ).Value = "0" Then MassivOpor(numberSHS, 22) = "0" ' 2023

                                                                If Первоначальная_База.DataGridView3.Item(23, KJ).Value = "1" Then MassivOpor(numberSHS, 22) = "1"

                                                                If Первоначальная_База.DataGridView3.Item(23, KJ).Value = "2" Then MassivOpor(numberSHS, 22) = "2"
                                                            End If
                                                        Else
                                                            MassivOpor(numberSHS, 22) = "0" ' 2023
                                                            If Первоначальная_База.DataGridView3.Item(2, KJ).Value.ToString.ToLower.Contains("анкер") Then MassivOpor(numberSHS, 22) = "1" ' 2023
                                                            If Первоначальная_База.DataGridView3.Item(2, KJ).Value.ToString.ToLower.Contains("концев") Then MassivOpor(numberSHS, 22) = "2" ' 2023
                                                        End If
                                                    Catch ex As Exception

                                                    End Try
                                                    'Тип опоры

                                                    Try
                                                        ' Slot 27 is copied from column 22 only when that
                                                        ' column holds a non-empty value. Otherwise the slot
                                                        ' is left as it was.
                                                        If Первоначальная_База.DataGridView3.Item(22, KJ).Value Is DBNull.Value = False Then
                                                            If Первоначальная_База.DataGridView3.Item(22, KJ).Value <> "" Then
                                                                MassivOpor(numberSHS, 27) = Первоначальная_База.DataGridView3.Item(22, KJ).Value
                                                            End If
                                                        End If

                                                    Catch ex As Exception

                                                    End Try


                                                    ' Leaving the entry loop after a match means each
                                                    ' catalog row fills at most one slot, from the first
                                                    ' entry that matches it.
                                                    Exit For

                                                End If
                                            Else
                                                ' Entries that do not have exactly eight parts are
                                                ' handled only for catalog rows whose column 11
                                                ' equals the ComboBox1 text. A name match fills the
                                                ' same slots as the 8-part path except 19 to 22 and
                                                ' 27, leaves marcaOPOR unchanged, and empties slot 6
                                                ' when proverka is 0.
                                                If Первоначальная_База.DataGridView3.Item(11, KJ).Value = ComboBox1.Text Then
                                                    If (razdelk(0) = Первоначальная_База.DataGridView3.Item(1, KJ).Value And Первоначальная_База.DataGridView3.Item(11, KJ).Value = ComboBox1.Text) Then

                                                        МаркаОпоры.Items.Add(Первоначальная_База.DataGridView3.Item(1, KJ).Value)
                                                        Dim special As Integer = 100
                                                        Dim numberSHS As Integer = 0
                                                        If razdelk(3) = "ОП" Then special = 0
                                                        If razdelk(3) = "ОУП" Then special = 1
                                                        If razdelk(3) = "ОУА" Then special = 2
                                                        If razdelk(3) = "ОА" Then special = 3
                                                        If special <> 100 Then
                                                            numberSHS = special
                                                        Else
                                                            numberSHS = numberSH
                                                            numberSH = numberSH + 1
                                                        End If
                                                        'Первый блок( от наименования до ТД включительно)-------------------------------------
                                                        MassivOpor(numberSHS, 0) = Первоначальная_База.DataGridView3.Item(1, KJ).Value
                                                        MassivOpor(numberSHS, 1) = Первоначальная_База.DataGridView3.Item(2, KJ).Value
                                                        MassivOpor(numberSHS, 2) = Первоначальная_База.DataGridView3.Item(3, KJ).Value
                                                        MassivOpor(numberSHS, 3) = Первоначальная_База.DataGridView3.Item(5, KJ).Value
                                                        MassivOpor(numberSHS, 4) = Первоначальная_База.DataGridView3.Item(8, KJ).Value
                                                        '******************************************************
                                                        MassivOpor(numberSHS, 14) = razdelk(2)
                                                        MassivOpor(numberSHS, 5) = razdelk(1)
                                                        MassivOpor(numberSHS, DISTANCE) = razdelk(1)
                                                        Dim razdelprotop = Первоначальная_База.DataGridView3.Item(12, KJ).Value.ToString.Split("^")
                                                        Dim razdelmar = Первоначальная_База.DataGridView3.Item(4, KJ).Value.ToString.Split("^")
                                                        Dim razdelkol = Первоначальная_База.DataGridView3.Item(5, KJ).Value.ToString.Split("^")


                                                        'Второй блок( от МА до кол-во специальных элементов)-------------------------------------
                                                        'Марка
                                                        If proverka = 0 Then
                                                            MassivOpor(numberSHS, 6) = ""
                                                            MassivOpor(numberSHS, 24) = MassivOpor(numberSHS, 6)
                                                            MassivOpor(numberSHS, 25) = MassivOpor(numberSHS, 6)
                                                            MassivOpor(numberSHS, 26) = MassivOpor(numberSHS, 6)
                                                        Else
                                                            Try
                                                                MassivOpor(numberSHS, 6) = razdelmar(razdelk(2)) + "*" + razdelkol(0) + "*шт." & "*" & razdelprotop(0)
                                                                MassivOpor(numberSHS, 24) = MassivOpor(numberSHS, 6)
                                                                MassivOpor(numberSHS, 25) = MassivOpor(numberSHS, 6)
                                                                MassivOpor(numberSHS, 26) = MassivOpor(numberSHS, 6)

                                                            Catch ex As Exception
                                                                MassivOpor(numberSHS, 6) = razdelmar(0) + "*" + razdelkol(0) + "*шт." & "*" & razdelprotop(0)
                                                                MassivOpor(numberSHS, 24) = MassivOpor(numberSHS, 6)
                                                                MassivOpor(numberSHS, 25) = MassivOpor(numberSHS, 6)
                                                                MassivOpor(numberSHS, 26) = MassivOpor(numberSHS, 6)
                                                            End Try
                                                        End If
                                                        MassivOpor(numberSHS, 7) = Первоначальная_База.DataGridView3.Item(15, KJ).Value
                                                        MassivOpor(numberSHS, 8) = Первоначальная_База.DataGridView3.Item(16, KJ).Value + Первоначальная_База.DataGridView3.Item(24, KJ).Value
                                                        MassivOpor(numberSHS, 9) = razdelk(5).Replace("&", "^")
                                                        'Третий блок( от ТД до Конца)------------------------------------------------------------
                                                        MassivOpor(numberSHS, 11) = Первоначальная_База.DataGridView3.Item(18, KJ).Value
                                                        MassivOpor(numberSHS, 12) = Первоначальная_База.DataGridView3.Item(19, KJ).Value
                                                        MassivOpor(numberSHS, 13) = razdelk(6).Replace("&", "^")
                                                        MassivOpor(numberSHS, 16) = razdelk(4)
                                                        Try
                                                            MassivOpor(numberSHS, 17) = razdelmar(razdelk(2)) + "*" + razdelkol(0) + "*шт." & "*" & razdelprotop(0)
                                                        Catch ex As Exception
                                                            MassivOpor(numberSHS, 17) = razdelmar(0) + "*" + razdelkol(0) + "*шт." & "*" & razdelprotop(0)
                                                        End Try
                                                        MassivOpor(numberSHS, 18) = Первоначальная_База.DataGridView3.Item(11, KJ).Value
                                                        Exit For
                                                    End If
                                                    ' This block runs only when the last entry does not
                                                    ' have eight parts and no earlier entry ended the
                                                    ' loop, meaning this catalog row matched none of
                                                    ' them. The row still gets a new slot with plain
                                                    ' defaults: slot 5 and the slot indexed by DISTANCE
                                                    ' come from column 9, and the name is not added to
                                                    ' МаркаОпоры.
                                                    If kjJ = razdelenie15.Length - 1 Then
                                                        Dim numberSHS As Integer = numberSH
                                                        numberSH = numberSH + 1
                                                        MassivOpor(numberSHS, 0) = Первоначальная_База.DataGridView3.Item(1, KJ).Value
                                                        MassivOpor(numberSHS, 1) = Первоначальная_База.DataGridView3.Item(2, KJ).Value
                                                        MassivOpor(numberSHS, 2) = Первоначальная_База.DataGridView3.Item(3, KJ).Value
                                                        MassivOpor(numberSHS, 3) = Первоначальная_База.DataGridView3.Item(5, KJ).Value
                                                        MassivOpor(numberSHS, 4) = Первоначальная_База.DataGridView3.Item(8, KJ).Value
                                                        MassivOpor(numberSHS, 14) = "0"
                                                        MassivOpor(numberSHS, 5) = Первоначальная_База.DataGridView3.Item(9, KJ).Value
                                                        MassivOpor(numberSHS, DISTANCE) = Первоначальная_База.DataGridView3.Item(9, KJ).Value
                                                        Dim razdelprotop = Первоначальная_База.DataGridView3.Item(12, KJ).Value.ToString.Split("^")
                                                        Dim razdelmar = Первоначальная_База.DataGridView3.Item(4, KJ).Value.ToString.Split("^")
                                                        Dim razdelkol = Первоначальная_База.DataGridView3.Item(5, KJ).Value.ToString.Split("^")
                                                        If proverka = 0 Then
                                                            MassivOpor(numberSHS, 6) = ""
                                                            MassivOpor(numberSHS, 24) = MassivOpor(numberSHS, 6)
                                                            MassivOpor(numberSHS, 25) = MassivOpor(numberSHS, 6)
                                                            MassivOpor(numberSHS, 26) = MassivOpor(numberSHS, 6)
                                                        Else
                                                            MassivOpor(numberSHS, 6) = razdelmar(0) + "*" + razdelkol(0) + "*шт." & "*" & razdelprotop(0)
                                                            MassivOpor(numberSHS, 24) = MassivOpor(numberSHS, 6)
                                                            MassivOpor(numberSHS, 25) = MassivOpor(numberSHS, 6)
                                                            MassivOpor(numberSHS, 26) = MassivOpor(numberSHS, 6)
                                                        End If
                                                        MassivOpor(numberSHS, 7) = Первоначальная_База.DataGridView3.Item(15, KJ).Value
                                                        MassivOpor(numberSHS, 8) = Первоначальная_База.DataGridView3.Item(16, KJ).Value + Первоначальная_База.DataGridView3.Item(24, KJ).Value
                                                        MassivOpor(numberSHS, 9) = ""
                                                        MassivOpor(numberSHS, 11) = Первоначальная_База.DataGridView3.Item(18, KJ).Value
                                                        MassivOpor(numberSHS, 12) = Первоначальная_База.DataGridView3.Item(19, KJ).Value
                                                        MassivOpor(numberSHS, 13) = ""
                                                        MassivOpor(numberSHS, 16) = "0"
                                                        MassivOpor(numberSHS, 17) = razdelmar(0) + "*" + razdelkol(0) + "*шт." & "*" & razdelprotop(0)
                                                        MassivOpor(numberSHS, 18) = Первоначальная_База.DataGridView3.Item(11, KJ).Value
                                                    End If
                                                End If
                                            End If

                                        Next

                                    End If
                                Next
                                Dim vitalikep As String = ""
                                Dim vitalik1 As String = ""
                                ' The wire names in DataGridView2 column 0 are joined with ";" and
                                ' the trailing separator is removed. Example: rows "A" and "B"
                                ' give "A;B". The result is passed to OSNOPORIProvod along with an
                                ' empty vitalik1, and errors from that call are ignored.
                                For k = 0 To DataGridView2.RowCount - 1
                                    vitalikep = vitalikep + DataGridView2.Item(0, k).Value + ";"
                                Next
                                If vitalikep.EndsWith(";") Then vitalikep = vitalikep.Remove(vitalikep.Length - 1, 1)
                                Try
                                    If vitalikep <> "" Then OSNOPORIProvod(vitalikep, vitalik1)
                                Catch ex As Exception
                                End Try
                                ' PRODOLZHIT is set to 1 only on this path, when field 6 had
                                ' support entries. The empty-field branch leaves it unchanged.
                                PRODOLZHIT = 1
                            Else
                                МаркаОпоры.Items.Clear()
                                ' With no support entries, only the support names and slots are
                                ' emptied. DataGridView22 keeps the reset state it got at the
                                ' start of the load.
                                For kI = 0 To 200
                                    For kK = 0 To 27
                                        MassivOpor(kI, kK) = ""
                                    Next
                                Next
                            End If
                        Catch ex As Exception

                        End Try
                        '-------------------------------------------------------------------------------------
                        'Грозотрос, (градиент)-----------------------------------------------------
                        Try
                            Dim razdelenie16() As String = Split(razdelenie3(7), "*")
                            ' Field 7 needs at least five "*" parts. Part 0 sets CheckBox1,
                            ' checked for anything but "0". Part 1 sets the ComboBox10 index, part
                            ' 2 sets ComboBox11 (0 for "0", else 1), and part 3 goes to TextBox11.
                            If razdelenie16.Length >= 5 Then
                                If razdelenie16(0) = "0" Then CheckBox1.Checked = False Else CheckBox1.Checked = True

                                If razdelenie16(1) = "0" Then ComboBox10.SelectedIndex = 0
                                If razdelenie16(1) = "1" Then ComboBox10.SelectedIndex = 1
                                If razdelenie16(1) = "2" Then ComboBox10.SelectedIndex = 2


                                If razdelenie16(2) = "0" Then ComboBox11.SelectedIndex = 0 Else ComboBox11.SelectedIndex = 1

                                TextBox11.Text = razdelenie16(3)
                                Try
                                    ' Part 4 is one or two digits. The first picks the ComboBox8
                                    ' index, and the second, when present, picks the ComboBox21
                                    ' index, which is otherwise 0. Example: "12" gives ComboBox8 =
                                    ' 1 and ComboBox21 = 2. Other lengths leave both at their
                                    ' defaults.
                                    If razdelenie16(4).Length = 1 Then
                                        If razdelenie16(4) = "0" Then ComboBox8.SelectedIndex = 0
                                        If razdelenie16(4) = "1" Then ComboBox8.SelectedIndex = 1
                                        If razdelenie16(4) = "2" Then ComboBox8.SelectedIndex = 2
                                        ComboBox21.SelectedIndex = 0
                                    Else
                                        If razdelenie16(4).Length = 2 Then
                                            If razdelenie16(4).Substring(0, 1) = "0" Then ComboBox8.SelectedIndex = 0
                                            If razdelenie16(4).Substring(0, 1) = "1" Then ComboBox8.SelectedIndex = 1
                                            If razdelenie16(4).Substring(0, 1) = "2" Then ComboBox8.SelectedIndex = 2
                                            ComboBox21.SelectedIndex = razdelenie16(4).Substring(1, 1)
                                        End If
                                    End If
                                Catch ex As Exception

                                End Try
                            End If
                            ' A sixth part sets ComboBox19, but only when TabControl3 has three
                            ' pages and the value is one of ComboBox19's items.
                            If razdelenie16.Length = 6 Then
                                If TabControl3.TabPages.Count = 3 Then
                                    If razdelenie16(5) <> "" Then
                                        If ComboBox19.Items.Contains(razdelenie16(5)) Then ComboBox19.Text = razdelenie16(5)
                                    End If
                                End If
                            End If

                        Catch ex As Exception

                        End Try
                        '-------------------------------------------------------------------------------------
                        'коду линии------ 
                        Try
                            Dim razdelenie17() As String = Split(razdelenie3(8), "*")
                            ' Field 8 is either a single ComboBox2 index or a "*" list. A single
                            ' value also clears MAScolor rows 0 to 3 in column 1. In a list, part
                            ' 0 is the index and part 1 goes to TextBox12, and with exactly six
                            ' parts, parts 2 to 5 fill those MAScolor entries. Lists of any other
                            ' length leave MAScolor as it was.
                            If razdelenie17.Length = 1 Then
                                If razdelenie3(8) = "0" Then ComboBox2.SelectedIndex = 0
                                If razdelenie3(8) = "1" Then ComboBox2.SelectedIndex = 1
                                If razdelenie3(8) = "2" Then ComboBox2.SelectedIndex = 2
                                MAScolor(0, 1) = ""
                                MAScolor(1, 1) = ""
                                MAScolor(2, 1) = ""
                                MAScolor(3, 1) = ""
                            Else
                                If razdelenie17(0) = "0" Then ComboBox2.SelectedIndex = 0
                                If razdelenie17(0) = "1" Then ComboBox2.SelectedIndex = 1
                                If razdelenie17(0) = "2" Then ComboBox2.SelectedIndex = 2
                                TextBox12.Text = razdelenie17(1)
                                If razdelenie17.Length = 6 Then
                                    If razdelenie17(2) = "" Then
                                        MAScolor(0, 1) = ""
                                    Else
                                        MAScolor(0, 1) = razdelenie17(2)
                                    End If


                                    If razdelenie17(3) = "" Then
                                        MAScolor(1, 1) = ""
                                    Else
                                        MAScolor(1, 1) = razdelenie17(3)
                                    End If


                                    If razdelenie17(4) = "" Then
                                        MAScolor(2, 1) = ""
                                    Else
                                        MAScolor(2, 1) = razdelenie17(4)
                                    End If


                                    If razdelenie17(5) = "" Then
                                        MAScolor(3, 1) = ""
                                    Else
                                        MAScolor(3, 1) = razdelenie17(5)
                                    End If
                                End If
                            End If

                            ' ComboBox20 is reset after every load. If it has no items, setting
                            ' index 0 throws and the Catch skips only this step.
                            ComboBox20.Text = Nothing
                            ComboBox20.SelectedIndex = 0
                        Catch ex As Exception

                        End Try
                        '-----------------------------------------------------------------------------------
                        'Оценка видимости ошиновки пофазно                          ................................
                        Try
                            Dim vit100 As Integer = 0
                            ' vit100 passes the visibility of DataGridView2 column 1 to VINOSKA100
                            ' as 1 or 0, together with the grid and the ComboBox1 text. Errors
                            ' from that call are ignored.
                            If DataGridView2.Columns(1).Visible = True Then vit100 = 1
                            VINOSKA100(DataGridView2, ComboBox1.Text, vit100)
                        Catch ex As Exception

                        End Try

                        Try
                            ' The confirmation toast appears only when parsing reaches this point.
                            ' Loads that stopped at a GoTo 999 show nothing.
                            Dim infoToEditor9 As New ToastForm(rng.Next(2000, 2000), "Параметры линии загружены!!!") With {.Height = rng.Next(100, 100)}
                            infoToEditor9.Show()
                        Catch ex As Exception

                        End Try

                    Catch ex As Exception
                        ' Any error not caught further in ends the load through 999. Controls and
                        ' arrays already filled keep their new values, because nothing is rolled
                        ' back.
                        GoTo 999

                    End Try


                Catch ex As Exception

                End Try

            End If

999:
        Catch ex As Exception

        End Try
        ' VLN was set to 1 before the controls were filled. This reset runs on every path out,
        ' including each GoTo 999 and each swallowed exception.
        VLN = 0

    End Sub


End Class

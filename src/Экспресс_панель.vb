' Saves the settings of the line being edited in the linked CAD program into the active drawing,
' as one text record in the drawing's custom property "Построение_TALRIVIO". The menu handler
' first attaches to the running AutoCAD, NanoCAD or BricsCAD chosen by Form1.progIDstr and stops
' if it is not running or is busy. It then checks the form's input and asks for confirmation. Next
' it builds the record from Form1's controls and arrays, writes it into the property by either
' replacing the record with the same line name or appending a new one, and saves the drawing. All
' state is read from and written to Form1, so Form1 must already hold the CAD selection and the
' line data.
Option Strict Off
Option Explicit On
Imports System.Data.SqlServerCe

Partial Public Class Экспресс_панель
    Inherits System.Windows.Forms.Form

#Region "Сохранить параметры в файл"
    ''' <summary>
    ''' Runs the whole save in one pass: connect, validate, confirm, build the record, store it,
    ''' save, then call Form1.VINOSKA100. Any exception not caught by an inner block ends in the
    ''' "Данные не сохранены" message at the bottom.
    ''' </summary>
    Private Sub ToolStripMenuItem63_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItem63.Click
        Try
            ToolStripDropDownButton1.DropDown.AutoClose = True
            Me.TopMost = True
            'проверяет какая программа запущена и если запущена то делает ее активной
            If Form1.progIDstr = "AutoCAD.Application" Then
                Try 'подключение к AutoCAD
                    ' Attaches to the already running instance rather than starting one; if that
                    ' fails the handler returns before touching any data. Form1.Activdoc is the
                    ' document that every later property read, write and Save uses.
                    Form1.AcadApp = Marshal.GetActiveObject(Form1.progIDstr)
                    Form1.Activdoc = Form1.AcadApp.ActiveDocument
                    Form1.AcadApp.Visible = True
                Catch
                    MsgBox("Не запущен AutoCAD!!!", vbSystemModal + vbCritical, "Ошибка")
                    Exit Sub
                End Try
                Try
                    ' Only a definite "not quiescent" answer stops the save; if the state query
                    ' itself throws, the exception is swallowed and the save goes on.
                    If Form1.AcadApp.GetAcadState.IsQuiescent = False Then
                        MsgBox("AutoCAD занят!!!", vbSystemModal + vbCritical, "Ошибка")
                        Exit Sub
                    End If
                Catch ex As System.Exception
                End Try
            End If
            If Form1.progIDstr = "NanoCAD.Application" Then
                Try 'подключение к NanoCAD
                    Form1.AcadApp = Marshal.GetActiveObject(Form1.progIDstr)
                    Form1.Activdoc = Form1.AcadApp.ActiveDocument
                    Form1.AcadApp.Visible = True
                Catch
                    MsgBox("Не запущен NanoCAD!!!", vbSystemModal + vbCritical, "Ошибка")
                    Exit Sub
                End Try
                Try
                    ' NanoCAD is polled with GetState, while the AutoCAD and BricsCAD branches
                    ' call GetAcadState.
                    If Form1.AcadApp.GetState.IsQuiescent = False Then
                        MsgBox("NanoCAD занят!!!", vbSystemModal + vbCritical, "Ошибка")
                        Exit Sub
                    End If
                Catch ex As System.Exception
                End Try
            End If
            If Form1.progIDstr = "BricscadApp.AcadApplication" Then
                Try 'подключение к BricsCAD
                    Form1.AcadApp = Marshal.GetActiveObject(Form1.progIDstr)
                    Form1.Activdoc = Form1.AcadApp.ActiveDocument
                    Form1.AcadApp.Visible = True
                Catch
                    MsgBox("Не запущен BricsCAD!!!", vbSystemModal + vbCritical, "Ошибка")
                    Exit Sub
                End Try
                Try
                    If Form1.AcadApp.GetAcadState.IsQuiescent = False Then
                        MsgBox("BricsCAD занят!!!", vbSystemModal + vbCritical, "Ошибка")
                        Exit Sub
                    End If
                Catch ex As System.Exception
                End Try
            End If
            Try
                ' The typical project name becomes the first field of the record, so an empty name
                ' is refused.
                If Form1.ComboBox1.Text = "" Then
                    MsgBox("Сохранить параметры без ТИПОВОГО ПРОЕКТА нельзя!!!", vbSystemModal + vbCritical, "Ошибка")
                    Exit Sub
                End If
            Catch ex As System.Exception
            End Try
            ' With no rows in DataGridView22, every row of a visible DataGridView2 needs a wire
            ' mark in column 0.
            If Form1.DataGridView22.RowCount = 0 Then
                If Form1.DataGridView2.Visible = True Then
                    For i = 0 To Form1.DataGridView2.RowCount - 1
                        If Form1.DataGridView2.Item(0, i).Value = "" Or Form1.DataGridView2.Item(0, i).Value = Nothing Then
                            MsgBox("Заполните марку провода основной линии!!!", vbSystemModal + MsgBoxStyle.Information, "Сообщение")
                            Exit Sub
                        End If
                    Next
                End If
            Else
                ' SrMok marks that some row has an empty mark and SsMok that some row has a filled
                ' one. Only a mix of both is refused, so a grid that is fully empty or fully
                ' filled passes.
                Dim SrMok As Integer = 0
                Dim SsMok As Integer = 0
                If Form1.DataGridView2.Visible = True Then
                    For i = 0 To Form1.DataGridView2.RowCount - 1
                        If Form1.DataGridView2.Item(0, i).Value = "" Or Form1.DataGridView2.Item(0, i).Value = Nothing Then
                            SrMok = 1
                        End If
                        If Form1.DataGridView2.Item(0, i).Value <> "" Then
                            SsMok = 1
                        End If
                    Next
                End If
                If SrMok = 1 And SsMok = 1 Then
                    MsgBox("Заполните марку провода основной линии, либо удалите полностью!!!", vbSystemModal + MsgBoxStyle.Information, "Сообщение")
                    Exit Sub
                End If
            End If

            Dim Message, Title As String
            Dim MyValue As Integer
            Message = "Вы уверены, что хотитете сохранить параметры линии в файл???"   ' Set prompt.
            MyValue = 0
            Dim Style As MsgBoxStyle = MsgBoxStyle.YesNoCancel   ' Define settings.
            Title = "Сообщение"   ' Set title.
            ' Only Yes continues; No and Cancel both leave without saving.
            Dim Response As MsgBoxResult = MsgBox(Message, Style + vbQuestion + TopMostMsg, Title)
            Dim VINOSKA As String = ""
            If Response = MsgBoxResult.Yes Then
                Try 'сохраняет параметры линии в сапр файле
                    ' Top-level fields are separated by "^". The line name in field 1 is the key
                    ' later used to find an existing record, and field 2 is always empty. For
                    ' example, project "T", line "L1", prefix "P" and two marks "A", "B" with
                    ' column 1 hidden give "T^L1^^P^A*B".
                    VINOSKA = Form1.ComboBox1.Text + "^" + Form1.TextBox1.Text + "^" + "^" + Form1.ПрефОоры.Text + "^"
                    ' With column 1 hidden, all column-0 marks are joined by "*", with no
                    ' separator after the last. Otherwise only row 0 is used, written as the
                    ' column-1 value, then "x((", then the mark.
                    If Form1.DataGridView2.Columns(1).Visible = False Then
                        For rr = 0 To Form1.DataGridView2.RowCount - 1
                            If rr <> Form1.DataGridView2.RowCount - 1 Then
                                VINOSKA = VINOSKA + Form1.DataGridView2.Item(0, rr).Value + "*"
                            Else
                                VINOSKA = VINOSKA + Form1.DataGridView2.Item(0, rr).Value
                            End If
                        Next
                    Else
                        VINOSKA = VINOSKA + Form1.DataGridView2.Item(1, 0).Value + "x((" + Form1.DataGridView2.Item(0, 0).Value
                    End If

                    ' The span field is the ComboBox7 index followed by the DLINAPROLET entries,
                    ' each preceded by "*", with DISTANCE used as the eleventh index. If the index
                    ' is outside 0–3, this field is not written at all.
                    If Form1.ComboBox7.SelectedIndex = 0 Then
                        VINOSKA = VINOSKA & "^0*" & Form1.DLINAPROLET(0) & "*" & Form1.DLINAPROLET(1) & "*" & Form1.DLINAPROLET(2) & "*" & Form1.DLINAPROLET(3) & "*" & Form1.DLINAPROLET(4) & "*" & Form1.DLINAPROLET(5) & "*" & Form1.DLINAPROLET(6) & "*" & Form1.DLINAPROLET(7) & "*" & Form1.DLINAPROLET(8) & "*" & Form1.DLINAPROLET(9) & "*" & Form1.DLINAPROLET(DISTANCE) & "*" & Form1.DLINAPROLET(11) & "*" & Form1.DLINAPROLET(12) & "*" & Form1.DLINAPROLET(13)
                    End If
                    If Form1.ComboBox7.SelectedIndex = 1 Then
                        VINOSKA = VINOSKA & "^1*" & Form1.DLINAPROLET(0) & "*" & Form1.DLINAPROLET(1) & "*" & Form1.DLINAPROLET(2) & "*" & Form1.DLINAPROLET(3) & "*" & Form1.DLINAPROLET(4) & "*" & Form1.DLINAPROLET(5) & "*" & Form1.DLINAPROLET(6) & "*" & Form1.DLINAPROLET(7) & "*" & Form1.DLINAPROLET(8) & "*" & Form1.DLINAPROLET(9) & "*" & Form1.DLINAPROLET(DISTANCE) & "*" & Form1.DLINAPROLET(11) & "*" & Form1.DLINAPROLET(12) & "*" & Form1.DLINAPROLET(13)
                    End If
                    If Form1.ComboBox7.SelectedIndex = 2 Then
                        VINOSKA = VINOSKA & "^2*" & Form1.DLINAPROLET(0) & "*" & Form1.DLINAPROLET(1) & "*" & Form1.DLINAPROLET(2) & "*" & Form1.DLINAPROLET(3) & "*" & Form1.DLINAPROLET(4) & "*" & Form1.DLINAPROLET(5) & "*" & Form1.DLINAPROLET(6) & "*" & Form1.DLINAPROLET(7) & "*" & Form1.DLINAPROLET(8) & "*" & Form1.DLINAPROLET(9) & "*" & Form1.DLINAPROLET(DISTANCE) & "*" & Form1.DLINAPROLET(11) & "*" & Form1.DLINAPROLET(12) & "*" & Form1.DLINAPROLET(13)
                    End If
                    If Form1.ComboBox7.SelectedIndex = 3 Then
                        VINOSKA = VINOSKA & "^3*" & Form1.DLINAPROLET(0) & "*" & Form1.DLINAPROLET(1) & "*" & Form1.DLINAPROLET(2) & "*" & Form1.DLINAPROLET(3) & "*" & Form1.DLINAPROLET(4) & "*" & Form1.DLINAPROLET(5) & "*" & Form1.DLINAPROLET(6) & "*" & Form1.DLINAPROLET(7) & "*" & Form1.DLINAPROLET(8) & "*" & Form1.DLINAPROLET(9) & "*" & Form1.DLINAPROLET(DISTANCE) & "*" & Form1.DLINAPROLET(11) & "*" & Form1.DLINAPROLET(12) & "*" & Form1.DLINAPROLET(13)
                    End If
                    '---ОПОРЫ---

                    Try
                        Dim opor As String = ""
                        Dim ry As Integer = 0
                        ' Scans rows 0 to 200 of MassivOpor and keeps only those with a non-empty
                        ' column 0. Kept rows are joined by "#", and their sub-fields by "@".
                        Do
                            If Form1.MassivOpor(ry, 0) <> "" Then
                                If opor = "" Then
                                    opor = Form1.MassivOpor(ry, 0) + "@" + Form1.MassivOpor(ry, 5) + "@" + Form1.MassivOpor(ry, 14) + "@"
                                    ' The type code depends only on the row index, so rows 0–3 get
                                    ' ОП, ОУП, ОУА and ОА, and any later row gets an empty code.
                                    If ry = 0 Then opor = opor + "ОП"
                                    If ry = 1 Then opor = opor + "ОУП"
                                    If ry = 2 Then opor = opor + "ОУА"
                                    If ry = 3 Then opor = opor + "ОА"
                                    ' "^" inside columns 9 and 13 is changed to "&" so these
                                    ' values cannot split the record's top-level "^" fields.
                                    opor = opor + "@" + Form1.MassivOpor(ry, 16) + "@" + Form1.MassivOpor(ry, 9).Replace("^", "&") + "@" + Form1.MassivOpor(ry, 13).Replace("^", "&") + "@" + Form1.MassivOpor(ry, 18)
                                Else
                                    opor = opor + "#" + Form1.MassivOpor(ry, 0) + "@" + Form1.MassivOpor(ry, 5) + "@" + Form1.MassivOpor(ry, 14) + "@"
                                    If ry = 0 Then opor = opor + "ОП"
                                    If ry = 1 Then opor = opor + "ОУП"
                                    If ry = 2 Then opor = opor + "ОУА"
                                    If ry = 3 Then opor = opor + "ОА"
                                    opor = opor + "@" + Form1.MassivOpor(ry, 16) + "@" + Form1.MassivOpor(ry, 9).Replace("^", "&") + "@" + Form1.MassivOpor(ry, 13).Replace("^", "&") + "@" + Form1.MassivOpor(ry, 18)
                                End If
                            End If


                            ry = ry + 1
                        Loop While ry <= 200
                        ' The supports field is appended only after the whole scan finishes; if
                        ' any row throws, the exception is swallowed and the record has no
                        ' supports field.
                        VINOSKA = VINOSKA + "^" + opor
                    Catch ex As System.Exception

                    End Try


                    Try

                        ' This field starts with the CheckBox1 flag, then adds "*"-separated
                        ' values: the ComboBox10 index, the ComboBox11 flag with the TextBox11
                        ' text, and the ComboBox8 index.
                        If Form1.CheckBox1.Checked = False Then
                            VINOSKA = VINOSKA + "^" + "0"
                        Else
                            VINOSKA = VINOSKA + "^" + "1"
                        End If
                        If Form1.ComboBox10.SelectedIndex = 0 Then
                            VINOSKA = VINOSKA + "*0"
                        End If
                        If Form1.ComboBox10.SelectedIndex = 1 Then
                            VINOSKA = VINOSKA + "*1"
                        End If
                        If Form1.ComboBox10.SelectedIndex = 2 Then
                            VINOSKA = VINOSKA + "*2"
                        End If
                        If Form1.ComboBox11.SelectedIndex = 0 Then
                            VINOSKA = VINOSKA + "*0" + "*" + Form1.TextBox11.Text
                        Else
                            VINOSKA = VINOSKA + "*1" + "*" + Form1.TextBox11.Text
                        End If
                        If Form1.ComboBox8.SelectedIndex = 0 Then
                            VINOSKA = VINOSKA + "*0"
                        End If
                        If Form1.ComboBox8.SelectedIndex = 1 Then
                            VINOSKA = VINOSKA + "*1"
                        End If
                        If Form1.ComboBox8.SelectedIndex = 2 Then
                            VINOSKA = VINOSKA + "*2"
                        End If
                        ' The ComboBox21 index is appended with no separator, so it merges with
                        ' the ComboBox8 digit: ComboBox8 = 1 and ComboBox21 = 2 give "*12".
                        If Form1.ComboBox21.SelectedIndex = 0 Then
                            VINOSKA = VINOSKA + "0"
                        End If
                        If Form1.ComboBox21.SelectedIndex = 1 Then
                            VINOSKA = VINOSKA + "1"
                        End If
                        If Form1.ComboBox21.SelectedIndex = 2 Then
                            VINOSKA = VINOSKA + "2"
                        End If
                        Try
                            ' The ComboBox19 text is added only when TabControl3 has exactly three
                            ' pages and the text is not empty.
                            If Form1.TabControl3.TabPages.Count = 3 Then
                                If Form1.ComboBox19.Text <> "" And Form1.ComboBox19.Text <> Nothing Then
                                    VINOSKA = VINOSKA + "*" + Form1.ComboBox19.Text
                                End If
                            End If
                        Catch ex As Exception
                        End Try
                    Catch
                    End Try

                    ' The last field is the ComboBox2 index, "*", the TextBox12 text, and then the
                    ' four MAScolor(…,1) values, each preceded by "*".
                    If Form1.ComboBox2.SelectedIndex = 0 Then
                        VINOSKA = VINOSKA + "^0*" + Form1.TextBox12.Text
                    End If
                    If Form1.ComboBox2.SelectedIndex = 1 Then
                        VINOSKA = VINOSKA + "^1*" + Form1.TextBox12.Text
                    End If
                    If Form1.ComboBox2.SelectedIndex = 2 Then
                        VINOSKA = VINOSKA + "^2*" + Form1.TextBox12.Text
                    End If
                    Try
                        VINOSKA = VINOSKA + "*" + Form1.MAScolor(0, 1) + "*" + Form1.MAScolor(1, 1) + "*" + Form1.MAScolor(2, 1) + "*" + Form1.MAScolor(3, 1)
                    Catch
                    End Try


                    Try
                        If Form1.progIDstr = "AutoCAD.Application" Then
                            ' For AutoCAD only, undo recording is switched off before the property
                            ' is written and the drawing saved. The matching "_UNDO _All" below
                            ' turns it back on.
                            Form1.Activdoc.SendCommand("_UNDO" + vbCr + "_Control" + vbCr + "_None" + vbCr)
                        End If
                    Catch

                    End Try
                    Dim SRCFILE As String = ""
                    ' The property holds records for all lines of the drawing, separated by "$".
                    ' An empty value means there are no records yet.
                    Form1.Activdoc.SummaryInfo.GetCustomByKey("Построение_TALRIVIO", SRCFILE)
                    Dim WordsArr() As String = SRCFILE.Split("$")

                    Dim flinen As Integer = 0
                    If SRCFILE <> "" Then
                        For iw = 0 To WordsArr.Length - 1
                            Dim WordsArr2() As String = WordsArr(iw).Split("^")
                            ' Field 1 of each stored record is compared with the current line
                            ' name. Every match is replaced by the new record, and a record with
                            ' no "^" throws into the catch below.
                            If WordsArr2(1) = Form1.TextBox1.Text Then
                                WordsArr(iw) = VINOSKA
                                flinen = 1
                            End If
                        Next
                    End If
                    ' If no record matched, the new record is appended after a "$", or becomes the
                    ' whole value when the property was empty.
                    If flinen = 0 Then
                        If SRCFILE = "" Then
                            SRCFILE = VINOSKA
                        Else
                            SRCFILE = SRCFILE + "$" + VINOSKA
                        End If
                        Form1.Activdoc.SummaryInfo.SetCustomByKey("Построение_TALRIVIO", SRCFILE)
                        Form1.Activdoc.Save()
                        MsgBox("Параметры новой линии сохранены!!!", MsgBoxStyle.Information + vbSystemModal, "Сообщение")
                    Else
                        SRCFILE = ""
                        ' Rebuilds the property text from the records after replacement, joining
                        ' them with "$".
                        For io As Integer = 0 To WordsArr.Length - 1
                            If SRCFILE = "" Then
                                SRCFILE = WordsArr(io)
                            Else
                                SRCFILE = SRCFILE + "$" + WordsArr(io)
                            End If
                        Next
                        Form1.Activdoc.SummaryInfo.SetCustomByKey("Построение_TALRIVIO", SRCFILE)
                        Form1.Activdoc.Save()
                        MsgBox("Параметры линии сохранены!!!", MsgBoxStyle.Information + vbSystemModal, "Сообщение")
                    End If
                    Try
                        If Form1.progIDstr = "AutoCAD.Application" Then
                            ' Restores full undo recording in AutoCAD after the save.
                            Form1.Activdoc.SendCommand("_UNDO" + vbCr + "_All" + vbCr)
                        End If
                    Catch

                    End Try
                Catch ex As System.Exception
                    ' Reached when anything in the save block throws. The property is then written
                    ' with AddCustomInfo, holding only this line's record, and the drawing is
                    ' saved.
                    Try
                        If Form1.progIDstr = "AutoCAD.Application" Then
                            Form1.Activdoc.SendCommand("_UNDO" + vbCr + "_Control" + vbCr + "_None" + vbCr)
                        End If
                    Catch

                    End Try
                    Form1.Activdoc.SummaryInfo.AddCustomInfo("Построение_TALRIVIO", VINOSKA)
                    Try
                        If Form1.progIDstr = "AutoCAD.Application" Then
                            Form1.Activdoc.SendCommand("_UNDO" + vbCr + "_All" + vbCr)
                        End If
                    Catch

                    End Try
                    ' Form1.PRODOLZHIT is reset to 0 only on this path.
                    Form1.PRODOLZHIT = 0
                    Form1.Activdoc.Save()
                    MsgBox("Параметры линии сохранены!!!", MsgBoxStyle.Information + vbSystemModal, "Сообщение")
                End Try
                Try
                    Dim stl As Integer = 0
                    If Form1.DataGridView2.Columns(1).Visible = True Then
                        stl = 1
                    End If
                    ' After a save on either path, Form1.VINOSKA100 is called with the wire grid,
                    ' the project name and stl. stl is 1 when column 1 of the grid is visible and
                    ' 0 otherwise. Any error from this call is ignored.
                    Form1.VINOSKA100(Form1.DataGridView2, Form1.ComboBox1.Text, stl)
                Catch ex As Exception
                End Try
            End If
        Catch ex As Exception
            ' Only exceptions not swallowed by the inner Try blocks reach this message.
            MsgBox("Данные не сохранены!!!", MsgBoxStyle.Information + vbSystemModal, "Сообщение")
        End Try
    End Sub
#End Region


End Class

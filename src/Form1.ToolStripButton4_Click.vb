' Validates the line-construction form and then draws an overhead line in whichever CAD program is
' connected. The toolbar handler runs its checks in order: the project type, the pole table in
' MassivOpor, the wire grid, the cable brand, the pole size and the span lengths. Any failed check
' jumps to HELL. After the checks, it hides the form, asks for a start point in the CAD document,
' adds a layer, and passes the point to the drawing routine that matches progIDstr, or to
' RISOVANIE2023 when BLOCK2023 is nonzero. The shared fields it resets beforehand are what those
' drawing routines receive.
Imports System.Data.SqlServerCe
Imports System.Data.OleDb
Imports System.Security.Cryptography
Imports Microsoft.Win32
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports Newtonsoft.Json
Imports System.Threading
Imports DocumentFormat.OpenXml
Imports DocumentFormat.OpenXml.Packaging
Imports DocumentFormat.OpenXml.Wordprocessing


Partial Public Class Form1
    Inherits System.Windows.Forms.Form


    Private Sub ToolStripButton4_Click(sender As Object, e As EventArgs) Handles ToolStripButton4.Click
        ' Only the start-point failure and the outer Catch set this to 1. Every other early exit
        ' leaves it at 0.
        Dim oshibka As Integer = 0

        Try

            ' When MOZHNO99 is 1, the handler does nothing. Because oshibka is still 0, the form
            ' is not shown again.
            If Первоначальная.MOZHNO99 = 1 Then GoTo HELL
            '***********************
            Try
                Dim SETT As String()
                ' The settings string is a list of fields separated by '^'. If it has fewer than
                ' 15 fields, the exception is swallowed and RAZprovod keeps its previous value.
                SETT = My.Settings.Общиенастройки.Split(New Char() {"^"c})
                RAZprovod = SETT(14)
            Catch ex As Exception
            End Try

            Dim MZX1 As Object = Nothing
            Dim MassAlfaO(2) As Double
            Dim LETTERdlina As String = ""
            ' These per-run fields are reset on every click so the drawing routines don't inherit
            ' values from an earlier run.
            Gold37 = -1000
            Nomabonent = ""
            VIDOP2 = 3
            OTVETVLEN = 0
            ComboBox20.SelectedIndex = 0  'Угол поворота опоры (от 0 до 90)

            Dim A As Integer = 0
            ' FunCAD sets A to 1 when it cannot continue. Exit Sub returns directly and skips the
            ' code at HELL.
            FunCAD(A, AcadApp, Activdoc)
            If A = 1 Then Exit Sub
            NomAb = "1"

            If ComboBox1.Text = "" Then
                MsgBox("Выберите ТИПОВОЙ ПРОЕКТ!!!", 16 + TopMostMsg, "Ошибка")
                GoTo HELL
            End If

            Try
                ' An empty name becomes "0", which is later used as the layer name.
                If TextBox1.Text = "" Then TextBox1.Text = "0"

            Catch ex As Exception
            End Try

            'Марка опоры
            Try
                If МаркаОпоры.Items.Count = 0 Then
                    MsgBox("В проекте не заполнены ОПОРЫ!!!", 16 + TopMostMsg, "Ошибка")
                    GoTo HELL
                End If

                ' And binds tighter than Or here, so the message appears when row 0 or row 3 is
                ' empty, or when rows 1 and 2 are both empty.
                If MassivOpor(0, 0) = "" Or MassivOpor(1, 0) = "" And MassivOpor(2, 0) = "" Or MassivOpor(3, 0) = "" Then
                    MsgBox("В проекте не заполнены основные ОПОРЫ!!!", 16 + TopMostMsg, "Ошибка")
                    GoTo HELL
                End If

                ' If only row 1 is filled, all 28 of its columns move into row 2 and row 1 is
                ' blanked. The check that follows then sees row 1 as empty and copies column 5
                ' from row 0 into it.
                If MassivOpor(2, 0) = "" And MassivOpor(1, 0) <> "" Then
                    Dim schet As Integer = 0
                    Do
                        MassivOpor(2, schet) = MassivOpor(1, schet)
                        MassivOpor(1, schet) = ""
                        schet = schet + 1
                    Loop Until schet >= 28

                End If

                If MassivOpor(1, 0) = "" Then
                    'провода в середине не будет
                    MassivOpor(1, 5) = MassivOpor(0, 5)
                End If

            Catch ex As Exception
            End Try

            If DataGridView2.Visible = True Then
                ' With DataGridView22 empty, every row needs a brand. Otherwise the rows must be
                ' either all filled or all blank. For example, rows "A" and blank set both kolDG
                ' and kolDG2 to 1, so the run is rejected.
                If DataGridView22.RowCount = 0 Then
                    For s = 0 To DataGridView2.RowCount - 1
                        If DataGridView2.Item(0, s).Value = "" Or DataGridView2.Item(0, s).Value = Nothing Then
                            MsgBox("Заполните марку провода основной линии!!!", 64 + TopMostMsg, "Сообщение")
                            GoTo HELL
                        End If
                    Next
                Else

                    Dim kolDG As Integer = 0
                    Dim kolDG2 As Integer = 0
                    For r = 0 To DataGridView2.RowCount - 1
                        If DataGridView2.Item(0, r).Value = "" Or DataGridView2.Item(0, r).Value = Nothing Then
                            kolDG = 1
                        End If
                        If DataGridView2.Item(0, r).Value <> "" Then
                            kolDG2 = 1
                        End If

                    Next
                    If kolDG = 1 And kolDG2 = 1 Then
                        MsgBox("Заполните марку провода основной линии, либо удалите полностью!!!", 64 + TopMostMsg, "Сообщение")
                        GoTo HELL
                    End If
                End If

                '-------------------------------
                'уточнение марка провода не заполнена
                DataGridView2.CurrentCell = Nothing
                ' Any blank brand that got past the checks above, such as an all-blank grid, asks
                ' the user once because of Exit For. Only Yes continues, while No and Cancel both
                ' abort.
                For gg = 0 To DataGridView2.Rows.Count - 1
                    If DataGridView2.Item(0, gg).Value = "" Then
                        Dim vopros As String = "Сообщение"
                        Dim buttons As MsgBoxStyle = MsgBoxStyle.YesNoCancel
                        Dim result As MsgBoxResult
                        Dim yoyo As String = "Отсутствует марка провода, продолжить построение по существующей линии???"
                        result = MsgBox(yoyo, buttons + vbQuestion + TopMostMsg, vopros)
                        If result = MsgBoxResult.Yes Then
                        Else
                            GoTo HELL
                        End If
                        Exit For
                    End If
                Next

                '-------------------------------
            End If

            'проверка опоры троса

            Try
                ' The cable brand is checked only when the tab control has exactly three pages.
                If TabControl3.TabPages.Count = 3 Then
                    If ComboBox19.Text = "" Or ComboBox19.Text = Nothing Then
                        Dim vopros As String = "Сообщение"
                        Dim buttons As MsgBoxStyle = MsgBoxStyle.YesNoCancel
                        Dim result As MsgBoxResult
                        Dim yoyo As String = "Отсутствует марка троса, ПРОДОЛЖИТЬ построение без троса???"
                        result = MsgBox(yoyo, buttons + vbQuestion + TopMostMsg, vopros)
                        If result = MsgBoxResult.Yes Then
                        Else
                            GoTo HELL
                        End If
                    End If
                End If
            Catch ex As Exception
            End Try

            '--------------
            FunMASHTAB(Activdoc)

            Dim proverka2 As Integer = 0

            ' VINOSKA100 is told whether grid column 1 is currently visible.
            If DataGridView2.Columns(1).Visible = True Then proverka2 = 1

            VINOSKA100(DataGridView2, ComboBox1.Text, proverka2)

            ' ВЫНОСКИ НЕ ВЫБРАНЫ
            Try
                ' The first 201 rows are cleared. If the array is smaller, the exception is
                ' swallowed after the rows that exist have been cleared.
                For I = 0 To 200
                    MassivPAM99(I, 0) = ""
                    MassivPAM99(I, 1) = 0
                Next
            Catch ex As Exception
            End Try

            'проверка размеров опоры

            Try
                If (ComboBox2.SelectedIndex = 0 Or ComboBox2.SelectedIndex = 1) Then
                    ' The text is converted implicitly. Non-numeric input throws, which the Catch
                    ' turns into the "correct sizes" message. The form stays visible because it
                    ' has not been hidden yet.
                    If TextBox12.Text < 0.3 Then
                        MsgBox("Размеры опоры д.б. не менее 0,3м!!!", 16 + TopMostMsg, "Ошибка")
                        GoTo HELL
                    End If

                End If
            Catch ex As Exception
                MsgBox("Установите корректные размеры опоры!!!", 16 + TopMostMsg, "Ошибка")
                GoTo HELL
            End Try

            'проверка длин пролёта
            Try
                If ComboBox7.SelectedIndex > 0 Then
                    ' The first ten spans must be nonzero only when entry 13 is "0".
                    If DLINAPROLET(13) = "0" Then
                        If DLINAPROLET(0) = "0" Or DLINAPROLET(1) = "0" Or DLINAPROLET(2) = "0" Or DLINAPROLET(3) = "0" Or DLINAPROLET(4) = "0" _
                            Or DLINAPROLET(5) = "0" Or DLINAPROLET(6) = "0" Or DLINAPROLET(7) = "0" Or DLINAPROLET(8) = "0" Or DLINAPROLET(9) = "0" Then
                            MsgBox("Длина пролёта д.б. > 0!!!", 16 + TopMostMsg, "Ошибка")
                            GoTo HELL
                        End If
                    End If
                End If
            Catch ex As Exception
            End Try

            FunActiv()

            Try
                Dim canselD = Activdoc.GetVariable("FIELDEVAL")
                ' FIELDEVAL is read and written as a Short, and it is set only when it differs
                ' from 31.
                If canselD <> CShort(31) Then
                    Activdoc.SetVariable("FIELDEVAL", CShort(31))
                End If
            Catch ex As Exception
            End Try
            '***************************************************

            Me.Hide()
            OKOF = 0
            Try
                ' Cancelling the pick throws, and the handler jumps to HELL with oshibka set to 1.
                ' The Z coordinate is forced to 0 so the line is drawn in the XY plane.
                TN = CType(Activdoc.Utility.GetPoint(, "Укажите начальную точку ВЛ!"), Double())
                TN(2) = 0
            Catch ex As System.Exception
                oshibka = 1
                GoTo HELL
            End Try

            '----------добавление слоя----------
            Try
                ' Errors from adding the layer, such as an invalid name, are ignored and drawing
                ' continues.
                Dim VL99SLOIS = Activdoc.Layers.Add(TextBox1.Text)

            Catch ex As Exception
            End Try

            ' Both values are reset before each drawing call, which receives UGOL as an argument.
            UGOL = 1000
            RIS = 0


            '-------------------------''
            If BLOCK2023 = 0 Then


                ' The progIDstr checks are independent Ifs, so if none matches nothing is drawn
                ' but the menu is still shown.
                If progIDstr = "AutoCAD.Application" Then
                    RISOVANIE(Activdoc, TN, UGOL, LETTERdlina, starBlock)
                End If

                If progIDstr = "NanoCAD.Application" Then
                    RISOVANIEN(Activdoc, TN, UGOL, LETTERdlina, starBlock)
                    Try
                        ' Sends a cancel command followed by Enter to NanoCAD after drawing. A
                        ' failure here is ignored.
                        Activdoc.SendCommand("*Отмена*" & Chr(13))
                    Catch ex As Exception
                    End Try
                End If

                If progIDstr = "BricscadApp.AcadApplication" Then
                    RISOVANIEB(Activdoc, TN, UGOL, LETTERdlina, starBlock)
                End If

                If progIDstr = "ZWCAD.Application" Then
                    RISOVANIEZ(Activdoc, TN, UGOL, LETTERdlina, starBlock)

                End If


            Else

                Try
                    ' The attribute-block layer must be unlocked before RISOVANIE2023 runs.
                    Activdoc.Layers.item("Блок_атрибут").Lock = False
                Catch ex As Exception
                End Try

                RISOVANIE2023(Activdoc, TN, UGOL, LETTERdlina, starBlock)

            End If


            Меню.Show()
        Catch ex As Exception
            Try
                If BLOCK2023 = 1 Then
                    ' When an error occurs on the BLOCK2023 path, the layer that was unlocked
                    ' before drawing is locked again.
                    Activdoc.Layers.item("Блок_атрибут").Lock = True

                End If
            Catch ex2 As Exception
            End Try
            oshibka = 1
            MsgBox(ex.Message, 16 + TopMostMsg, "Ошибка")
        End Try
HELL:
        ' The form comes back only when the start point pick failed or the run threw an error, and
        ' VIDpostr is 0; checks that fail before Me.Hide leave it visible.
        If oshibka = 1 And VIDpostr = 0 Then
            Me.Show()
        End If
    End Sub
End Class

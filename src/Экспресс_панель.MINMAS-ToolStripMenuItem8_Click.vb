' Selects, in the CAD drawing open through Form1, the support blocks of every line named in
' Namelinii, then zooms the view to them. Supports can be limited to a range of support numbers
' and to branch or non-branch supports. The click handler asks for confirmation and gets the range
' from MINMAS. For each line name it calls MASSIVPAM and then reads DataGridView10: it warns about
' repeated support numbers, filters the rows, and gathers each kept row's entity handle and
' insertion point. The handles go to the _SELECT command in a way that depends on Form1.progIDstr,
' and the points form one bounding box used for ZoomWindow.
Imports System
Imports System.Data
Imports System.Data.SqlServerCe
Imports System.Text.RegularExpressions
Imports Newtonsoft.Json

Partial Public Class Экспресс_панель
    Inherits System.Windows.Forms.Form

    Friend WithEvents ToolStripDropDownButton3 As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents DataGridView10 As System.Windows.Forms.DataGridView
    ''' <summary>
    ''' Lower bound of the support-number range, parsed by MINMAS into min100.
    ''' </summary>
    Friend WithEvents ToolStripTextBox2 As System.Windows.Forms.ToolStripTextBox
    ''' <summary>
    ''' Upper bound of the support-number range, parsed by MINMAS into max100.
    ''' </summary>
    Friend WithEvents ToolStripTextBox3 As System.Windows.Forms.ToolStripTextBox
    ''' <summary>
    ''' Branch filter in the click handler: index 1 drops branch supports, index 2 keeps only branch
    ''' supports, any other index filters nothing.
    ''' </summary>
    Friend WithEvents ToolStripComboBox6 As System.Windows.Forms.ToolStripComboBox

    ''' <summary>
    ''' 4096 equals the system-modal message box flag, so adding it keeps the question above other
    ''' windows.
    ''' </summary>
    Const TopMostMsg As Int32 = &H1000 '4096 (decimal)
    ''' <summary>
    ''' Turns the range text boxes into comparable numbers for column 38. The callers' own values
    ''' are left as they were when ToolStripComboBox1 is not at index 1, when a text box holds more
    ''' than six digit groups, or when parsing throws, because the exception is swallowed.
    ''' </summary>
    Public Sub MINMAS(ByRef min100 As Double, ByRef max100 As Double, ByRef kof100 As Integer)
        Try
            If ToolStripComboBox1.SelectedIndex = 1 Then
                ' kof100 = 1 tells the caller to apply the range filter; otherwise it stays as the
                ' caller set it.
                kof100 = 1
                Dim RESS As String = ""
                If ToolStripTextBox2.Text = "" Then
                    ' An empty lower bound means no lower limit.
                    min100 = 0
                Else
                    RESS = ToolStripTextBox2.Text
                    ' Each run of digits becomes one element, so separators such as dots, dashes
                    ' or spaces only split the groups.
                    Dim smes2 As String() = (From M As Match In Regex.Matches(RESS, "[0-9]+(\[0-9]+)?") Select M.Groups(0).Value).ToArray
                    If smes2.Length = 1 Then
                        ' Groups are weighted 100000, 1000, 1, 1/1000, 1/100000, 1/10000000. For
                        ' example "5" gives 500000 and "5.3" gives 500003.
                        min100 = CDbl(smes2(0)) * 100 * 1000
                    End If

                    If smes2.Length = 2 Then
                        min100 = CDbl(smes2(0)) * 100 * 1000 + CDbl(smes2(1))
                    End If

                    If smes2.Length = 3 Then
                        ' Example: "3-2-1" gives 3*100000 + 2*1000 + 1 = 302001.
                        min100 = CDbl(smes2(0)) * 100 * 1000 + CDbl(smes2(1)) * 1000 + CDbl(smes2(2))
                    End If
                    If smes2.Length = 4 Then
                        min100 = CDbl(smes2(0)) * 100 * 1000 + CDbl(smes2(1)) * 1000 + CDbl(smes2(2)) + CDbl(smes2(3)) / 1000
                    End If
                    If smes2.Length = 5 Then
                        min100 = CDbl(smes2(0)) * 100 * 1000 + CDbl(smes2(1)) * 1000 + CDbl(smes2(2)) + CDbl(smes2(3)) / 1000 + CDbl(smes2(4)) / (100 * 1000)
                    End If
                    If smes2.Length = 6 Then
                        min100 = CDbl(smes2(0)) * 100 * 1000 + CDbl(smes2(1)) * 1000 + CDbl(smes2(2)) + CDbl(smes2(3)) / 1000 + CDbl(smes2(4)) / (100 * 1000) + CDbl(smes2(5)) / (10 * 1000 * 1000)
                    End If

                End If

                If ToolStripTextBox3.Text = "" Then
                    ' An empty upper bound becomes 100000000, which matches the caller's default
                    ' for max100.
                    max100 = 100 * 1000 * 1000
                Else
                    RESS = ToolStripTextBox3.Text
                    ' Uses the same digit-group weighting as the lower bound, so both ends compare
                    ' on one scale.
                    Dim smes2 As String() = (From M As Match In Regex.Matches(RESS, "[0-9]+(\[0-9]+)?") Select M.Groups(0).Value).ToArray
                    If smes2.Length = 1 Then
                        max100 = CDbl(smes2(0)) * 100 * 1000
                    End If

                    If smes2.Length = 2 Then
                        max100 = CDbl(smes2(0)) * 100 * 1000 + CDbl(smes2(1))
                    End If

                    If smes2.Length = 3 Then
                        max100 = CDbl(smes2(0)) * 100 * 1000 + CDbl(smes2(1)) * 1000 + CDbl(smes2(2))
                    End If
                    If smes2.Length = 4 Then
                        max100 = CDbl(smes2(0)) * 100 * 1000 + CDbl(smes2(1)) * 1000 + CDbl(smes2(2)) + CDbl(smes2(3)) / 1000
                    End If
                    If smes2.Length = 5 Then
                        max100 = CDbl(smes2(0)) * 100 * 1000 + CDbl(smes2(1)) * 1000 + CDbl(smes2(2)) + CDbl(smes2(3)) / 1000 + CDbl(smes2(4)) / (100 * 1000)
                    End If
                    If smes2.Length = 6 Then
                        max100 = CDbl(smes2(0)) * 100 * 1000 + CDbl(smes2(1)) * 1000 + CDbl(smes2(2)) + CDbl(smes2(3)) / 1000 + CDbl(smes2(4)) / (100 * 1000) + CDbl(smes2(5)) / (10 * 1000 * 1000)
                    End If
                End If

            End If

        Catch ex As Exception

        End Try
    End Sub

    Private Sub ToolStripMenuItem8_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem8.Click
        Try
            ' Namelinii holds one or more line names separated by "^"; without one, nothing can be
            ' selected.
            If Namelinii = "" Then
                MsgBox("Выберите линию из списка!!!", vbInformation + vbSystemModal, "Сообщение")
                GoTo Konec
            End If
            Dim VV As Integer = 0
            ' FunCAD reports through VV; a value of 1 ends the handler at once, without the
            ' Form4.Close at Konec.
            Form1.FunCAD(VV, Form1.AcadApp, Form1.Activdoc)
            If VV = 1 Then
                Exit Sub
            End If
            Dim NumMsg As String = "Вы уверены, что хотите ВЫДЕЛИТЬ участок???"
            Dim fullprovstr As String
            Dim Title As String
            Dim Style As MsgBoxStyle = MsgBoxStyle.YesNoCancel
            Title = "Сообщение"
            Dim otv As MsgBoxResult = MsgBox(NumMsg, Style + vbQuestion + TopMostMsg, Title)
            ' 7 is No, 2 is Cancel, 3 is Abort; together with Ignore, only Yes lets the selection
            ' proceed.
            If otv = 7 Or otv = 2 Or otv = 3 Or otv = vbIgnore Then
                GoTo Konec
            End If
            If Form1.progIDstr = "NanoCAD.Application" Then
                Try
                    ' Clears any earlier NanoCAD selection before the new rows are highlighted; a
                    ' failure here is ignored.
                    Form1.Activdoc.SendCommand("UnSelectAll" & vbCr)
                Catch ex As Exception
                End Try
            End If
            Dim kof100 As Integer = 0
            Dim min100 As Double = 0
            Dim max100 As Double = 100 * 1000 * 1000
            MINMAS(min100, max100, kof100)
            ' Only a reversed range is rejected; equal bounds select a single number.
            If min100 > max100 Then
                MsgBox("Установите корректно номера опор!!!", vbCritical + vbSystemModal, "Ошибка")
                GoTo Konec
            End If
            Dim Flagok As Integer = 0
            Dim Txtatr As String = ""
            Dim NULPOINTD3(2) As Double
            Dim NULPOINTD5(2) As Double
            ' These start values are sentinels. The "ymin" variables actually track the largest X
            ' (B) and Y (A), and the "xmin" ones the smallest. They are declared outside the line
            ' loop, so the box grows across all lines.
            Dim xminB As Double = 1000000000
            Dim yminB As Double = -100000000
            Dim xminA As Double = 1000000000
            Dim yminA As Double = -100000000
            Try
                Dim A() As String
                A = Namelinii.Split("^")
                For I As Int32 = 0 To A.Length - 1
                    fullprovstr = ""
                    Dim metkall As Integer = 0
                    Dim wsegok As Integer = 0
                    Dim prov As String = ""
                    ' Each line name is passed to MASSIVPAM before DataGridView10 is read as that
                    ' line's rows.
                    MASSIVPAM(A(I))
                    Try
                        For J As Integer = 0 To DataGridView10.RowCount - 2
                            ' Values are stored as " value " so that, for example, 1 is not found
                            ' inside 12. Each repeated column-3 value is recorded once, on its
                            ' first occurrence.
                            If Not fullprovstr.Contains(" " + DataGridView10.Item(3, J).Value + " ") Then
                                For U As Integer = J + 1 To DataGridView10.RowCount - 1
                                    If DataGridView10.Item(3, J).Value = DataGridView10.Item(3, U).Value Then
                                        fullprovstr = fullprovstr + " " + DataGridView10.Item(3, J).Value + " "
                                        Exit For
                                    End If
                                Next
                            End If
                        Next
                        If fullprovstr <> "" Then
                            fullprovstr = "На трассе: " & A(I) & "-одинаковые опоры №:" & fullprovstr
                            NumMsg = fullprovstr + vbCr + "Продолжить???"
                            Title = "Сообщение"
                            otv = MsgBox(NumMsg, Style + vbQuestion + TopMostMsg, Title)
                            If otv = 7 Or otv = 2 Or otv = 3 Or otv = vbIgnore Then
                                ' Declining skips this line's rows and clears the grid, while rows
                                ' already gathered from earlier lines are still selected.
                                GoTo IIk
                            End If
                        End If
                    Catch ex As Exception

                    End Try

                    ' A nonzero row count converts to True.
                    If DataGridView10.RowCount Then
                        For I0 As Int32 = 0 To DataGridView10.RowCount - 1

                            Form4.ProgressBar1.PerformStep()
                            Dim flag As Integer = 0
                            If kof100 = 1 Then
                                ' With a range active, rows whose column 3 is "-//-" are never
                                ' kept. Other rows are kept when column 38 lies within
                                ' min100..max100 inclusive.
                                If DataGridView10.Item(3, I0).Value <> "-//-" Then
                                    If min100 <= DataGridView10.Item(38, I0).Value And max100 >= DataGridView10.Item(38, I0).Value Then
                                        flag = 1
                                    End If
                                End If

                            Else
                                flag = 1
                            End If
                            ' The branch test depends on the block tag: this block marks branches
                            ' in column 6, the next one marks them in column 2.
                            If DataGridView10.Item(0, I0).Tag = "Блок_ЛЭП_ПРО_Опора2023" Then
                                If ToolStripComboBox6.SelectedIndex = 1 Then
                                    If DataGridView10.Item(6, I0).Value = "Абонентское ответвление" Then
                                        flag = 0
                                    End If
                                End If
                                If ToolStripComboBox6.SelectedIndex = 2 Then
                                    If DataGridView10.Item(6, I0).Value <> "Абонентское ответвление" Then
                                        flag = 0
                                    End If
                                End If
                            End If
                            If DataGridView10.Item(0, I0).Tag = "Блок_Опора_Нилед" Then
                                If ToolStripComboBox6.SelectedIndex = 1 Then
                                    If DataGridView10.Item(2, I0).Value = "Отв. №" Then
                                        flag = 0
                                    End If
                                End If
                                If ToolStripComboBox6.SelectedIndex = 2 Then
                                    If DataGridView10.Item(2, I0).Value <> "Отв. №" Then
                                        flag = 0
                                    End If
                                End If
                            End If
                            If flag = 1 Then
                                Dim strbl As Object = Nothing
                                ' Column 11 holds the point as an indexable value: element 0 is X
                                ' and element 1 is Y.
                                strbl = DataGridView10.Item(11, I0).Value
                                If strbl(0) > yminB Then
                                    yminB = strbl(0)
                                End If
                                If strbl(0) < xminB Then
                                    xminB = strbl(0)
                                End If
                                If strbl(1) > yminA Then
                                    yminA = strbl(1)
                                End If
                                If strbl(1) < xminA Then
                                    xminA = strbl(1)
                                End If
                                ' Builds one (handent "handle") expression per kept row, each
                                ' ended with a carriage return, for the _SELECT command below.
                                Txtatr = Txtatr + "(handent """ & DataGridView10.Item(0, I0).Value & """)" & vbCr
                                If Form1.progIDstr = "NanoCAD.Application" Then
                                    Dim tmp3 As Object = Nothing
                                    ' NanoCAD gets visible feedback by highlighting each object
                                    ' found by its handle.
                                    tmp3 = Form1.Activdoc.HandleToObject(DataGridView10.Item(0, I0).Value)
                                    tmp3.Highlight(True)
                                End If
                                metkall = 1
                            End If
                        Next
                    End If

                    If metkall = 0 Then
                        MsgBox("НЕ обнаружена линия: " & A(I), vbInformation + vbSystemModal, "Сообщение")
                    Else
                        Flagok = 1
                        ' When every kept point is the same, the box has no size. A 60-unit square
                        ' is then centred on it, e.g. point (100,200) gives corners (70,170) and
                        ' (130,230).
                        If yminB <> xminB Or yminA <> xminA Then
                            NULPOINTD3(0) = xminB
                            NULPOINTD3(1) = xminA
                            NULPOINTD5(0) = yminB
                            NULPOINTD5(1) = yminA
                        Else
                            NULPOINTD3(0) = xminB - 30
                            NULPOINTD3(1) = xminA - 30
                            NULPOINTD5(0) = NULPOINTD3(0) + 60
                            NULPOINTD5(1) = NULPOINTD3(1) + 60
                        End If
                    End If
IIk:
                    ' Clearing the rows here keeps the next line's rows from mixing with this
                    ' line's.
                    DataGridView10.RowCount = 0
                    Form4.ProgressBar1.Value = Form4.ProgressBar1.Maximum
                Next
                ' Flagok is set once any line produced at least one kept row.
                If Flagok = 1 Then

                    Dim selSet1 As Object = Nothing
                    If Form1.progIDstr = "AutoCAD.Application" Then
                        Try
                            Dim SelSets As Object = Form1.Activdoc.SelectionSets
                            For Each selSet1 In SelSets
                                'find the set by its name
                                If selSet1.Name = "Sokol" Then
                                    ' The set is deleted first so that adding a new set under the
                                    ' same name does not fail.
                                    selSet1.Delete()
                                    Exit For
                                End If
                            Next
                            Dim groupCodes(1) As Short
                            Dim DataValues(1) As Object
                            ReDim groupCodes(1)
                            ReDim DataValues(1)
                            groupCodes(0) = 0
                            ' Group code 0 filters by entity type (block inserts) and group code 8
                            ' by layer, taken from ToolStripDropDownButton3.
                            DataValues(0) = "insert"
                            groupCodes(1) = 8
                            DataValues(1) = ToolStripDropDownButton3.Text
                            selSet1 = Form1.Activdoc.SelectionSets.Add("Sokol")
                            ' Mode 5 selects all entities in the drawing that match the filter.
                            selSet1.Select(5, , , groupCodes, DataValues)
                        Catch ex As Exception
                        End Try

                        Dim PICKADD As Object
                        Try
                            PICKADD = Form1.Activdoc.GetVariable("PICKADD")
                            If PICKADD <> 2S Then
                                ' PICKADD 2 makes picks add to the current selection and keeps
                                ' objects selected after SELECT ends.
                                Form1.Activdoc.SetVariable("PICKADD", 2S)
                            End If
                        Catch exep As Exception

                        End Try
                        ' Each handent line is picked by SELECT, and the trailing carriage return
                        ' ends the object prompt.
                        Form1.Activdoc.SendCommand("_SELECT" + vbCr + Txtatr + vbCr)
                    End If

                    If Form1.progIDstr = "NanoCAD.Application" Then

                    End If

                    If Form1.progIDstr = "BricscadApp.AcadApplication" Then
                        ' Two Escapes cancel any running command so that _SELECT starts from the
                        ' command prompt.
                        Form1.Activdoc.SendCommand(Chr(27) + Chr(27))
                        Form1.Activdoc.SendCommand("_SELECT" + vbCr + Txtatr + vbCr + vbCr)
                    End If

                    Try
                        ' The corners are the box of all kept rows across all lines, as set in the
                        ' last line that had any.
                        Form1.Activdoc.Application.ZoomWindow(NULPOINTD3, NULPOINTD5)
                    Catch ex As Exception
                    End Try

                    For process As Integer = 0 To 200
                        Form4.ProgressBar1.PerformStep()
                    Next
                    Form4.Close()
                    Try
                        ' Random.Next with equal bounds returns that bound, so the toast always
                        ' gets 2000 and height 100.
                        Dim TF As New ToastForm(rng.Next(2000, 2000), "Команда выполнена УСПЕШНО!!!") With {.Height = rng.Next(100, 100)}
                        TF.Show()

                    Catch ex As Exception
                    End Try
                End If

            Catch ex As Exception

            End Try
        Catch ex As Exception

        End Try
' Every early exit except the FunCAD check comes here, so the progress form is closed.
Konec:
        Try
            Form4.Close()
        Catch ex As Exception
        End Try

    End Sub

End Class

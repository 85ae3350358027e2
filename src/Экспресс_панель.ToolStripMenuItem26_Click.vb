' Reverses the order of one named line's supports in the open CAD drawing. The line's rows are
' read from DataGridView10 from the last row to the first, and each main-line block takes the
' number, prefix and neighbouring geometry that belong to the opposite end of the line. Blocks
' tagged "Блок_ЛЭП_ПРО_Опора2023" pass their data through Form1.masBLOCK2023 row 501 (row 200 for
' their attached branch blocks) between InfoBLOCK2023 and SOHRAN2023. Blocks tagged
' "Блок_Опора_Нилед" have their dynamic properties and attributes written directly. Kept blocks
' are gathered in otv in the new order and then linked to their previous and next neighbours. Most
' steps sit in Try blocks with empty Catch, so a failing step leaves that block as it was.
Imports System.Text.RegularExpressions

Partial Public Class Экспресс_панель
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Control leaves through label 1, which closes Form4, or through label 2, which does not close
    ''' it. Each early exit therefore has to pick the right label: label 2 is used only when the CAD
    ''' connection step asks for it.
    ''' </summary>
    Private Sub ToolStripMenuItem26_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem26.Click
        Try
            Dim ao As Integer
            Dim s, ss As String
            Dim k As MsgBoxStyle
            Dim r As MsgBoxResult
            Dim ii As Integer
            Dim QQ As Double
            Dim NErr As Double
            Dim Z As Integer
            Dim Textlin As String
            ' Vpoint and Vpoint2 receive the lower-left and upper-right corners of the area
            ' covered by the processed main-line points once the walk has finished.
            Dim Vpoint(2) As Double
            Dim Vpoint2(2) As Double
            Dim minX As Double
            Dim maxX As Double
            Dim minY As Double
            Dim maxY As Double
            ' Vyn becomes 1 the first time a "Блок_ЛЭП_ПРО_Опора2023" block unlocks the
            ' "Блок_атрибут" layer. It later decides whether the layer is locked again, whether
            ' non-main rows are relabelled, and which of the two linking schemes runs.
            Dim Vyn As Integer
            ' With no line chosen nothing has been started, so the handler goes straight to label
            ' 1, which only tries to close Form4.
            If Namelinii = "" Then
                MsgBox("Выберите линию из списка!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                GoTo 1
            End If
            ' linii counts the selected lines; more than one is refused, because the reversal
            ' walks a single grid of rows.
            If linii > 1 Then
                MsgBox("Только для одной линии!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo 1
            End If
            ' ao is reset first so that a stale value cannot end the handler. If Form1.FunCAD
            ' leaves it at 1, control jumps to label 2 and Form4 is left open.
            ao = 0
            Form1.FunCAD(ao, Form1.AcadApp, Form1.Activdoc)
            If ao = 1 Then
                GoTo 2
            End If
            s = "Вы уверены, что хотите РАЗВЕРНУТЬ трассу???"
            k = MsgBoxStyle.YesNoCancel
            ss = "Сообщение"
            ' The style adds 32 (the question icon) and TopMostMsg to YesNoCancel. Only Yes goes
            ' on, because No, Cancel, Abort and Ignore all jump to label 1.
            r = MsgBox(s, k + 32 + TopMostMsg, ss)
            If r = vbNo Or r = vbCancel Or r = vbAbort Or r = vbIgnore Then GoTo 1
            ii = 0
            QQ = 0
            NErr = 100000000
            Try
                ' Only index 0 of ToolStripComboBox1 (the whole line) is accepted. If reading the
                ' combo box throws, the empty Catch lets processing continue as if index 0 were
                ' chosen.
                If ToolStripComboBox1.SelectedIndex <> 0 Then
                    MsgBox("Только вся линия!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    GoTo 1
                End If
            Catch ex As Exception
            End Try
            Z = 0
            Textlin = ""
            ' The bounds start at large opposite values, so the first point replaces both ends.
            ' For example, a first point (250, 40) sets minX and maxX to 250 and minY and maxY to
            ' 40.
            minX = 1000000000
            maxX = -100000000
            minY = 1000000000
            maxY = -100000000
            Vyn = 0
            Try
                Dim iOpora As Integer = 0
                Dim iOpora2 As String = ""
                Dim i2 As Integer = 0
                Dim i3 As String = ""
                ' MASSIVPAM is called with the line name before any grid access. Everything after
                ' it reads DataGridView10 in the state this call leaves it in.
                MASSIVPAM(Namelinii)
                Try
                    ' Each support number in column 3 that occurs more than once is recorded once
                    ' in iOpora2. For example, the column values 1, 2, 2, 3, 2 give " 2 ": the
                    ' first 2 finds its twin, and the later 2s are skipped because " 2 " is
                    ' already recorded.
                    For iDATA = 0 To DataGridView10.RowCount - 2
                        ' The surrounding spaces make the Contains test match whole numbers only,
                        ' so a recorded " 12 " does not hide a later "2".
                        If iOpora2.Contains(" " + DataGridView10.Item(3, iDATA).Value + " ") = False Then
                            For j = iDATA + 1 To DataGridView10.RowCount - 1
                                If DataGridView10.Item(3, iDATA).Value = DataGridView10.Item(3, j).Value Then
                                    iOpora2 = iOpora2 + " " + DataGridView10.Item(3, iDATA).Value + " "
                                    Exit For
                                End If
                            Next
                        End If
                    Next
                    ' A non-empty list means duplicates exist, and the user is asked whether to go
                    ' on. Any answer other than Yes jumps to label 40. There the grid is cleared,
                    ' but Z is still 0, so no success message appears before label 1 closes Form4.
                    If iOpora2 <> "" Then
                        iOpora2 = "На трассе: " & Namelinii & "-одинаковые опоры №:" & iOpora2
                        s = iOpora2 & vbCr & "Продолжить???"
                        ss = "Сообщение"
                        r = MsgBox(s, k + 32 + TopMostMsg, ss)
                        If r = vbNo Or r = vbCancel Or r = vbAbort Or r = vbIgnore Then GoTo 40
                    End If
                Catch ex As Exception
                End Try

                ' otv keeps, in column 0, the block objects that survive, in the reversed order in
                ' which they are met. Up to 5001 entries fit; ik is the count filled so far.
                Dim otv(5000, 2)
                Dim ik As Integer = 0
                Dim tk As Object = Nothing
                ' nomopor is a forward cursor into the grid, while i400 moves backward. The block
                ' met at row i400 from the bottom takes the label of the main row nomopor has
                ' reached from the top.
                Dim nomopor As Integer = 0
                ' An empty grid skips the whole walk, so i2 stays 0 and the "not found" message is
                ' shown.
                If DataGridView10.RowCount <> 0 Then
                    ' i400 is also decreased inside the body to jump over non-main rows. Visual
                    ' Basic's For uses the changed value for its next step, so skipped rows are
                    ' not visited again by the outer loop.
                    For i400 = DataGridView10.RowCount - 1 To 0 Step -1
                        ' One progress step per visited row; the inner skipping loops add their
                        ' own steps, so every row still advances the bar once.
                        Form4.ProgressBar1.PerformStep()
                        Dim isph As Integer = 0
                        ' Rows whose column 3 holds "-//-" are passed over entirely and take part
                        ' in nothing below.
                        If DataGridView10.Item(3, i400).Value <> "-//-" Then
                            isph = 1
                        End If
                        If isph = 1 Then
                            ' Only rows marked "Магистральная линия" in column 7 go through this
                            ' branch. All other rows fall to the Else far below, which can only
                            ' relabel attributes.
                            If DataGridView10.Item(7, i400).Value = "Магистральная линия" Then
                                ' tc1 is this row's point from column 11. tk0 (column 1) is
                                ' indexed with .value and tk2 (column 17) with .TextString,
                                ' matching the dynamic-property and attribute pair that the
                                ' attached-block code passes to VINOSKAOP in the same order.
                                Dim tc1 = DataGridView10.Item(11, i400).Value
                                Dim tc2 As Object = Nothing
                                Dim tk0 = DataGridView10.Item(1, i400).Value
                                Dim tk1 As Object = Nothing
                                ' tk1, tk3 and tc2 are filled later from the next main row in the
                                ' new order, once the non-main rows between them have been
                                ' skipped.
                                Dim tk2 = DataGridView10.Item(17, i400).Value
                                Dim tk3 As Object = Nothing
                                ' The block itself is fetched from the drawing by the handle
                                ' stored in column 0; tk is what ends up in otv and what is
                                ' deleted or updated at the end of the row.
                                tk = Form1.Activdoc.HandleToObject(DataGridView10.Item(0, i400).Value)
                                Dim Vpoint0 As Double = 0
                                Dim Vpoint1 As Double = 0
                                Dim Vpoint3 As Double = 0
                                Dim Vpoint4 As Double = 0
                                ' Opora set to 1 marks this block for deletion at the end of the
                                ' row instead of an update.
                                Dim Opora As Integer = 0
                                If DataGridView10.Item(0, i400).Tag = "Блок_ЛЭП_ПРО_Опора2023" Then
                                    ' Row 501 of masBLOCK2023 is loaded with this block's data,
                                    ' edited by the code below, and written back by SOHRAN2023
                                    ' after all the cases.
                                    Form1.InfoBLOCK2023(tk, 501)
                                    ' Every row except grid row 0 has a main row above it. Grid
                                    ' row 0 becomes the last support of the reversed line and
                                    ' takes the Else branch below.
                                    If i400 <> 0 Then
                                        ' Branch rows of these two kinds are left unchanged here,
                                        ' though their row 501 data is still saved further down.
                                        If DataGridView10.Item(6, i400).Value = "Ответвление от существующей" Or DataGridView10.Item(6, i400).Value = "Магистральное ответвление" Then
                                        Else
                                            Try
                                                ' nomopor moves to the next main row that is not
                                                ' "Ответвление от существующей". With main rows
                                                ' numbered 1 to 5, the bottom block gets the data of
                                                ' row "1", the next one met gets "2", and so on.
                                                Do While DataGridView10.Item(7, nomopor).Value <> "Магистральная линия" Or DataGridView10.Item(6, nomopor).Value = "Ответвление от существующей"
                                                    nomopor = nomopor + 1
                                                Loop
                                                ' Field 0 takes column 2's value, field 1 column 3's
                                                ' value (the support number), and field 43 column
                                                ' 2's Tag, all taken from the row nomopor reached.
                                                Form1.masBLOCK2023(501, 0) = DataGridView10.Item(2, nomopor).Value
                                                Form1.masBLOCK2023(501, 1) = DataGridView10.Item(3, nomopor).Value
                                                Form1.masBLOCK2023(501, 43) = DataGridView10.Item(2, nomopor).Tag
                                                ' The attribute layer is unlocked once, on the first
                                                ' block that needs it, and Vyn remembers that it
                                                ' must be locked again after the walk.
                                                If Vyn = 0 Then
                                                    Form1.Activdoc.Layers.item("Блок_атрибут").Lock = False
                                                    Vyn = 1
                                                End If
                                                Try
                                                    ' Attributes 6 and 1 both show the concatenation of
                                                    ' column 2's value, column 3's value and column 2's
                                                    ' Tag from the nomopor row, so the visible label
                                                    ' matches fields 0, 1 and 43 just stored.
                                                    tk2(6).TextString = DataGridView10.Item(2, nomopor).Value + DataGridView10.Item(3, nomopor).Value + DataGridView10.Item(2, nomopor).Tag
                                                    tk2(1).TextString = DataGridView10.Item(2, nomopor).Value + DataGridView10.Item(3, nomopor).Value + DataGridView10.Item(2, nomopor).Tag
                                                    Form1.VINOSKAOP(tk2, tk0)
                                                Catch ex As Exception
                                                End Try
                                                ' Advancing here makes the next main block met from
                                                ' the bottom take the next main row's label.
                                                nomopor = nomopor + 1
                                                ' Rows above that are not main-line are stepped
                                                ' over, so afterwards row i400 - 1 is the next main
                                                ' support in the reversed order. If none is left,
                                                ' the index reaches -1, the grid read throws, and
                                                ' the Catch below skips this block's remaining
                                                ' steps, including adding it to otv.
                                                Do While DataGridView10.Item(7, i400 - 1).Value <> "Магистральная линия"
                                                    Form4.ProgressBar1.PerformStep()
                                                    i400 = i400 - 1
                                                Loop
                                                Try
                                                    ' Field 23 holds the block's attached branch blocks
                                                    ' as handles joined by "^"; "0" or an empty string
                                                    ' means there are none.
                                                    Dim topor2 As String = Form1.masBLOCK2023(501, 23)
                                                    If topor2 <> "0" And topor2 <> "" Then
                                                        Dim IK1 As Integer = 0
                                                        ' ik2 numbers the subscriber branches from 1 in the
                                                        ' order their handles are listed.
                                                        Dim ik2 As Integer = 1
                                                        Dim topor As String() = topor2.Split("^")
                                                        Dim strt As String = ""
                                                        Dim strt2 As String = ""
                                                        Try
                                                            If Form1.masBLOCK2023(501, 1) <> "" Then
                                                                Dim Stroka As String = Form1.masBLOCK2023(501, 1)
                                                                Dim StrokaM() As String
                                                                ' Collects the digit groups of the new support
                                                                ' number. A support number "12/3" gives "12" and
                                                                ' "3".
                                                                StrokaM = Regex.Matches(Stroka, "[0-9]+(\[0-9]+)?").Cast(Of Object).Select(Function(m) CType(m, Match)).Select(Function(m) m.ToString).ToArray
                                                                ' One group is used as is. With several groups,
                                                                ' strt2 runs from the first group to the end of the
                                                                ' string, so "ТП-12/3" gives "12/3".
                                                                If StrokaM.Length = 1 Then
                                                                    strt2 = StrokaM(0)
                                                                Else
                                                                    strt2 = Stroka.Substring(Stroka.IndexOf(StrokaM(0)), Stroka.Length - Stroka.IndexOf(StrokaM(0)))
                                                                End If
                                                            End If
                                                        Catch ex As Exception
                                                        End Try
                                                        ' Each handle is processed on its own. An exception
                                                        ' anywhere in its Try skips the append further down,
                                                        ' so that handle is dropped from the rebuilt list.
                                                        For idat = 0 To topor.Length - 1
                                                            Try
                                                                Dim tam = Form1.Activdoc.HandleToObject(topor(idat))
                                                                Dim tamA = tam.GetAttributes
                                                                Dim tamD = tam.GetDynamicBlockProperties()
                                                                Try
                                                                    ' Row 200 serves as working storage for the attached
                                                                    ' block. If loading fails, row 200 keeps whatever
                                                                    ' the previous block left there.
                                                                    Form1.InfoBLOCK2023(tam, 200)
                                                                Catch ex As Exception
                                                                End Try
                                                                ' A subscriber branch takes the support's prefix and
                                                                ' the number strt2-ik2. With strt2 = "12/3", the
                                                                ' first branch becomes "12/3-1" and the second
                                                                ' "12/3-2", and field 25 keeps the bare counter.
                                                                If Form1.masBLOCK2023(200, 32) = "Абонентское ответвление" Then
                                                                    Form1.masBLOCK2023(200, 0) = Form1.masBLOCK2023(501, 0)
                                                                    Form1.masBLOCK2023(200, 1) = strt2 & "-" & ik2
                                                                    Form1.masBLOCK2023(200, 25) = ik2
                                                                    ' Form1.nastrBLOCK2023 is split on "^". Item 19
                                                                    ' equal to "1" turns the "аб.№" caption on, with the
                                                                    ' text height taken from item 20. A string with
                                                                    ' fewer items throws, and the handle is dropped as
                                                                    ' described above.
                                                                    Dim nast = Form1.nastrBLOCK2023.Split("^")
                                                                    If nast(19) = "1" Then
                                                                        tamA(8).TextString = "аб.№" & ik2
                                                                        tamA(8).Height = CDbl(nast(20))
                                                                    Else
                                                                        tamA(8).TextString = ""
                                                                    End If
                                                                    Form1.FunLvinoska2023(tamA, tamD, tam, 1, ik2)
                                                                    ' ik2 is increased right after numbering, so the
                                                                    ' chain loop below uses ik2 - 1 to refer to the
                                                                    ' branch just numbered.
                                                                    ik2 = ik2 + 1
                                                                    Form1.VINOSKAOP(tamA, tamD)
                                                                    Form1.SOHRAN2023(tam, 200)
                                                                    ' Blocks chained to this branch through field 22 are
                                                                    ' renumbered as sub-branches. After "12/3-1" they
                                                                    ' become "12/3-1.1", "12/3-1.2", and so on, until a
                                                                    ' block's field 22 is empty.
                                                                    Try
                                                                        Dim ik3 As Integer = 1
                                                                        Dim tam2 = tam
                                                                        Dim hand As String = Form1.masBLOCK2023(200, 22)
                                                                        Do While hand <> ""
                                                                            tam2 = Form1.Activdoc.HandleToObject(hand)
                                                                            Try
                                                                                ' Reloading row 200 for tam2 makes field 22, read
                                                                                ' again at the end of the loop, point to tam2's own
                                                                                ' successor.
                                                                                Form1.InfoBLOCK2023(tam2, 200)
                                                                            Catch ex As Exception
                                                                            End Try
                                                                            tamA = tam2.GetAttributes
                                                                            tamD = tam2.GetDynamicBlockProperties()
                                                                            Form1.masBLOCK2023(200, 0) = Form1.masBLOCK2023(501, 0)
                                                                            Form1.masBLOCK2023(200, 1) = strt2 & "-" & (ik2 - 1) & "." & ik3
                                                                            ' The row is saved before the attribute texts are
                                                                            ' set, so the stored number and the visible text are
                                                                            ' both built from the same fields 0 and 1.
                                                                            Form1.SOHRAN2023(tam2, 200)
                                                                            tamA(6).TextString = Form1.masBLOCK2023(200, 0) & Form1.masBLOCK2023(200, 1)
                                                                            tamA(1).TextString = Form1.masBLOCK2023(200, 0) & Form1.masBLOCK2023(200, 1)
                                                                            ik3 = ik3 + 1
                                                                            Form1.VINOSKAOP(tamA, tamD)
                                                                            Form1.FunLvinoska2023(tamA, tamD, tam2, 1, ik2 - 1)
                                                                            hand = Form1.masBLOCK2023(200, 22)
                                                                            tam2.Update()
                                                                        Loop
                                                                    Catch ex As Exception
                                                                    End Try
                                                                End If
                                                                ' A trunk branch keeps only the last digit group of
                                                                ' strt2 followed by "/0", so "12/3" gives "3/0" and
                                                                ' "15" gives "15/0".
                                                                If Form1.masBLOCK2023(200, 32) = "Магистральное ответвление" Then
                                                                    Dim Magistr As String = strt2
                                                                    Dim StrokaMmassiv() As String
                                                                    StrokaMmassiv = Regex.Matches(Magistr, "[0-9]+(\[0-9]+)?").Cast(Of Object).Select(Function(m) CType(m, Match)).Select(Function(m) m.ToString).ToArray
                                                                    Form1.masBLOCK2023(200, 0) = Form1.masBLOCK2023(501, 0)
                                                                    Form1.masBLOCK2023(200, 1) = StrokaMmassiv(StrokaMmassiv.Length - 1) & "/0"
                                                                    Form1.SOHRAN2023(tam, 200)
                                                                End If
                                                                ' strt rebuilds the handle list from the handles
                                                                ' that were processed without error, in their
                                                                ' original order.
                                                                If strt = "" Then
                                                                    strt = topor(idat)
                                                                Else
                                                                    strt = strt & "^" & topor(idat)
                                                                End If
                                                            Catch ex As Exception
                                                            End Try
                                                        Next
                                                        ' Field 23 is rewritten only when some handle was
                                                        ' dropped; SOHRAN2023 at the end of the block case
                                                        ' stores it.
                                                        If strt <> topor2 Then
                                                            topor2 = strt
                                                            Form1.masBLOCK2023(501, 23) = topor2
                                                        End If
                                                    End If
                                                Catch ex As Exception
                                                End Try
                                                ' The main row above in the grid is the next support
                                                ' in the reversed order. tk3 takes its attributes,
                                                ' tc2 its point and tk1 its dynamic properties.
                                                tk3 = DataGridView10.Item(17, i400 - 1).Value
                                                tc2 = DataGridView10.Item(11, i400 - 1).Value
                                                tk1 = DataGridView10.Item(1, i400 - 1).Value
                                                Try
                                                    ' Form1.KONEC receives the next support's point,
                                                    ' this support's point and this block's properties,
                                                    ' in that order.
                                                    Form1.KONEC(tc2, tc1, tk0)
                                                    Try
                                                        Dim Htr As Double = 0
                                                        ' NanoCAD gets the direction from a temporary line
                                                        ' drawn from tc2 to tc1, whose Angle is read before
                                                        ' the line is deleted. The other programs use
                                                        ' Utility.AngleFromXAxis on the same two points.
                                                        If Form1.progIDstr = "NanoCAD.Application" Then
                                                            Try
                                                                Dim pline = Form1.Activdoc.ModelSpace.AddLine(tc2, tc1)
                                                                Htr = pline.Angle
                                                                pline.delete()
                                                            Catch ex As Exception
                                                            End Try
                                                        Else
                                                            Htr = Form1.Activdoc.Utility.AngleFromXAxis(tc2, tc1)
                                                        End If
                                                        tk2(2).Rotation = Htr
                                                        tk2(7).Rotation = Htr
                                                        ' Angles in (π/2, 3π/2] are turned back by π so that
                                                        ' the two rotated attributes do not read upside
                                                        ' down. A span pointing straight left (Htr = π) ends
                                                        ' up with rotation 0.
                                                        If Htr > Math.PI / 2 And Htr <= Math.PI * 3 / 2 Then
                                                            tk2(2).Rotation = tk2(2).Rotation - Math.PI
                                                            tk2(7).Rotation = tk2(7).Rotation - Math.PI
                                                        End If
                                                    Catch ex As Exception
                                                    End Try
                                                    Try
                                                        ' Field 26 is the support type. Whether the next
                                                        ' support's property 5 mentions "(выноска)" decides
                                                        ' whether the type moves to its "(выноска)" variant
                                                        ' or back to the plain one.
                                                        Dim topor2 As String = Form1.masBLOCK2023(501, 26)
                                                        Dim t26 As String = CStr(tk1(5).value)
                                                        If t26.Contains("(выноска)") = True Then
                                                            If topor2 = "1. Стойка" Then
                                                                topor2 = "8. Стойка (выноска)"
                                                            End If
                                                            If topor2 = "2. Стойка + 1 подкос" Then
                                                                topor2 = "9. Стойка + 1 подкос (выноска)"
                                                            End If
                                                            If topor2 = "3. Стойка + 2 подкоса" Then
                                                                topor2 = "10. Стойка + 2 подкоса (выноска)"
                                                            End If
                                                            If topor2 = "12. Существующая стойка" Then
                                                                topor2 = "15. Существующая стойка (выноска)"
                                                            End If
                                                            If topor2 = "13. Существующая стойка + 1 подкос" Then
                                                                topor2 = "16. Существующая стойка + 1 подкос (выноска)"
                                                            End If
                                                            If topor2 = "14. Существующая стойка + 2 подкоса" Then
                                                                topor2 = "17. Существующая стойка + 2 подкоса (выноска)"
                                                            End If
                                                            ' The next block's offsets 32 to 35 are made
                                                            ' absolute from tc2 and then made relative to this
                                                            ' block's point tc1. With tc2 = (100, 50), tk1(32) =
                                                            ' 5 and tc1 = (80, 50), tk0(32) becomes 105 - 80 =
                                                            ' 25.
                                                            Vpoint0 = tc2(0) + tk1(32).value
                                                            Vpoint1 = tc2(1) + tk1(33).value
                                                            Vpoint3 = tc2(0) + tk1(34).value
                                                            Vpoint4 = tc2(1) + tk1(35).value
                                                            tk0(32).value = (Vpoint0 - tc1(0))
                                                            tk0(33).value = (Vpoint1 - tc1(1))
                                                            tk0(34).value = (Vpoint3 - tc1(0))
                                                            tk0(35).value = (Vpoint4 - tc1(1))
                                                            ' Properties 38 and 39 are zeroed only while
                                                            ' Form1.FunDLINA2023 runs; afterwards they are
                                                            ' overwritten with the next block's values.
                                                            tk0(38).value = CShort(0)
                                                            tk0(39).value = 0.0
                                                            Form1.FunDLINA2023(tk0, tk2)
                                                            tk0(38).value = tk1(38).value
                                                            tk0(39).value = tk1(39).value
                                                        Else
                                                            ' Without "(выноска)" on the next support, both the
                                                            ' "(выноска)" and the "(только опора)" variants fall
                                                            ' back to their plain types. For example, "6. Стойка
                                                            ' + 1 подкос (только опора)" becomes "2. Стойка + 1
                                                            ' подкос".
                                                            If topor2 = "8. Стойка (выноска)" Then
                                                                topor2 = "1. Стойка"
                                                            End If
                                                            If topor2 = "9. Стойка + 1 подкос (выноска)" Then
                                                                topor2 = "2. Стойка + 1 подкос"
                                                            End If
                                                            If topor2 = "10. Стойка + 2 подкоса (выноска)" Then
                                                                topor2 = "3. Стойка + 2 подкоса"
                                                            End If
                                                            If topor2 = "15. Существующая стойка (выноска)" Then
                                                                topor2 = "12. Существующая стойка"
                                                            End If
                                                            If topor2 = "16. Существующая стойка + 1 подкос (выноска)" Then
                                                                topor2 = "13. Существующая стойка + 1 подкос"
                                                            End If
                                                            If topor2 = "17. Существующая стойка + 2 подкоса (выноска)" Then
                                                                topor2 = "14. Существующая стойка + 2 подкоса"
                                                            End If

                                                            If topor2 = "5. Стойка (только опора)" Then
                                                                topor2 = "1. Стойка"
                                                            End If
                                                            If topor2 = "6. Стойка + 1 подкос (только опора)" Then
                                                                topor2 = "2. Стойка + 1 подкос"
                                                            End If
                                                            If topor2 = "7. Стойка + 2 подкоса (только опора)" Then
                                                                topor2 = "3. Стойка + 2 подкоса"
                                                            End If
                                                            If topor2 = "18. Существующая стойка (только опора)" Then
                                                                topor2 = "12. Существующая стойка"
                                                            End If
                                                            If topor2 = "19. Существующая стойка + 1 подкос (только опора)" Then
                                                                topor2 = "13. Существующая стойка + 1 подкос"
                                                            End If
                                                            If topor2 = "20. Существующая стойка + 2 подкоса (только опора)" Then
                                                                topor2 = "14. Существующая стойка + 2 подкоса"
                                                            End If

                                                        End If
                                                        ' The chosen type goes both to the block's property
                                                        ' 5 and to field 26, so the saved data and the
                                                        ' drawing agree.
                                                        tk0(5).value = topor2
                                                        Form1.masBLOCK2023(501, 26) = topor2
                                                    Catch ex As Exception
                                                    End Try


                                                Catch ex As Exception
                                                End Try
                                                Try
                                                    Dim Obhod As String = ""
                                                    ' Column 40 of the next row holds records joined by
                                                    ' "^", each made of fields joined by "*". Field 5 of
                                                    ' each record, when it is not "0" or empty, is
                                                    ' measured again from the other end as tk0(0) minus
                                                    ' its value. For example, 120 minus 30 gives
                                                    ' "90.00", written with the current culture's
                                                    ' decimal separator.
                                                    If DataGridView10.Item(40, i400 - 1).Value <> "" And DataGridView10.Item(40, i400 - 1).Value <> "0" Then
                                                        Dim smasO = DataGridView10.Item(40, i400 - 1).Value.ToString.Split("^")

                                                        For ITKoor = 0 To smasO.Length - 1
                                                            Dim TempTK = smasO(ITKoor).Split("*")
                                                            ' A record with fewer than six fields throws here.
                                                            ' The whole Try is then left, and field 41 keeps its
                                                            ' loaded value.
                                                            If TempTK(5) <> "0" And TempTK(5) <> "" Then
                                                                TempTK(5) = Format(CDbl(tk0(0).value) - CDbl(TempTK(5)), "0.00")
                                                            End If
                                                            Dim str = ""
                                                            For ITKoor2 = 0 To TempTK.Length - 1
                                                                If str = "" Then
                                                                    str = TempTK(ITKoor2)
                                                                Else
                                                                    str = str & "*" & TempTK(ITKoor2)
                                                                End If
                                                            Next
                                                            If ITKoor = 0 Then
                                                                Obhod = str
                                                            Else
                                                                Obhod = Obhod & "^" & str
                                                            End If
                                                        Next
                                                    End If
                                                    ' The rewritten records, or an empty string when
                                                    ' column 40 held nothing, become field 41 of this
                                                    ' block.
                                                    Form1.masBLOCK2023(501, 41) = Obhod
                                                Catch ex As Exception
                                                End Try
                                                ' The block is added to otv only when every step of
                                                ' this path reached here without an exception
                                                ' escaping to the Catch below.
                                                otv(ik, 0) = tk
                                                ik = ik + 1
                                            Catch ex As Exception
                                            End Try
                                        End If
                                    Else
                                        ' Grid row 0 becomes the last support of the reversed
                                        ' line. A subscriber branch there is left alone and is not
                                        ' added to otv.
                                        If DataGridView10.Item(6, i400).Value = "Абонентское ответвление" Then
                                        ElseIf DataGridView10.Item(6, i400).Value = "Ответвление от существующей" Then
                                            ' A branch from an existing line at this end is
                                            ' removed from the drawing at the end of the row.
                                            Opora = 1
                                        Else
                                            ' Unlike the search above, this one does not skip
                                            ' "Ответвление от существующей" rows, so the end
                                            ' support takes the first main row nomopor reaches.
                                            Do While DataGridView10.Item(7, nomopor).Value <> "Магистральная линия"
                                                nomopor = nomopor + 1
                                            Loop
                                            Form1.masBLOCK2023(501, 0) = DataGridView10.Item(2, nomopor).Value
                                            Form1.masBLOCK2023(501, 1) = DataGridView10.Item(3, nomopor).Value
                                            Form1.masBLOCK2023(501, 43) = DataGridView10.Item(2, nomopor).Tag
                                            If Vyn = 0 Then
                                                Form1.Activdoc.Layers.item("Блок_атрибут").Lock = False
                                                Vyn = 1
                                            End If
                                            Try
                                                tk2(6).TextString = DataGridView10.Item(2, nomopor).Value + DataGridView10.Item(3, nomopor).Value + DataGridView10.Item(2, nomopor).Tag
                                                tk2(1).TextString = DataGridView10.Item(2, nomopor).Value + DataGridView10.Item(3, nomopor).Value + DataGridView10.Item(2, nomopor).Tag
                                                Form1.VINOSKAOP(tk2, tk0)
                                            Catch ex As Exception
                                            End Try
                                            ' The end support changes every plain or "(выноска)"
                                            ' type to its "(только опора)" variant. For example,
                                            ' "9. Стойка + 1 подкос (выноска)" becomes "6. Стойка
                                            ' + 1 подкос (только опора)".
                                            Dim t26 As String = Form1.masBLOCK2023(501, 26)
                                            If t26 = "1. Стойка" Or t26 = "8. Стойка (выноска)" Then
                                                t26 = "5. Стойка (только опора)"
                                            End If
                                            If t26 = "2. Стойка + 1 подкос" Or t26 = "9. Стойка + 1 подкос (выноска)" Then
                                                t26 = "6. Стойка + 1 подкос (только опора)"
                                            End If
                                            If t26 = "3. Стойка + 2 подкоса" Or t26 = "10. Стойка + 2 подкоса (выноска)" Then
                                                t26 = "7. Стойка + 2 подкоса (только опора)"
                                            End If
                                            If t26 = "12. Существующая стойка" Or t26 = "15. Существующая стойка (выноска)" Then
                                                t26 = "18. Существующая стойка (только опора)"
                                            End If
                                            If t26 = "13. Существующая стойка + 1 подкос" Or t26 = "16. Существующая стойка + 1 подкос (выноска)" Then
                                                t26 = "19. Существующая стойка + 1 подкос (только опора)"
                                            End If
                                            If t26 = "14. Существующая стойка + 2 подкоса" Or t26 = "17. Существующая стойка + 2 подкоса (выноска)" Then
                                                t26 = "20. Существующая стойка + 2 подкоса (только опора)"
                                            End If
                                            tk0(5).value = t26
                                            Form1.masBLOCK2023(501, 26) = t26
                                            ' The end support has no following span, so field 41
                                            ' is cleared instead of taking a neighbour's records.
                                            Form1.masBLOCK2023(501, 41) = ""
                                            otv(ik, 0) = tk
                                            ik = ik + 1
                                        End If
                                    End If
                                    ' Row 501 is saved for every block of this kind that reaches
                                    ' here, including branch rows whose data was only loaded.
                                    Form1.SOHRAN2023(tk, 501)
                                End If

                                ' Blocks tagged "Блок_Опора_Нилед" are edited directly through tk0
                                ' and tk2, without masBLOCK2023.
                                If DataGridView10.Item(0, i400).Tag = "Блок_Опора_Нилед" Then
                                    If i400 <> 0 Then
                                        ' A branch-type support takes the last digit group of the
                                        ' nomopor row minus one, followed by "-1". Row number "8"
                                        ' gives "7-1", written as an underlined first line ("\L")
                                        ' and, after "\P", the row's DISTANCE value. nomopor is
                                        ' not moved in this case.
                                        If tk0(23).value = "3. Ответвление" Or tk0(23).value = "6. Ответвление (без выноски провода)" Then
                                            Dim Str3 As String = DataGridView10.Item(3, nomopor).Value
                                            Dim StrokaMass() As String
                                            StrokaMass = Regex.Matches(Str3, "[0-9]+(\[0-9]+)?").Cast(Of Object).Select(Function(m) CType(m, Match)).Select(Function(m) m.ToString).ToArray
                                            tk2(1).TextString = "{\L" + DataGridView10.Item(2, i400).Value + CStr(CDbl(StrokaMass(StrokaMass.Length - 1)) - 1.0) + "-1" + "}\P" + DataGridView10.Item(DISTANCE, i400).Value
                                        Else
                                            ' Otherwise the block takes the next main row's prefix
                                            ' and number in the same two-line format, and nomopor
                                            ' moves on.
                                            Do While DataGridView10.Item(7, nomopor).Value <> "Магистральная линия"
                                                nomopor = nomopor + 1
                                            Loop
                                            tk2(1).TextString = "{\L" + DataGridView10.Item(2, nomopor).Value + CStr(DataGridView10.Item(3, nomopor).Value) + "}\P" + DataGridView10.Item(DISTANCE, i400).Value
                                            nomopor = nomopor + 1
                                            ' Each non-main row between this support and the next
                                            ' main one is relabelled against the main row nomopor
                                            ' now points to, and i400 moves up past it.
                                            Do While DataGridView10.Item(7, i400 - 1).Value <> "Магистральная линия"
                                                Form4.ProgressBar1.PerformStep()
                                                ' A branch row keeps only its own last digit group
                                                ' after the new main number. Own "3-2" with main row
                                                ' number "5" gives "5-2".
                                                If DataGridView10.Item(6, i400 - 1).Value = "3. Ответвление" Or DataGridView10.Item(6, i400 - 1).Value = "6. Ответвление (без выноски провода)" Then
                                                    tk3 = DataGridView10.Item(17, i400 - 1).Value
                                                    Dim Str3 As String = DataGridView10.Item(3, i400 - 1).Value
                                                    Dim StrokaMass() As String
                                                    StrokaMass = Regex.Matches(Str3, "[0-9]+(\[0-9]+)?").Cast(Of Object).Select(Function(m) CType(m, Match)).Select(Function(m) m.ToString).ToArray
                                                    Do While DataGridView10.Item(7, nomopor).Value <> "Магистральная линия"
                                                        nomopor = nomopor + 1
                                                    Loop
                                                    Str3 = DataGridView10.Item(3, nomopor).Value
                                                    Dim StrokaMass2() As String
                                                    StrokaMass2 = Regex.Matches(Str3, "[0-9]+(\[0-9]+)?").Cast(Of Object).Select(Function(m) CType(m, Match)).Select(Function(m) m.ToString).ToArray
                                                    tk3(1).TextString = "{\L" + DataGridView10.Item(2, i400 - 1).Value + Str3 + "-" + StrokaMass(StrokaMass.Length - 1) + "}\P" + DataGridView10.Item(DISTANCE, i400 - 1).Value
                                                Else
                                                    tk3 = DataGridView10.Item(17, i400 - 1).Value
                                                    Dim Str3 As String = DataGridView10.Item(3, i400 - 1).Value
                                                    Dim StrokaMass() As String
                                                    StrokaMass = Regex.Matches(Str3, "[0-9]+(\[0-9]+)?").Cast(Of Object).Select(Function(m) CType(m, Match)).Select(Function(m) m.ToString).ToArray
                                                    Do While DataGridView10.Item(7, nomopor).Value <> "Магистральная линия"
                                                        nomopor = nomopor + 1
                                                    Loop
                                                    Str3 = DataGridView10.Item(3, nomopor).Value
                                                    Dim StrokaMass2() As String
                                                    StrokaMass2 = Regex.Matches(Str3, "[0-9]+(\[0-9]+)?").Cast(Of Object).Select(Function(m) CType(m, Match)).Select(Function(m) m.ToString).ToArray
                                                    If StrokaMass.Length > 1 Then
                                                        tk3(1).TextString = "{\L" + DataGridView10.Item(2, i400 - 1).Value + Str3 + "-" + StrokaMass(StrokaMass.Length - 2) + "." + StrokaMass(StrokaMass.Length - 1) + "}\P" + DataGridView10.Item(DISTANCE, i400 - 1).Value
                                                    End If
                                                End If
                                                i400 = i400 - 1
                                            Loop
                                            ' After the skip, row i400 - 1 is the next main
                                            ' support: tk3 takes its attributes, tc2 its point and
                                            ' tk1 its properties.
                                            tk3 = DataGridView10.Item(17, i400 - 1).Value
                                            tc2 = DataGridView10.Item(11, i400 - 1).Value
                                            tk1 = DataGridView10.Item(1, i400 - 1).Value

                                            ' Under NanoCAD, the block is moved onto the next
                                            ' support's point while the angle-related properties
                                            ' are copied, then moved back to where it was.
                                            If Form1.progIDstr = "NanoCAD.Application" Then
                                                Dim tmpX As Double = tk.Insertionpoint(0)
                                                Dim tmpY As Double = tk.Insertionpoint(1)
                                                Dim mm1(2) As Double
                                                Dim mm2(2) As Double
                                                mm1 = DataGridView10.Item(11, i400 - 1).Value
                                                mm2 = tk.Insertionpoint
                                                tk.Move(mm2, mm1)
                                                tk.Update()
                                                tk0(5).value = tk1(5).value
                                                tk0(6).value = tk1(6).value
                                                tk0(24).value = tk1(24).value

                                                ' When the next support's property 24 is 1, property
                                                ' 11 is copied turned by π; otherwise it is copied
                                                ' as is.
                                                If tk1(24).value = CShort(1) Then
                                                    tk0(11).value = tk1(11).value + Math.PI
                                                Else
                                                    tk0(11).value = tk1(11).value
                                                End If
                                                tk0(7).value = tk1(7).value
                                                tk0(9).value = tk1(9).value
                                                tk.Move(mm1, mm2)
                                                Vpoint0 = tc2(0) + tk1(5).value
                                                Vpoint1 = tc2(1) + tk1(6).value
                                                Vpoint3 = tc2(0) + tk1(3).value
                                                Vpoint4 = tc2(1) + tk1(4).value
                                                ' Property 0 is copied from the next support, and
                                                ' property 1 is turned by half a turn (π) from it.
                                                tk0(0).value = tk1(0).value
                                                tk0(1).value = tk1(1).value + Math.PI
                                                ' Offsets 5/6 and 3/4 become absolute from the next
                                                ' support's point tc2 and are then made relative to
                                                ' this support's point tc1, the same shift used for
                                                ' the other block kind.
                                                tk0(5).value = (Vpoint0 - tc1(0))
                                                tk0(6).value = (Vpoint1 - tc1(1))
                                                tk0(3).value = (Vpoint3 - tc1(0))
                                                tk0(4).value = (Vpoint4 - tc1(1))
                                            Else
                                                Vpoint0 = tc2(0) + tk1(5).value
                                                Vpoint1 = tc2(1) + tk1(6).value
                                                Vpoint3 = tc2(0) + tk1(3).value
                                                Vpoint4 = tc2(1) + tk1(4).value
                                                tk0(0).value = tk1(0).value
                                                tk0(1).value = tk1(1).value + Math.PI
                                                ' Property 24 is set to 0 first; it is overwritten a
                                                ' few steps later with the next support's value.
                                                tk0(24).value = CShort(0)
                                                tk0(5).value = (Vpoint0 - tc1(0))
                                                tk0(6).value = (Vpoint1 - tc1(1))
                                                tk0(3).value = (Vpoint3 - tc1(0))
                                                tk0(4).value = (Vpoint4 - tc1(1))
                                                tk0(11).value = tk1(11).value
                                                tk0(24).value = tk1(24).value
                                                tk0(7).value = tk1(7).value
                                                tk0(9).value = tk1(9).value
                                            End If

                                            otv(ik, 0) = tk
                                            ik = ik + 1
                                            ' If the next support is a branch type, a block at
                                            ' grid row 0 becomes "2. Только опора" and a block at
                                            ' grid row 1 becomes "1. Основной". In every other
                                            ' case the next support's type is copied.
                                            If (tk1(23).value = "3. Ответвление" Or tk1(23).value = "6. Ответвление (без выноски провода)") And i400 = 0 Then
                                                tk0(23).value = "2. Только опора"
                                            Else
                                                If (tk1(23).value = "3. Ответвление" Or tk1(23).value = "6. Ответвление (без выноски провода)") And i400 = 1 Then
                                                    tk0(23).value = "1. Основной"
                                                Else

                                                    tk0(23).value = tk1(23).value
                                                End If
                                            End If
                                            Try
                                                ' The visibility of attributes 1, 0 and 5 follows
                                                ' the next support, so hidden captions stay hidden
                                                ' after the reversal.
                                                tk2(1).invisible = tk3(1).invisible
                                                tk2(0).invisible = tk3(0).invisible
                                                tk2(5).invisible = tk3(5).invisible
                                            Catch ex As Exception
                                            End Try
                                        End If

                                        ' tk3 is set only when this block took the non-branch path
                                        ' above. In the branch path it is still Nothing, the first
                                        ' access throws, and attribute 14 is left unchanged.
                                        Try
                                            Dim Tr0 = "0"
                                            ' Attribute 14 gets the next support's records with
                                            ' field 5 measured from the other end, as done for
                                            ' column 40 of the other block kind. An empty or "0"
                                            ' source gives "0".
                                            If tk3(14).TextString <> "" And tk3(14).TextString <> "0" Then
                                                Dim Str = tk3(14).TextString.ToString.Split("^")
                                                For ITKoor = 0 To Str.Length - 1
                                                    Dim istr = Str(ITKoor).Split("*")
                                                    If istr(5) <> "0" And istr(5) <> "" Then
                                                        istr(5) = Format(CDbl(tk0(0).value) - CDbl(istr(5)), "0.00")
                                                    End If
                                                    Dim str1 = ""
                                                    For ITKoor2 = 0 To istr.Length - 1
                                                        If str1 = "" Then
                                                            str1 = istr(ITKoor2)
                                                        Else
                                                            str1 = str1 & "*" & istr(ITKoor2)
                                                        End If
                                                    Next
                                                    If ITKoor = 0 Then
                                                        Tr0 = str1
                                                    Else
                                                        Tr0 = Tr0 & "^" & str1
                                                    End If
                                                Next
                                            End If
                                            tk2(14).TextString = Tr0
                                        Catch ex As Exception
                                        End Try
                                    Else
                                        If (DataGridView10.Item(6, i400).Value = "3. Ответвление" Or DataGridView10.Item(6, i400).Value = "6. Ответвление (без выноски провода)") And DataGridView10.Item(7, i400).Value <> "Магистральная линия" Then
                                        Else
                                            ' Branch and existing-line types at the end of the
                                            ' reversed line are removed from the drawing instead
                                            ' of being relabelled.
                                            If DataGridView10.Item(6, i400).Value = "3. Ответвление" Or DataGridView10.Item(6, i400).Value = "6. Ответвление (без выноски провода)" Or DataGridView10.Item(6, i400).Value = "4. От существующей" Or DataGridView10.Item(6, i400).Value = "7. Существующая (без выноски провода)" Then
                                                Opora = 1
                                            Else
                                                Do While DataGridView10.Item(7, nomopor).Value <> "Магистральная линия"
                                                    nomopor = nomopor + 1
                                                Loop
                                                ' The end support takes the next main label, and a
                                                ' "1. Основной" type becomes "2. Только опора",
                                                ' because no span follows it any more.
                                                tk2(1).TextString = "{\L" + DataGridView10.Item(2, nomopor).Value + CStr(DataGridView10.Item(3, nomopor).Value) + "}\P" + DataGridView10.Item(DISTANCE, i400).Value
                                                If DataGridView10.Item(6, i400).Value = "1. Основной" Then
                                                    tk0(23).value = "2. Только опора"
                                                End If
                                                otv(ik, 0) = tk
                                                ik = ik + 1
                                            End If
                                        End If
                                    End If
                                End If
                                ' The bounds grow with every main-line point, including points
                                ' whose block is deleted below.
                                If tc1(0) > maxX Then
                                    maxX = tc1(0)
                                End If
                                If tc1(0) < minX Then
                                    minX = tc1(0)
                                End If
                                If tc1(1) > maxY Then
                                    maxY = tc1(1)
                                End If
                                If tc1(1) < minY Then
                                    minY = tc1(1)
                                End If
                                ' A marked block is erased. An exception from Delete is ignored,
                                ' so a block that cannot be erased stays in the drawing.
                                If Opora = 1 Then
                                    Try
                                        tk.Delete()
                                    Catch ex As Exception
                                    End Try
                                Else
                                    Try
                                        If Form1.progIDstr = "NanoCAD.Application" Then
                                            ' Under NanoCAD, attribute 5 shows tk0(0) divided by
                                            ' Form1.MASHTAB with one decimal and a dot separator.
                                            ' 4500 with MASHTAB 100 gives "L= 45.0 м".
                                            tk2(5).TextString = "L= " & Format(CDbl(tk0(0).value) / Form1.MASHTAB, "0.0").Replace(",", ".") & " м"
                                        End If
                                    Catch ex As Exception
                                    End Try
                                    tk.Update()
                                    ' AutoCAD refreshes this block's fields through a command line
                                    ' such as "_UPDATEFIELD (handent "1A2")" followed by two
                                    ' carriage returns. BricsCAD below sends the same without the
                                    ' underscore.
                                    If Form1.progIDstr = "AutoCAD.Application" Then
                                        Try
                                            Dim ent = tk
                                            Textlin = "_UPDATEFIELD "
                                            Dim hnd As String = "(handent """ + ent.Handle + """" + ")"
                                            Textlin = Textlin & hnd & vbCr
                                            Form1.Activdoc.SendCommand(Textlin & vbCr)
                                        Catch ex As Exception
                                        End Try
                                    End If
                                    If Form1.progIDstr = "BricscadApp.AcadApplication" Then
                                        Try
                                            Dim ent = tk
                                            Textlin = "UPDATEFIELD "
                                            Dim hnd As String = "(handent """ + ent.Handle + """" + ")"
                                            Textlin = Textlin & hnd & vbCr
                                            Form1.Activdoc.SendCommand(Textlin & vbCr)
                                        Catch ex As Exception
                                        End Try
                                    End If
                                End If
                                ' i2 records that at least one main-line row was processed, which
                                ' decides between the "not found" message and success.
                                i2 = 1
                            Else
                                ' Non-main rows reached by the outer loop itself, and not skipped
                                ' by an inner loop, are relabelled only while Vyn is 0.
                                If Vyn = 0 Then
                                    Try
                                        ' A branch row with exactly two digit groups gets the next
                                        ' main number followed by its own second group. Own "7-2"
                                        ' with main number "3" gives "3-2"; with a multi-group
                                        ' main number, only its last group is used.
                                        If DataGridView10.Item(6, i400).Value = "3. Ответвление" Or DataGridView10.Item(6, i400).Value = "6. Ответвление (без выноски провода)" Then
                                            Dim tk4 = DataGridView10.Item(17, i400).Value
                                            Dim Str3 As String = DataGridView10.Item(3, i400).Value
                                            Dim StrokaMass() As String
                                            StrokaMass = Regex.Matches(Str3, "[0-9]+(\[0-9]+)?").Cast(Of Object).Select(Function(m) CType(m, Match)).Select(Function(m) m.ToString).ToArray
                                            Do While DataGridView10.Item(7, nomopor).Value <> "Магистральная линия" Or DataGridView10.Item(6, nomopor).Value = "3. Ответвление" Or DataGridView10.Item(6, nomopor).Value = "6. Ответвление (без выноски провода)"
                                                nomopor = nomopor + 1
                                            Loop
                                            If StrokaMass.Length = 2 Then
                                                Dim Str4 As String = DataGridView10.Item(3, nomopor).Value
                                                Dim StrokaMass2() As String
                                                StrokaMass2 = Regex.Matches(Str4, "[0-9]+(\[0-9]+)?").Cast(Of Object).Select(Function(m) CType(m, Match)).Select(Function(m) m.ToString).ToArray
                                                If StrokaMass2.Length = 1 Then
                                                    tk4(1).TextString = "{\L" + DataGridView10.Item(2, i400).Value + StrokaMass2(0) + "-" + StrokaMass(1) + "}\P" + DataGridView10.Item(DISTANCE, i400).Value
                                                Else
                                                    tk4(1).TextString = "{\L" + DataGridView10.Item(2, i400).Value + StrokaMass2(StrokaMass2.Length - 1) + "-" + StrokaMass(1) + "}\P" + DataGridView10.Item(DISTANCE, i400).Value
                                                End If
                                            End If
                                        Else
                                            Dim tk4 = DataGridView10.Item(17, i400).Value
                                            Dim Str3 As String = DataGridView10.Item(3, i400).Value
                                            Dim StrokaMass() As String
                                            StrokaMass = Regex.Matches(Str3, "[0-9]+(\[0-9]+)?").Cast(Of Object).Select(Function(m) CType(m, Match)).Select(Function(m) m.ToString).ToArray
                                            ' For other non-main rows the search also skips
                                            ' existing-line rows. A row with at least two groups
                                            ' is labelled with the full main number, a dash and
                                            ' its own last two groups as "a.b".
                                            Do While DataGridView10.Item(7, nomopor).Value <> "Магистральная линия" Or DataGridView10.Item(6, nomopor).Value = "3. Ответвление" Or DataGridView10.Item(6, nomopor).Value = "6. Ответвление (без выноски провода)" Or DataGridView10.Item(6, nomopor).Value = "4. От существующей" Or DataGridView10.Item(6, nomopor).Value = "7. Существующая (без выноски провода)"
                                                nomopor = nomopor + 1
                                            Loop
                                            Dim Str4 As String = DataGridView10.Item(3, nomopor).Value
                                            Dim StrokaMass2() As String
                                            StrokaMass2 = Regex.Matches(Str4, "[0-9]+(\[0-9]+)?").Cast(Of Object).Select(Function(m) CType(m, Match)).Select(Function(m) m.ToString).ToArray
                                            If StrokaMass.Length > 1 Then
                                                tk4(1).TextString = "{\L" + DataGridView10.Item(2, i400).Value + Str4 + "-" + StrokaMass(StrokaMass.Length - 2) + "." + StrokaMass(StrokaMass.Length - 1) + "}\P" + DataGridView10.Item(DISTANCE, i400).Value
                                            End If
                                        End If
                                    Catch ex As Exception
                                    End Try
                                End If
                            End If
                        End If
                    Next
                    ' The layer unlocked during the walk is locked again before linking starts.
                    If Vyn = 1 Then
                        Form1.Activdoc.Layers.item("Блок_атрибут").Lock = True
                    End If
                    Try
                        ' When no "Блок_ЛЭП_ПРО_Опора2023" block was edited, neighbours are linked
                        ' through "KVL_proekt" XData. Slot 1 holds the previous block's handle,
                        ' slot 2 the next one's, and slots 3 to 5 are taken from the block's
                        ' existing XData.
                        If Vyn = 0 Then
                            Dim mas1
                            Dim mas2
                            Dim mass = Nothing
                            ' The first entry has no previous block and the last has no next. With
                            ' only one entry, otv(1, 0) is Nothing, reading its Handle throws, and
                            ' the outer Catch ends the linking.
                            For i = 0 To ik - 1
                                If i = 0 Then
                                    mas1 = otv(i, 0)
                                    mas2 = otv(i + 1, 0)
                                    Try
                                        Dim AppType(5) As Short
                                        Dim AppValue(5) As Object
                                        ' Group code 1001 marks the registered application name
                                        ' and each 1000 a string, so the six values are the name
                                        ' followed by five strings.
                                        AppType(0) = 1001
                                        AppType(1) = 1000
                                        AppType(2) = 1000
                                        AppType(3) = 1000
                                        AppType(4) = 1000
                                        AppType(5) = 1000
                                        Dim objectArray As Object = Nothing
                                        Dim varArray As Object = Nothing
                                        ' If the block has no "KVL_proekt" data or reading it
                                        ' fails, the Catch writes the same links with the defaults
                                        ' "0", "" and "0" in slots 3 to 5.
                                        mas1.GetXData("KVL_proekt", varArray, objectArray)
                                        AppValue(0) = "KVL_proekt"
                                        AppValue(1) = ""
                                        AppValue(2) = mas2.Handle
                                        AppValue(3) = objectArray(3)
                                        AppValue(4) = objectArray(4)
                                        AppValue(5) = objectArray(5)
                                        mas1.SetXData(AppType, AppValue)
                                    Catch ex As Exception
                                        Dim AppType(5) As Short
                                        Dim AppValue(5) As Object
                                        AppType(0) = 1001
                                        AppType(1) = 1000
                                        AppType(2) = 1000
                                        AppType(3) = 1000
                                        AppType(4) = 1000
                                        AppType(5) = 1000
                                        AppValue(0) = "KVL_proekt"
                                        AppValue(1) = "0"
                                        AppValue(2) = mas2.Handle
                                        AppValue(3) = "0"
                                        AppValue(4) = ""
                                        AppValue(5) = "0"
                                        mas1.SetXData(AppType, AppValue)
                                        mas1.Update()
                                    End Try
                                ElseIf i = ik - 1 Then
                                    mas1 = otv(i, 0)
                                    mass = otv(i - 1, 0)
                                    Try
                                        Dim AppType(5) As Short
                                        Dim AppValue(5) As Object
                                        AppType(0) = 1001
                                        AppType(1) = 1000
                                        AppType(2) = 1000
                                        AppType(3) = 1000
                                        AppType(4) = 1000
                                        AppType(5) = 1000
                                        Dim objectArray As Object = Nothing
                                        Dim varArray As Object = Nothing
                                        mas1.GetXData("KVL_proekt", varArray, objectArray)
                                        AppValue(0) = "KVL_proekt"
                                        AppValue(1) = mass.Handle
                                        AppValue(2) = "0"
                                        AppValue(3) = objectArray(3)
                                        AppValue(4) = objectArray(4)
                                        AppValue(5) = objectArray(5)
                                        mas1.SetXData(AppType, AppValue)
                                    Catch ex As Exception
                                        Dim AppType(5) As Short
                                        Dim AppValue(5) As Object
                                        AppType(0) = 1001
                                        AppType(1) = 1000
                                        AppType(2) = 1000
                                        AppType(3) = 1000
                                        AppType(4) = 1000
                                        AppType(5) = 1000
                                        AppValue(0) = "KVL_proekt"
                                        AppValue(1) = mass.Handle
                                        AppValue(2) = "0"
                                        AppValue(3) = "0"
                                        AppValue(4) = ""
                                        AppValue(5) = "0"
                                        mas1.SetXData(AppType, AppValue)
                                        mas1.Update()
                                    End Try
                                Else
                                    mass = otv(i - 1, 0)
                                    mas1 = otv(i, 0)
                                    mas2 = otv(i + 1, 0)
                                    Try
                                        Dim AppType(5) As Short
                                        Dim AppValue(5) As Object
                                        AppType(0) = 1001
                                        AppType(1) = 1000
                                        AppType(2) = 1000
                                        AppType(3) = 1000
                                        AppType(4) = 1000
                                        AppType(5) = 1000
                                        Dim objectArray As Object = Nothing
                                        Dim varArray As Object = Nothing
                                        mas1.GetXData("KVL_proekt", varArray, objectArray)
                                        AppValue(0) = "KVL_proekt"
                                        AppValue(1) = mass.Handle
                                        AppValue(2) = mas2.Handle
                                        AppValue(3) = objectArray(3)
                                        AppValue(4) = objectArray(4)
                                        AppValue(5) = objectArray(5)
                                        mas1.SetXData(AppType, AppValue)
                                    Catch ex As Exception
                                        Dim AppType(5) As Short
                                        Dim AppValue(5) As Object
                                        AppType(0) = 1001
                                        AppType(1) = 1000
                                        AppType(2) = 1000
                                        AppType(3) = 1000
                                        AppType(4) = 1000
                                        AppType(5) = 1000
                                        AppValue(0) = "KVL_proekt"
                                        AppValue(1) = mass.Handle
                                        AppValue(2) = mas2.Handle
                                        AppValue(3) = "0"
                                        AppValue(4) = ""
                                        AppValue(5) = "0"
                                        mas1.SetXData(AppType, AppValue)
                                        mas1.Update()
                                    End Try
                                End If
                            Next
                        End If
                        ' When the other block kind was edited, the links go through masBLOCK2023
                        ' row 501. Field 8 holds the block's own handle, 21 the previous one and
                        ' 22 the next one, with an empty string at either end.
                        If Vyn = 1 Then
                            Dim mas1 = Nothing
                            Dim mas2 = Nothing
                            Dim mass = Nothing
                            For i = 0 To ik - 1
                                If i = 0 Then
                                    mas1 = otv(i, 0)
                                    mas2 = otv(i + 1, 0)
                                    Form1.InfoBLOCK2023(mas1, 501)
                                    Form1.masBLOCK2023(501, 8) = mas1.Handle
                                    Form1.masBLOCK2023(501, 21) = ""
                                    Form1.masBLOCK2023(501, 22) = mas2.Handle
                                    Form1.SOHRAN2023(mas1, 501)
                                ElseIf i = ik - 1 Then
                                    mas1 = otv(i, 0)
                                    mass = otv(i - 1, 0)
                                    Form1.InfoBLOCK2023(mas1, 501)
                                    Form1.masBLOCK2023(501, 8) = mas1.Handle
                                    Form1.masBLOCK2023(501, 21) = mass.Handle
                                    Form1.masBLOCK2023(501, 22) = ""
                                    Form1.SOHRAN2023(mas1, 501)
                                Else
                                    mass = otv(i - 1, 0)
                                    mas1 = otv(i, 0)
                                    mas2 = otv(i + 1, 0)
                                    Form1.InfoBLOCK2023(mas1, 501)
                                    Form1.masBLOCK2023(501, 8) = mas1.Handle
                                    Form1.masBLOCK2023(501, 21) = mass.Handle
                                    Form1.masBLOCK2023(501, 22) = mas2.Handle
                                    Form1.SOHRAN2023(mas1, 501)
                                End If
                            Next
                        End If
                    Catch ex As Exception
                    End Try
                End If
                ' i2 still 0 means no main-line row was met, so the line is reported as not found
                ' and Z stays 0.
                If i2 = 0 Then
                    MsgBox("НЕ обнаружена линия: " & Namelinii, MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                Else
                    Z = 1
                    ' For a single point, or points all sharing one x and one y, the area is
                    ' widened by 30 on each side. A lone point (10, 20) gives the corners (-20,
                    ' -10) and (40, 50).
                    If maxX <> minX Or maxY <> minY Then
                        Vpoint(0) = minX
                        Vpoint(1) = minY
                        Vpoint2(0) = maxX
                        Vpoint2(1) = maxY
                    Else
                        Vpoint(0) = minX - 30
                        Vpoint(1) = minY - 30
                        Vpoint2(0) = Vpoint(0) + 60
                        Vpoint2(1) = Vpoint(1) + 60
                    End If
                End If
40:
                ' Label 40 is reached at the end of the walk or from the duplicate prompt. Either
                ' way, the grid's rows are cleared and the progress bar is filled.
                DataGridView10.RowCount = 0
                Form4.ProgressBar1.Value = Form4.ProgressBar1.Maximum
                ' Z equals 1 only after a successful walk, so only then is the application
                ' updated, Form4 closed and success reported.
                If Z = 1 Then
                    Try
                        Form1.AcadApp.Update()
                    Catch ex As Exception
                    End Try
                    ' 201 extra steps are taken on a bar that has just been filled.
                    For i = 0 To 200
                        Form4.ProgressBar1.PerformStep()
                    Next
                    Form4.Close()
                    MsgBox("Команда выполнена УСПЕШНО!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                End If
            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try
1:
        ' Label 1 closes Form4 on every exit except the one taken through label 2; a failure to
        ' close is ignored.
        Try
            Form4.Close()
        Catch ex As Exception
        End Try
2:
    End Sub

End Class

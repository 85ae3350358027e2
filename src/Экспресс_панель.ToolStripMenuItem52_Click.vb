' Builds a coordinate schedule drawing from one or more power lines whose names are joined by "^"
' in Namelinii, and fills its table. For each line it reads the support rows of DataGridView10
' after calling MASSIVPAM, warns about repeated support numbers and keeps only rows that pass the
' block-type check and the optional number range from MINMAS. For each kept support it looks for
' the picket block next to it in the active CAD document and takes that block's first attribute.
' Rows from all lines go into one shared array, with a header row ahead of each line's first
' support. A second CAD instance then opens a template drawing, copies the rows into the first
' table in model space, fills the title stamp and saves the drawing under the chosen name. Form4's
' progress bar tracks the work, and every early exit leads to the label that closes it.
Imports System.Drawing.Printing
Imports System.Data.SqlServerCe
Imports System.Data.SQLite
Imports System.IO
Imports System.Net.Mail
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports System.Runtime.InteropServices
Partial Public Class Экспресс_панель
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Control moves by GoTo: AAGG1 is the common exit that closes Form4, AAGG ends the work on the
    ''' current line, and AAGG4 skips the row loop when the grid is empty. Most steps sit in Try
    ''' blocks that swallow errors, so a failure usually ends the work quietly at AAGG1.
    ''' </summary>
    Private Sub ToolStripMenuItem52_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem52.Click
        Try
            ' With no line selected the handler shows a message and jumps to AAGG1, which only
            ' closes Form4.
            If Namelinii = "" Then
                MsgBox("Выберите линию из списка!!!", vbSystemModal + MsgBoxStyle.Information, "Сообщение")
                GoTo AAGG1
            End If
            Dim PROV As Integer = 0
            ' When FunCAD reports PROV = 1 the handler returns at once through Exit Sub, so AAGG1
            ' is skipped and Form4 is not closed here.
            Call Form1.FunCAD(PROV, Form1.AcadApp, Form1.Activdoc)
            If PROV = 1 Then
                Exit Sub
            End If

            Dim strok As String = "Вы уверены, что хотите СФОРМИРОВАТЬ ведомость координат в AutoCAD с пикетом???"
            Dim zag = "Сообщение"
            Dim stil As MsgBoxStyle = MsgBoxStyle.YesNoCancel
            ' Adding 32 gives the Question icon. Only Yes lets the work go on, because the check
            ' below sends No, Cancel, Abort and Ignore to AAGG1.
            Dim reply As MsgBoxResult = MsgBox(strok, stil + 32 + TopMostMsg, zag)

            If reply = vbNo Or reply = vbCancel Or reply = vbAbort Or reply = vbIgnore Then
                GoTo AAGG1
            End If
            Dim kontrmaxmas As Integer = 0
            Dim mas0 As Double = 0
            Dim mas11 As Double = 100000000
            ' MINMAS may change the defaults of 0 and 100000000. kontrmaxmas = 1 turns on the
            ' range filter in the row loop, and a lower bound above the upper bound is rejected
            ' before any line is processed.
            Call MINMAS(mas0, mas11, kontrmaxmas)
            If mas0 > mas11 Then
                MsgBox("Установите корректно номера опор!!!", vbSystemModal + MsgBoxStyle.Critical, "Ошибка")
                GoTo AAGG1
            End If

            ' Set to 1 once any line yields at least one row. Together with QQ2 it decides whether
            ' a drawing is produced at all.
            Dim Dlinalleltr As Integer = 0

            Dim MinXob(2) As Double
            Dim MaxXob(2) As Double
            Dim MinYob As Double = 1000000000
            Dim MaxYob As Double = -100000000
            Dim MinXmas As Double = 1000000000
            Dim MaxXmas As Double = -100000000
            Try

                ' Shared result rows for all lines. Fields 1 to 5 hold the number, the formatted
                ' second coordinate, the formatted first coordinate, the grid column 13 value and
                ' the picket attribute. Index 0 of each row is never used, and QQ2 is the next
                ' free row.
                Dim DannieZEXCEL1(10000, 8)
                Dim QQ2 As Integer = 0

                ' Each name is handled on its own pass. For example, "A^B" gives two passes, and
                ' each adds its own header row and supports.
                Dim Massiv = Namelinii.Split("^")
                For n = 0 To Massiv.Length - 1

                    Dim Reply8 As Integer = 0
                    Dim Repis As String = ""
                    ' infobl stays 0 until this line's first kept support is written, which
                    ' triggers the header row. Repis collects repeated support numbers.
                    Dim infobl As Integer = 0
                    Dim Reply9 As String = ""
                    ' MASSIVPAM is called with the line name before DataGridView10 is read. The
                    ' grid is emptied again at AAGG after each line.
                    MASSIVPAM(Massiv(n))

                    Try
                        ' Each row's column 3 is compared with the rows after it, and the first
                        ' match adds the number wrapped in spaces. The Contains test skips numbers
                        ' already listed. For example, numbers 1, 2, 2, 2 give " 2 " once, because
                        ' rows 3 and 4 find " 2 " already present.
                        For j = 0 To DataGridView10.RowCount - 2
                            If Repis.Contains(" " + DataGridView10.Item(3, j).Value + " ") Then
                            Else
                                For k = j + 1 To DataGridView10.RowCount - 1
                                    If DataGridView10.Item(3, j).Value = DataGridView10.Item(3, k).Value Then
                                        Repis = Repis + " " + DataGridView10.Item(3, j).Value + " "
                                        Exit For
                                    End If
                                Next
                            End If
                        Next

                        If Repis = "" Then
                        Else
                            Repis = "На трассе: " + Massiv(n) + "-одинаковые опоры №:" + Repis
                            strok = Repis + vbCr + "Продолжить???"
                            zag = "Сообщение"
                            reply = MsgBox(strok, stil + 32 + TopMostMsg, zag)

                            ' Declining skips all rows of this line and goes straight to AAGG, so
                            ' no "not found" message appears for it. Any exception in this check
                            ' is swallowed by the Catch below, and then no warning is shown.
                            If reply = vbNo Or reply = vbCancel Or reply = vbAbort Or reply = vbIgnore Then
                                GoTo AAGG
                            End If
                        End If
                    Catch ex As Exception

                    End Try

                    ' An empty grid jumps to AAGG4. There infobl is still 0, so the "not found"
                    ' message is shown.
                    If DataGridView10.RowCount = 0 Then GoTo AAGG4
                    Dim vsego As Integer = DataGridView10.RowCount - 1

                    For q = 0 To vsego
                        Form4.ProgressBar1.PerformStep()

                        Dim ograniceite As Integer = 0
                        ' With the range on, a row is kept only if column 3 is not "-//-" and
                        ' column 38 lies in [mas0, mas11], bounds included. For example, with 5
                        ' and 12 a value of 12 is kept and 13 is not. With the range off, every
                        ' row passes this test.
                        If kontrmaxmas = 1 Then
                            If DataGridView10(3, q).Value <> "-//-" Then
                                If mas0 <= DataGridView10(38, q).Value And mas11 >= DataGridView10(38, q).Value Then
                                    ograniceite = 1
                                End If
                            End If
                        Else
                            ograniceite = 1
                        End If

                        If ograniceite = 1 Then

                            Dim Benk_znach1 As Object
                            Dim Coordv As Object
                            ' Rows tagged "Блок_Опора_Нилед" are kept unless column 6 is one of
                            ' the two branch kinds named here. Rows of any other tag fall through
                            ' to the check at the second block.
                            If DataGridView10(0, q).Tag = "Блок_Опора_Нилед" Then
                                If DataGridView10(6, q).Value <> "3. Ответвление" And DataGridView10(6, q).Value <> "6. Ответвление (без выноски провода)" Then
                                    Benk_znach1 = DataGridView10(1, q).Value

                                    ' Before the line's first kept support, a header row is
                                    ' written with only the line name in field 2. For example, a
                                    ' line with three kept supports fills four rows.
                                    If infobl = 0 Then
                                        DannieZEXCEL1(QQ2, 1) = ""

                                        '' ИНформвция о линиии на гланом листн
                                        DannieZEXCEL1(QQ2, 2) = Massiv(n)
                                        DannieZEXCEL1(QQ2, 3) = ""

                                        DannieZEXCEL1(QQ2, 4) = ""

                                        DannieZEXCEL1(QQ2, 5) = ""

                                        DannieZEXCEL1(QQ2, 6) = ""
                                        DannieZEXCEL1(QQ2, 7) = ""
                                        DannieZEXCEL1(QQ2, 8) = ""
                                        QQ2 = QQ2 + 1
                                    End If

                                    ' Column 11 holds a coordinate array. Index 1 is written to
                                    ' field 2 and index 0 to field 3, both formatted with the
                                    ' OKRUGLENIE pattern.
                                    Coordv = DataGridView10(11, q).Value

                                    DannieZEXCEL1(QQ2, 1) = DataGridView10(3, q).Value
                                    DannieZEXCEL1(QQ2, 2) = Format(Coordv(1), Первоначальная.OKRUGLENIE)
                                    DannieZEXCEL1(QQ2, 3) = Format(Coordv(0), Первоначальная.OKRUGLENIE)
                                    DannieZEXCEL1(QQ2, 4) = DataGridView10(13, q).Value

                                    Try

                                        Dim BCoord1(2) As Double
                                        Dim BCoord2(2) As Double
                                        Dim BCoord3(2) As Double
                                        Dim BCoord4(2) As Double
                                        ' The search window is the square 2 units on each side of
                                        ' the support. For example, a support at (1000, 500) gives
                                        ' corners (998, 498) and (1002, 502).
                                        BCoord1(0) = Coordv(0) - 2
                                        BCoord1(1) = Coordv(1) - 2
                                        BCoord1(2) = 0

                                        BCoord2(0) = Coordv(0) + 2
                                        BCoord2(1) = Coordv(1) + 2
                                        BCoord2(2) = 0

                                        BCoord3(0) = BCoord1(0) - 100
                                        BCoord3(1) = BCoord1(1) - 100
                                        BCoord3(2) = 0

                                        BCoord4(0) = BCoord2(0) + 100
                                        BCoord4(1) = BCoord2(1) + 100
                                        BCoord4(2) = 0

                                        ' Zooms to the same window that the selection below uses.
                                        Form1.Activdoc.Application.ZoomWindow(BCoord1, BCoord2)
                                        ' Adding a selection set under a name that already exists
                                        ' raises an error, so any leftover "Draretix" set is
                                        ' deleted first.
                                        For Each SS2 In Form1.Activdoc.SelectionSets
                                            If SS2.Name = "Draretix" Then
                                                SS2.Delete()
                                                Exit For
                                            End If
                                        Next
                                        ' DXF group code 0 limits the selection to block
                                        ' references ("insert"), and group code 8 limits it to the
                                        ' layer "ВЛ_Пикетаж".
                                        Dim FT(1) As Short
                                        Dim FD(1) As Object
                                        FT = New Short(1) {}
                                        FD = New Object(1) {}

                                        FT(0) = 0 : FD(0) = "insert"
                                        FT(1) = 8 : FD(1) = "ВЛ_Пикетаж"

                                        Dim SS1 = Form1.Activdoc.SelectionSets.Add("Draretix")


                                        ' Under NanoCAD, mode 5 selects every matching block in
                                        ' the drawing, whatever the corners, so a block is
                                        ' accepted only if its insertion point is within 1 unit of
                                        ' the support on both axes. The other branch uses mode 1,
                                        ' a crossing selection over the window, and takes the
                                        ' first block reference found. In both branches field 5
                                        ' gets the text of the block's first attribute.
                                        If Form1.progIDstr = "NanoCAD.Application" Then
                                            SS1.Select(5, BCoord1, BCoord2, FT, FD)
                                            For Each obj1 In SS1
                                                If obj1.ObjectName = "AcDbBlockReference" Then
                                                    Dim Coorda_ptB(2) As Double
                                                    Coorda_ptB = obj1.Insertionpoint

                                                    If Math.Abs(Coordv(0) - Coorda_ptB(0)) < 1 And Math.Abs(Coordv(1) - Coorda_ptB(1)) < 1 Then
                                                        Dim bbll11 = obj1.GetAttributes
                                                        ' If the block has no attributes, indexing throws,
                                                        ' the Catch below swallows it and field 5 stays
                                                        ' unset.
                                                        DannieZEXCEL1(QQ2, 5) = bbll11(0).TextString
                                                        Exit For
                                                    End If
                                                End If
                                            Next
                                        Else
                                            SS1.Select(1, BCoord1, BCoord2, FT, FD)
                                            For Each obj1 In SS1
                                                If obj1.ObjectName = "AcDbBlockReference" Then
                                                    Dim bbll11 = obj1.GetAttributes
                                                    DannieZEXCEL1(QQ2, 5) = bbll11(0).TextString
                                                    Exit For
                                                End If
                                            Next

                                        End If
                                    Catch

                                    End Try
                                    ' The row is counted even if the picket search failed, so the
                                    ' support still appears in the table without a picket.
                                    QQ2 = QQ2 + 1

                                    ' Stops further header rows for this line, and at AAGG4 marks
                                    ' the line as found.
                                    infobl = 1
                                End If
                            End If
                            ' Rows tagged "Блок_ЛЭП_ПРО_Опора2023" are kept only on "Основная
                            ' трасса". From here on they follow the same steps as the block above.
                            If DataGridView10(0, q).Tag = "Блок_ЛЭП_ПРО_Опора2023" Then

                                If DataGridView10(6, q).Value = "Основная трасса" Then

                                    Benk_znach1 = DataGridView10(1, q).Value

                                    If infobl = 0 Then
                                        DannieZEXCEL1(QQ2, 1) = ""

                                        '' ИНформвция о линиии на гланом листн
                                        DannieZEXCEL1(QQ2, 2) = Massiv(n)
                                        DannieZEXCEL1(QQ2, 3) = ""

                                        DannieZEXCEL1(QQ2, 4) = ""

                                        DannieZEXCEL1(QQ2, 5) = ""

                                        DannieZEXCEL1(QQ2, 6) = ""
                                        DannieZEXCEL1(QQ2, 7) = ""
                                        DannieZEXCEL1(QQ2, 8) = ""
                                        QQ2 = QQ2 + 1
                                    End If

                                    Coordv = DataGridView10(11, q).Value

                                    ' For this block type the number is column 3 joined with the
                                    ' Tag of column 2.
                                    DannieZEXCEL1(QQ2, 1) = DataGridView10(3, q).Value + DataGridView10(2, q).Tag
                                    DannieZEXCEL1(QQ2, 2) = Format(Coordv(1), Первоначальная.OKRUGLENIE)
                                    DannieZEXCEL1(QQ2, 3) = Format(Coordv(0), Первоначальная.OKRUGLENIE)
                                    DannieZEXCEL1(QQ2, 4) = DataGridView10(13, q).Value

                                    Try

                                        Dim BCoord1(2) As Double
                                        Dim BCoord2(2) As Double
                                        Dim BCoord3(2) As Double
                                        Dim BCoord4(2) As Double
                                        BCoord1(0) = Coordv(0) - 2
                                        BCoord1(1) = Coordv(1) - 2
                                        BCoord1(2) = 0

                                        BCoord2(0) = Coordv(0) + 2
                                        BCoord2(1) = Coordv(1) + 2
                                        BCoord2(2) = 0

                                        BCoord3(0) = BCoord1(0) - 100
                                        BCoord3(1) = BCoord1(1) - 100
                                        BCoord3(2) = 0

                                        BCoord4(0) = BCoord2(0) + 100
                                        BCoord4(1) = BCoord2(1) + 100
                                        BCoord4(2) = 0

                                        ' Same ±2 window, zoom, set reset and layer filter as for
                                        ' the first block type.
                                        Form1.Activdoc.Application.ZoomWindow(BCoord1, BCoord2)
                                        For Each SS2 In Form1.Activdoc.SelectionSets
                                            If SS2.Name = "Draretix" Then
                                                SS2.Delete()
                                                Exit For
                                            End If
                                        Next
                                        Dim FT(1) As Short
                                        Dim FD(1) As Object
                                        FT = New Short(1) {}
                                        FD = New Object(1) {}

                                        FT(0) = 0 : FD(0) = "insert"
                                        FT(1) = 8 : FD(1) = "ВЛ_Пикетаж"

                                        Dim SS1 = Form1.Activdoc.SelectionSets.Add("Draretix")


                                        If Form1.progIDstr = "NanoCAD.Application" Then
                                            ' Same mode choice as above: mode 5 with a 1-unit
                                            ' check of the insertion point under NanoCAD,
                                            ' otherwise the first block reference caught by a mode
                                            ' 1 crossing.
                                            SS1.Select(5, BCoord1, BCoord2, FT, FD)
                                            For Each obj1 In SS1
                                                If obj1.ObjectName = "AcDbBlockReference" Then
                                                    Dim Coorda_ptB(2) As Double
                                                    Coorda_ptB = obj1.Insertionpoint

                                                    If Math.Abs(Coordv(0) - Coorda_ptB(0)) < 1 And Math.Abs(Coordv(1) - Coorda_ptB(1)) < 1 Then
                                                        Dim bbll11 = obj1.GetAttributes
                                                        DannieZEXCEL1(QQ2, 5) = bbll11(0).TextString
                                                        Exit For
                                                    End If
                                                End If
                                            Next
                                        Else
                                            SS1.Select(1, BCoord1, BCoord2, FT, FD)
                                            For Each obj1 In SS1
                                                If obj1.ObjectName = "AcDbBlockReference" Then
                                                    Dim bbll11 = obj1.GetAttributes
                                                    DannieZEXCEL1(QQ2, 5) = bbll11(0).TextString
                                                    Exit For
                                                End If
                                            Next

                                        End If
                                    Catch

                                    End Try
                                    QQ2 = QQ2 + 1

                                    infobl = 1
                                End If
                            End If
                        End If
                    Next
AAGG4:
                    ' A line with no kept supports, whether its grid was empty or its rows were
                    ' filtered out, gets this message. Any other line sets Dlinalleltr to 1.
                    If infobl = 0 Then
                        MsgBox("НЕ обнаружена линия: " + Massiv(n), vbSystemModal + MsgBoxStyle.Information, "Сообщение")
                    Else
                        Dlinalleltr = 1
                    End If
AAGG:
                    ' Reached after each line, and also when a line is skipped from the duplicate
                    ' prompt, so each line starts from an empty grid.
                    DataGridView10.RowCount = 0
                    ' Runs 201 extra steps, then sets the bar to full, so it shows each line as
                    ' finished.
                    For cz As Integer = 0 To 200
                        Form4.ProgressBar1.PerformStep()
                    Next
                    Form4.ProgressBar1.Value = Form4.ProgressBar1.Maximum
                Next
                Dim newApp2 = Nothing
                Dim newdocum2 = Nothing

                Try
                    ' A drawing is made only when rows exist and at least one line was found.
                    If QQ2 > 0 And Dlinalleltr = 1 Then
                        For cz As Integer = 0 To 200
                            Form4.ProgressBar1.PerformStep()
                        Next
                        Try
                            ' Form4 is closed before the save dialog opens.
                            Form4.Close()
                        Catch ex As Exception

                        End Try

                        SaveFileDialog1.FileName = "Ведомость координат"
                        SaveFileDialog1.Filter = "(*.dwg)|*.dwg|All files (*.*)|*.*"

                        If SaveFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                            ' An existing file is refused rather than overwritten, and the handler
                            ' ends at AAGG1.
                            If IO.File.Exists(SaveFileDialog1.FileName) Then
                                MsgBox("Файл с таким именем уже существует!!!", vbSystemModal + MsgBoxStyle.Critical, "Ошибка")
                                GoTo AAGG1
                            End If

                            PROV = 0
                            ' FunCADminus supplies a second CAD instance in newApp2. PROV = 1
                            ' aborts without a message here.
                            Call Form1.FunCADminus(PROV, newApp2)
                            If PROV = 1 Then
                                GoTo AAGG1
                            End If
                            Try
                                ' The template is searched for first under Form1.put, then in the
                                ' "Файлы" folder beside the program. It is opened read-only, and
                                ' the work is saved under the new name at the end.
                                If IO.File.Exists(Form1.put + "Ведомость координат №2.dwg") Then
                                    newdocum2 = newApp2.Documents.Open(Form1.put + "Ведомость координат №2.dwg", True)
                                    newApp2.Visible = True
                                Else
                                    If IO.File.Exists(Application.StartupPath + "\Файлы\" + "Ведомость координат №2.dwg") Then
                                        newdocum2 = newApp2.Documents.Open(Application.StartupPath + "\Файлы\" + "Ведомость координат №2.dwg", True)
                                        newApp2.Visible = True
                                    Else
                                        MsgBox("ШАБЛОН отсутствуют!!!", vbSystemModal + MsgBoxStyle.Critical, "Ошибка")
                                        GoTo AAGG1
                                    End If

                                End If
                            Catch ex As Exception
                                MsgBox("Программа не может ОТКРЫТЬ шаблон!!!", vbSystemModal + MsgBoxStyle.Critical, "Ошибка")
                                GoTo AAGG1
                            End Try

                            Dim newModel2 As Integer = 0
                            Dim BlocSoedin5 As Integer = 0
                            Try
                                Dim objBlocks222 As Object = Nothing
                                Dim Blocknext2 As Object = Nothing

                                ' Only the first AcDbTable found in model space is filled. Exit
                                ' For stops the scan after it.
                                objBlocks222 = newdocum2.ModelSpace
                                For i2 = 0 To objBlocks222.Count - 1
                                    Dim bllookk As Object = objBlocks222.Item(i2)
                                    If bllookk.ObjectName = "AcDbTable" Then
                                        Blocknext2 = objBlocks222.Item(i2)
                                        Try
                                            ' Regeneration is held off during the bulk edits, and
                                            ' it is turned back on and the table recomputed once
                                            ' filling is done.
                                            Blocknext2.RegenerateTableSuppressed = True
                                        Catch ex As Exception

                                        End Try
                                        ' Table row 0 is left to the template, and data row stro
                                        ' goes to table row stro+1. Rows of height 8 are inserted
                                        ' before the last row until the table has more rows than
                                        ' QQ2. For example, a 3-row template with QQ2 = 5 grows to
                                        ' 6 rows, and rows 1 to 5 hold data.
                                        For stro As Integer = 0 To QQ2 - 1
                                            If stro + 1 >= Blocknext2.Rows Then
                                                Blocknext2.InsertRows(Blocknext2.Rows - 1, 8, 1)
                                            End If

                                        Next
                                        For stro As Integer = 0 To QQ2 - 1
                                            ' Comparing a string with Nothing treats Nothing as
                                            ' "", so blank fields are not written. Header rows
                                            ' therefore show only the line name in column 2.
                                            If DannieZEXCEL1(stro, 1) <> Nothing Then

                                                Blocknext2.SetText(stro + 1, 0, DannieZEXCEL1(stro, 1))
                                            End If

                                            ' Column 1 receives the picket attribute from field 5,
                                            ' written when field 2 is non-blank.
                                            If DannieZEXCEL1(stro, 2) <> Nothing Then
                                                Blocknext2.SetText(stro + 1, 1, DannieZEXCEL1(stro, 5))
                                            End If

                                            If DannieZEXCEL1(stro, 2) <> Nothing Then
                                                Blocknext2.SetText(stro + 1, 2, DannieZEXCEL1(stro, 2))
                                            End If

                                            If DannieZEXCEL1(stro, 3) <> Nothing Then
                                                Blocknext2.SetText(stro + 1, 3, DannieZEXCEL1(stro, 3))
                                            End If

                                            Try

                                                ' A value of "0" in field 4 leaves column 4 empty.
                                                ' Errors in this comparison are swallowed, so the
                                                ' other cells of the row are unaffected.
                                                If DannieZEXCEL1(stro, 4) <> "0" Then
                                                    If DannieZEXCEL1(stro, 4) <> Nothing Then
                                                        Blocknext2.SetText(stro + 1, 4, DannieZEXCEL1(stro, 4))
                                                    End If
                                                End If
                                            Catch ex As Exception

                                            End Try
                                        Next

                                        Exit For
                                    End If

                                Next

                                Try
                                    Blocknext2.RegenerateTableSuppressed = False
                                    Blocknext2.RecomputeTableBlock(True)
                                Catch ex As Exception

                                End Try

                            Catch ex As Exception

                            End Try

                            Try
                                ' Fills the title stamp of the new drawing. Failures are ignored,
                                ' and the drawing is saved anyway.
                                Call Form1.SHTAMPZapoln(newdocum2, 0)
                            Catch ex As Exception

                            End Try

                            ' Saves under the name chosen in the dialog, so the template file
                            ' itself is not written.
                            newdocum2.SaveAs(SaveFileDialog1.FileName)


                            MsgBox("Ведомость координат СФОРМИРОВАНА и открыта!!!", vbSystemModal + MsgBoxStyle.Information, "Сообщение")


                        End If
                    End If
                Catch ex As Exception

                End Try

            Catch ex As Exception

            End Try
        Catch ex As Exception

        End Try
' Common exit reached by every GoTo AAGG1, by normal completion and by any error swallowed above.
' Closing Form4 here may repeat the earlier close, and that attempt is guarded too.
AAGG1:
        Try
            Form4.Close()
        Catch ex As Exception

        End Try
    End Sub


End Class

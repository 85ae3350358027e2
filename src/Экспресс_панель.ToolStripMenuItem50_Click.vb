' Builds a Word table of pole numbers, picket labels and coordinates for each line named in
' Namelinii, then saves it under a name the user picks. The handler works in two passes. First,
' for every line, it reads the pole rows of DataGridView10 into the matt buffer and looks up each
' pole's picket label in the open CAD drawing. Then it opens a template document, copies matt into
' the template's first table, merges line-heading rows and passes the document to
' Form1.SHTAMPZapoln. DataGridView10 is shared scratch state that is cleared after each line, and
' Form4's progress bar is stepped throughout and closed at the end.
Imports System.Data.OleDb
Imports System.Data.SqlServerCe
Imports System.Data.SQLite
Imports System.IO

Partial Public Class Экспресс_панель
    Inherits Form

    ''' <summary>
    ''' GoTo Finish is the early exit for cancels and failures, and errors reaching the outermost
    ''' Try are swallowed without a message.
    ''' </summary>
    Private Sub ToolStripMenuItem50_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem50.Click
        Try
            ' Namelinii holds one or more line names joined by "^", and an empty value means
            ' nothing was picked.
            If Namelinii = "" Then
                MsgBox("Выберите линию из списка!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
            Else
                Dim AntiTAG As Integer = 0
                ' FunCAD reports through AntiTAG; a value of 1 leaves the Sub at once, which also
                ' skips the Form4.Close at the end.
                Form1.FunCAD(AntiTAG, Form1.AcadApp, Form1.Activdoc)
                If AntiTAG = 1 Then Exit Sub
                ' 32 adds the question icon to the Yes/No/Cancel buttons, and TopMostMsg is added
                ' into the same style value.
                Dim MyYesNoCancel = MsgBox("Вы уверены, что хотите СФОРМИРОВАТЬ ведомость координат в Word с пикетом???", MsgBoxStyle.YesNoCancel + 32 + TopMostMsg, "Сообщение")
                ' The codes 7 (No), 2 (Cancel), 3 (Abort) and 5 (Ignore) jump to Finish; of the
                ' answers this dialog offers, only Yes continues.
                If MyYesNoCancel = 7 Or MyYesNoCancel = 2 Or MyYesNoCancel = 3 Or MyYesNoCancel = 5 Then GoTo Finish
                Dim vpz As Integer = 0
                Dim MINV As Double = 0
                Dim MAXV As Double = 100000000
                ' The checks below read MINV, MAXV and vpz after this call. When vpz is 1, each
                ' row's column 38 must lie within MINV..MAXV inclusive; otherwise the range is
                ' ignored.
                MINMAS(MINV, MAXV, vpz)
                ' A reversed range, such as MINV 15 and MAXV 3, could match no pole, so the run
                ' stops here.
                If MINV > MAXV Then
                    MsgBox("Установите корректно номера опор!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                    GoTo Finish
                End If
                ' ANTISEK is set to 1 once a line has yielded at least one pole row, and the Word
                ' step requires it together with schet > 0.
                Dim ANTISEK As Integer = 0
                Dim MINTGG(0 To 2) As Double
                Dim MAXTGG(0 To 2) As Double
                Dim MINTGG1 As Double = +1000000000
                Dim MAXTGG1 As Double = -100000000
                Dim MINTGG2 As Double = +1000000000
                Dim MAXTGG2 As Double = -100000000

                Try


                    ' matt buffers the table rows, using columns 1..8 and never column 0: 1 pole
                    ' number, 2 Y or line name, 3 X, 4 grid column 13, 5 picket label. More than
                    ' 10001 entries raise an index error that the outer Catch reports.
                    Dim matt(0 To 10000, 0 To 8) As Object
                    ' schet is the next free row of matt, and after the loop it is the number of
                    ' rows to copy into Word.
                    Dim schet As Integer = 0
                    ' For example, "A^B" gives two names, and each is processed in turn with its
                    ' own grid contents.
                    Dim MASIV() As String = Namelinii.Split("^")
                    For i = 0 To MASIV.Length - 1
                        ' Per-line state: SPSNO_IDS collects repeated pole numbers, and NAMEDOBO
                        ' turns to 1 after the line's heading row is written, so that row appears
                        ' once.
                        Dim iNSTR1 As Integer = 0
                        Dim SPSNO_IDS As String = ""
                        Dim NAMEDOBO As Integer = 0
                        Dim SPSNO_NOMER As String = ""
                        ' DataGridView10 is read right after this call and emptied at NextLine, so
                        ' its rows are used only for the current line.
                        MASSIVPAM(MASIV(i))

                        Try
                            ' Each pole number in column 3 not yet recorded is compared with all
                            ' later rows, and the first repeat appends it wrapped in spaces. The
                            ' spaces stop " 1 " from matching inside " 11 ". For example, numbers
                            ' 1, 2, 2, 2, 3 give " 2 " once, because later copies of 2 are already
                            ' listed.
                            For i1 = 0 To DataGridView10.RowCount - 2
                                If Not (SPSNO_IDS.Contains(" " + DataGridView10.Item(3, i1).Value + " ")) Then
                                    For i2 = i1 + 1 To DataGridView10.RowCount - 1
                                        If DataGridView10.Item(3, i1).Value = DataGridView10.Item(3, i2).Value Then
                                            SPSNO_IDS = SPSNO_IDS + " " + DataGridView10.Item(3, i1).Value + " "
                                            Exit For
                                        End If
                                    Next i2
                                End If
                            Next i1
                            ' Declining here skips the line: GoTo NextLine bypasses the row pass
                            ' and the not-found message, but the grid is still cleared.
                            If SPSNO_IDS <> "" Then
                                SPSNO_IDS = "На трассе: " + CStr(MASIV(i)) + "-одинаковые опоры №:" + CStr(SPSNO_IDS)
                                MyYesNoCancel = MsgBox(CStr(SPSNO_IDS) + vbCr + "Продолжить???", MsgBoxStyle.YesNoCancel + 32 + TopMostMsg, "Сообщение")
                                If MyYesNoCancel = 7 Or MyYesNoCancel = 2 Or MyYesNoCancel = 3 Or MyYesNoCancel = 5 Then GoTo NextLine
                            End If
                        Catch ex As Exception

                        End Try
                        ' Each row steps the progress bar, whether or not it is used. An exception
                        ' in the duplicate check above is swallowed, and this pass runs anyway.
                        If DataGridView10.RowCount <> 0 Then
                            Dim RR As Integer = DataGridView10.RowCount - 1
                            For i1 = 0 To RR
                                Form4.ProgressBar1.PerformStep()
                                Dim flaggg1 As Integer = 0
                                ' With vpz = 1, a row qualifies only if its number is not "-//-"
                                ' and column 38 is in range. For example, a range of 5..12 takes 5
                                ' and 12 but not 13.
                                If vpz = 1 Then
                                    If Not (DataGridView10.Item(3, i1).Value = "-//-") Then
                                        If (MINV <= DataGridView10.Item(38, i1).Value) And (MAXV >= DataGridView10.Item(38, i1).Value) Then
                                            flaggg1 = 1
                                        End If
                                    End If
                                Else
                                    flaggg1 = 1
                                End If
                                If flaggg1 = 1 Then
                                    ' Two pole block kinds are accepted: this one drops rows whose
                                    ' column 6 is either branch type, and the one below keeps only
                                    ' "Основная трасса" rows.
                                    If DataGridView10.Item(0, i1).Tag = "Блок_Опора_Нилед" Then
                                        If DataGridView10.Item(6, i1).Value <> "3. Ответвление" And DataGridView10.Item(6, i1).Value <> "6. Ответвление (без выноски провода)" Then


                                            Dim typо = DataGridView10.Item(1, i1).Value
                                            ' Before a line's first pole, a heading row is added
                                            ' that carries only the line name in column 2. Its
                                            ' empty column 3 later marks the row for merging in
                                            ' the Word table.
                                            If NAMEDOBO = 0 Then
                                                matt(schet, 1) = ""
                                                matt(schet, 2) = MASIV(i)
                                                matt(schet, 3) = ""
                                                matt(schet, 4) = ""
                                                matt(schet, 5) = ""
                                                matt(schet, 6) = ""
                                                matt(schet, 7) = ""
                                                matt(schet, 8) = ""
                                                schet = schet + 1
                                            End If
                                            ' Column 11 holds the point as an array with X at
                                            ' index 0 and Y at index 1. The table gets Y before X,
                                            ' each formatted with the Первоначальная.OKRUGLENIE
                                            ' pattern.
                                            Dim coory = DataGridView10.Item(11, i1).Value
                                            matt(schet, 1) = DataGridView10.Item(3, i1).Value
                                            matt(schet, 2) = Format(coory(1), Первоначальная.OKRUGLENIE)
                                            matt(schet, 3) = Format(coory(0), Первоначальная.OKRUGLENIE)
                                            ' This value goes to the fifth table column unless it
                                            ' equals "0".
                                            matt(schet, 4) = DataGridView10.Item(13, i1).Value
                                            ' Any failure in the label lookup is swallowed, and
                                            ' the pole row is kept with column 5 left unset.
                                            Try
                                                Dim TOCKA(0 To 2) As Double
                                                Dim TOCKA1(0 To 2) As Double
                                                Dim TOCKA2(0 To 2) As Double
                                                Dim TOCKA3(0 To 2) As Double
                                                ' TOCKA and TOCKA1 are the corners of a 4 by 4 box
                                                ' around the pole; a pole at (1000, 500) gives (998,
                                                ' 498) and (1002, 502).
                                                TOCKA(0) = coory(0) - 2
                                                TOCKA(1) = coory(1) - 2
                                                TOCKA(2) = 0
                                                TOCKA1(0) = coory(0) + 2
                                                TOCKA1(1) = coory(1) + 2
                                                TOCKA1(2) = 0
                                                TOCKA2(0) = TOCKA(0) - 100
                                                TOCKA2(1) = TOCKA(1) - 100
                                                TOCKA2(2) = 0
                                                TOCKA3(0) = TOCKA1(0) + 100
                                                TOCKA3(1) = TOCKA1(1) + 100
                                                TOCKA3(2) = 0
                                                ' Zooming to the box puts it on screen, which the
                                                ' crossing selection used for non-NanoCAD hosts
                                                ' relies on.
                                                Form1.Activdoc.Application.ZoomWindow(TOCKA, TOCKA1)
                                                Dim FF = Form1.Activdoc.SelectionSets
                                                ' Adding a selection set whose name already exists
                                                ' fails, so any leftover "Brirolio179" set from an
                                                ' earlier pole is deleted first.
                                                For Each FFF In FF
                                                    If FFF.Name = "Brirolio179" Then FFF.Delete() : Exit For
                                                Next
                                                ' The DXF filter uses group 0 "insert" to keep block
                                                ' references only, and group 8 to restrict them to
                                                ' layer "ВЛ_Пикетаж".
                                                Dim FIL(0 To 1) As Short
                                                Dim GD(0 To 1) As Object
                                                FIL(0) = 0 : GD(0) = "insert"
                                                FIL(1) = 8 : GD(1) = "ВЛ_Пикетаж"
                                                Dim SS = Form1.Activdoc.SelectionSets.Add("Brirolio179")
                                                ' Under NanoCAD, mode 5 (all objects) is used and
                                                ' the match is chosen by an insertion point within 1
                                                ' unit of the pole in both X and Y. Other hosts use
                                                ' mode 1, a crossing box, and take the first block
                                                ' reference found.
                                                If Form1.progIDstr = "NanoCAD.Application" Then
                                                    SS.Select(5, TOCKA, TOCKA1, FIL, GD)
                                                    For Each EE In SS

                                                        If EE.ObjectName = "AcDbBlockReference" Then
                                                            Dim TTT1(0 To 2) As Double
                                                            TTT1 = EE.Insertionpoint
                                                            If Math.Abs(coory(0) - TTT1(0)) < 1 _
                            And Math.Abs(coory(1) - TTT1(1)) < 1 Then
                                                                Dim attributes1 = EE.GetAttributes
                                                                ' The first attribute's text is stored in column 5
                                                                ' and ends up in the second table column.
                                                                matt(schet, 5) = attributes1(0).TextString
                                                                Exit For
                                                            End If
                                                        End If
                                                    Next
                                                Else
                                                    SS.Select(1, TOCKA, TOCKA1, FIL, GD)
                                                    For Each EE In SS

                                                        If EE.ObjectName = "AcDbBlockReference" Then
                                                            Dim attributes1 = EE.GetAttributes
                                                            matt(schet, 5) = attributes1(0).TextString
                                                            Exit For
                                                        End If
                                                    Next
                                                End If

                                            Catch ex As Exception

                                            End Try
                                            ' The pole row is committed whether or not a label was
                                            ' found.
                                            schet = schet + 1
                                            NAMEDOBO = 1
                                        End If
                                    End If
                                    ' This branch repeats the steps above for the second block
                                    ' kind; only the column 6 test and the pole number differ.
                                    If DataGridView10.Item(0, i1).Tag = "Блок_ЛЭП_ПРО_Опора2023" Then
                                        If DataGridView10.Item(6, i1).Value = "Основная трасса" Then

                                            Dim typо = DataGridView10.Item(1, i1).Value
                                            If NAMEDOBO = 0 Then
                                                matt(schet, 1) = ""
                                                matt(schet, 2) = MASIV(i)
                                                matt(schet, 3) = ""
                                                matt(schet, 4) = ""
                                                matt(schet, 5) = ""
                                                matt(schet, 6) = ""
                                                matt(schet, 7) = ""
                                                matt(schet, 8) = ""
                                                schet = schet + 1
                                            End If
                                            Dim coory = DataGridView10.Item(11, i1).Value
                                            ' Here the pole number is column 3 joined with the Tag
                                            ' of column 2.
                                            matt(schet, 1) = DataGridView10.Item(3, i1).Value + DataGridView10.Item(2, i1).Tag
                                            matt(schet, 2) = Format(coory(1), Первоначальная.OKRUGLENIE)
                                            matt(schet, 3) = Format(coory(0), Первоначальная.OKRUGLENIE)
                                            matt(schet, 4) = DataGridView10.Item(13, i1).Value
                                            Try
                                                Dim TOCKA(0 To 2) As Double
                                                Dim TOCKA1(0 To 2) As Double
                                                Dim TOCKA2(0 To 2) As Double
                                                Dim TOCKA3(0 To 2) As Double
                                                TOCKA(0) = coory(0) - 2
                                                TOCKA(1) = coory(1) - 2
                                                TOCKA(2) = 0
                                                TOCKA1(0) = coory(0) + 2
                                                TOCKA1(1) = coory(1) + 2
                                                TOCKA1(2) = 0
                                                TOCKA2(0) = TOCKA(0) - 100
                                                TOCKA2(1) = TOCKA(1) - 100
                                                TOCKA2(2) = 0
                                                TOCKA3(0) = TOCKA1(0) + 100
                                                TOCKA3(1) = TOCKA1(1) + 100
                                                TOCKA3(2) = 0
                                                Form1.Activdoc.Application.ZoomWindow(TOCKA, TOCKA1)
                                                Dim FF = Form1.Activdoc.SelectionSets
                                                For Each FFF In FF
                                                    If FFF.Name = "Brirolio179" Then FFF.Delete() : Exit For
                                                Next
                                                Dim FIL(0 To 1) As Short
                                                Dim GD(0 To 1) As Object
                                                FIL(0) = 0 : GD(0) = "insert"
                                                FIL(1) = 8 : GD(1) = "ВЛ_Пикетаж"
                                                Dim SS = Form1.Activdoc.SelectionSets.Add("Brirolio179")
                                                If Form1.progIDstr = "NanoCAD.Application" Then
                                                    ' Same mode choice as in the first branch: all
                                                    ' objects filtered by insertion point under NanoCAD,
                                                    ' otherwise the first block reference in the
                                                    ' crossing box.
                                                    SS.Select(5, TOCKA, TOCKA1, FIL, GD)
                                                    For Each EE In SS

                                                        If EE.ObjectName = "AcDbBlockReference" Then
                                                            Dim TTT1(0 To 2) As Double
                                                            TTT1 = EE.Insertionpoint
                                                            If Math.Abs(coory(0) - TTT1(0)) < 1 _
            And Math.Abs(coory(1) - TTT1(1)) < 1 Then
                                                                Dim attributes1 = EE.GetAttributes
                                                                matt(schet, 5) = attributes1(0).TextString
                                                                Exit For
                                                            End If
                                                        End If
                                                    Next
                                                Else
                                                    SS.Select(1, TOCKA, TOCKA1, FIL, GD)
                                                    For Each EE In SS

                                                        If EE.ObjectName = "AcDbBlockReference" Then
                                                            Dim attributes1 = EE.GetAttributes
                                                            matt(schet, 5) = attributes1(0).TextString
                                                            Exit For
                                                        End If
                                                    Next
                                                End If

                                            Catch ex As Exception

                                            End Try
                                            schet = schet + 1
                                            NAMEDOBO = 1
                                        End If
                                    End If

                                End If
                            Next
                        End If
                        ' A line with no qualifying pole is reported by name, but the remaining
                        ' lines are still processed.
                        If NAMEDOBO = 0 Then MsgBox("НЕ обнаружена линия: " + CStr(MASIV(i)), MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение") Else ANTISEK = 1
NextLine:
                        ' Clearing the grid leaves it empty for the next MASSIVPAM call, and the
                        ' 201 steps plus the jump to Maximum fill the bar for this line.
                        DataGridView10.RowCount = 0
                        For ITE = 0 To 200
                            Form4.ProgressBar1.PerformStep()
                        Next
                        Form4.ProgressBar1.Value = Form4.ProgressBar1.Maximum
                    Next
                    ' misApp is declared outside the inner Try so that its Catch can make Word
                    ' visible again after a failure.
                    Dim misApp As New Object()
                    Try
                        ' Word is used only if rows were buffered and at least one line produced
                        ' poles.
                        If schet > 0 And ANTISEK = 1 Then
                            Dim misSheet As New Object()
                            Dim misWB As New Object()
                            ' Timers = 1 records that this handler started Word rather than
                            ' attaching to a running instance, so a cancelled save quits it.
                            Dim Timers As Integer = 0

                            Try


                                ' The template is looked for first in Form1.put, then in the Файлы
                                ' folder beside the executable; if neither exists, the run stops.
                                If System.IO.File.Exists(Form1.put + "Ведомость координат №2.docx") Then
                                    Try
                                        ' GetObject attaches to a running Word; if none is running
                                        ' it throws, and a new instance is created instead.
                                        misApp = GetObject(, "Word.Application")
                                    Catch
                                        misApp = CreateObject("Word.Application")
                                        Timers = 1
                                    End Try
                                    misWB = misApp.Documents.Open(Form1.put + "Ведомость координат №2.docx")
                                Else
                                    If System.IO.File.Exists(Application.StartupPath + "\Файлы\Ведомость координат №2.docx") Then
                                        Try
                                            misApp = GetObject(, "Word.Application")
                                        Catch
                                            misApp = CreateObject("Word.Application")
                                            Timers = 1
                                        End Try
                                        misWB = misApp.Documents.Open(Application.StartupPath + "\Файлы\Ведомость координат №2.docx")
                                    Else
                                        MsgBox("ШАБЛОН отсутствуют!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                                        GoTo Finish
                                    End If
                                End If
                            Catch ex As Exception
                                ' A failure to reach Word or open the template ends the run at
                                ' Finish.
                                MsgBox("Программа не может ОТКРЫТЬ WORD!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                                GoTo Finish
                            End Try
                            For ITE = 0 To 200
                                Form4.ProgressBar1.PerformStep()
                            Next
                            Try
                                ' Form4 is closed before the save dialog appears, and any error
                                ' from closing it is ignored.
                                Form4.Close()
                            Catch ex As Exception

                            End Try
                            ' Word stays hidden while the table is filled and is shown after
                            ' saving, or when filling or saving fails.
                            misApp.Visible = False
                            ' Sets the suggested file name and limits the dialog to .docx files,
                            ' with an all-files fallback.
                            SaveFileDialog1.FileName = "Ведомость координат"
                            SaveFileDialog1.Filter = "(*.docx)|*.docx|All files (*.*)|*.*"
                            If SaveFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                                ' Table row 1 is left untouched and data starts at row 2; rows are
                                ' appended when the template has fewer.
                                Dim stroka As Integer = 2
                                misSheet = misWB.Tables(1)
                                Dim nomer As Integer = 0
                                Dim nomer1 As Integer = 0
                                For KOLLL = 0 To schet - 1
                                    If stroka > misSheet.Rows.Count Then
                                        misSheet.Rows.Add
                                    End If
                                    ' Column mapping from matt to the table: 1 to 1, 5 to 2, 2 to
                                    ' 3, 3 to 4 and 4 to 5.
                                    misSheet.Cell(stroka, 1).Range.Text = matt(KOLLL, 1)
                                    misSheet.Cell(stroka, 2).Range.Text = matt(KOLLL, 5)
                                    misSheet.Cell(stroka, 3).Range.Text = matt(KOLLL, 2)
                                    misSheet.Cell(stroka, 4).Range.Text = matt(KOLLL, 3)
                                    If matt(KOLLL, 4) <> "0" Then
                                        misSheet.Cell(stroka, 5).Range.Text = matt(KOLLL, 4)
                                    End If
                                    stroka += 1
                                Next
                                Dim RRR0 As String
                                Try
                                    ' Heading rows are found by an empty fourth cell, which Word
                                    ' reports as vbCr + Chr(7), the end-of-cell mark. Cells 1 to 5
                                    ' are merged and given the text of cells 1 and 3, so a heading
                                    ' becomes a space followed by the line name. The loop stops
                                    ' before the last table row.
                                    For ij = 2 To misSheet.Rows.Count - 1
                                        If (misSheet.Cell(ij, 4).Range.Text = vbCr + Chr(7) Or misSheet.Cell(ij, 4).Range.Text = "") Then
                                            Dim itemj1 = misSheet.Cell(ij, 1)
                                            RRR0 = itemj1.Range.Text + " " + misSheet.Cell(ij, 3).Range.Text
                                            ' Stripping both marks keeps stray paragraph breaks
                                            ' out of the merged cell.
                                            RRR0 = RRR0.Replace(vbCr + Chr(7), "").Replace(vbCr, "")
                                            Dim aaeel1 = misSheet.Cell(ij, 1)
                                            aaeel1.Merge(misSheet.Cell(ij, 5))
                                            misSheet.Cell(ij, 1).Range.Text = RRR0
                                        End If
                                    Next
                                Catch ex As Exception

                                End Try
                                ' SHTAMPZapoln receives the document and 1, and its errors are
                                ' ignored so a failed stamp does not block saving.
                                Try
                                    Form1.SHTAMPZapoln(misWB, 1)
                                Catch ex As Exception

                                End Try
                                ' The document is written to the chosen path, and only then is
                                ' Word brought forward and shown.
                                misWB.SaveAs(SaveFileDialog1.FileName)
                                misWB.Activate()
                                misApp.Visible = True

                                MsgBox("Ведомость опор СФОРМИРОВАНА и открыта!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Information, "Сообщение")
                            Else
                                ' Cancelling closes the template without saving. Word is quit only
                                ' if this handler created it, so an instance that was already
                                ' running stays open.
                                misWB.Close()
                                misApp.Visible = True
                                If Timers = 1 Then
                                    misApp.Quit()
                                End If
                            End If
                        End If
                    Catch ex As Exception
                        ' Errors while filling or saving make Word visible with the document as it
                        ' stood, then show the error text.
                        misApp.Visible = True
                        MsgBox("Не удалось СОХРАНИТЬ ведомость: " + ex.Message, MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                    End Try
                Catch ex As Exception
                    ' Errors from the row pass, including a matt index overflow, are reported
                    ' here.
                    MsgBox("Не удалось СФОРМИРОВАТЬ ведомость: " + ex.Message, MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                End Try

            End If
' Finish is the common exit for the cancel and error jumps, so the Form4.Close after it runs for
' all of them.
Finish:
        Catch ex As Exception

        End Try
        Try
            ' Closing Form4 inside its own Try keeps an already closed form from raising an error.
            Form4.Close()
        Catch ex As Exception

        End Try
    End Sub
End Class

' Finds block references in the active drawing that meet the criteria set on this form and selects
' them all with one _SELECT command. Button1_Click gathers candidates in one of two ways. It
' either reads blocks from the drawing into row 301 of Корректировка_новая.masBLOCK2023, or it
' walks rows 1 to Корректировка_новая.Kolvl already held there. Each row is then tested against
' combo boxes 1-6, CheckBox7 and the number range that MINMAS parses from TextBox1 and TextBox2.
' Each CheckBoxN beside ComboBoxN means "any value", and the paired handlers keep box and combo
' consistent through the shared koff flag. WndProc separately snaps the window to the edges of the
' screen's working area while it moves.
Imports System.Windows.Forms
Imports System.Collections.Generic
Imports System.Text.RegularExpressions

Public Class Корректировка_новая_Выбор
    Const TopMostMsg = 4096 ' Top-most
    ''' <summary>
    ''' Snap threshold in screen pixels: an edge proposed within 10 pixels of a working-area edge,
    ''' or beyond it, is pulled onto that edge.
    ''' </summary>
    Const DISTANCE = 10  'Отступ
    ''' <summary>
    ''' Rewrites the proposed coordinates inside the message before the window moves, so the snap
    ''' takes effect without a second move; the message then goes on to MyBase.WndProc whether it
    ''' was changed or not.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As Message)
        ' Only message 70 is handled, and only while Первоначальная.OKNO equals 1; for any other
        ' message or flag value the memory behind LParam is not touched.
        If m.Msg = 70 And Первоначальная.OKNO = 1 Then  'Нужно проверять! Иначе будет плохо :)

            ' The four Int32 values that start two pointer-widths into the structure at LParam are
            ' read as X, Y, Width and Height. The writes below use the same offsets: X at
            ' IntPtr.Size * 2 (8 on 32-bit, 16 on 64-bit) and Y four bytes later.
            Dim windowPosition As Rectangle =
                DirectCast(Runtime.InteropServices.Marshal.PtrToStructure(m.LParam + IntPtr.Size * 2, GetType(Rectangle)), Rectangle)

            ' Snapping is measured against the working area of the screen holding the proposed
            ' rectangle, not its full bounds, so edges that the taskbar occupies count as the
            ' limit.
            Dim workingArea As Rectangle = Screen.FromRectangle(windowPosition).WorkingArea
            ' A position on no screen at all, such as the one proposed on minimize, is left as is.
            If Screen.FromRectangle(windowPosition).Bounds.IntersectsWith(windowPosition) Then
            ' Left edge: with working-area Left 0 and proposed X 7, the check 7 <= 10 holds and X
            ' is rewritten to 0; an X of -30, partly off screen, is also pulled back to 0.
            If windowPosition.X <= workingArea.Left + DISTANCE Then _
                Runtime.InteropServices.Marshal.WriteInt32(m.LParam, IntPtr.Size * 2, workingArea.Left)

            ' Right edge: with Right 1920, Width 400 and X 1515, the right side is 1915 >= 1910,
            ' so X becomes 1520. This runs after the left check, so for a window nearly as wide as
            ' the working area this value wins.
            If windowPosition.Left + windowPosition.Width >= workingArea.Right - DISTANCE Then _
                Runtime.InteropServices.Marshal.WriteInt32(m.LParam, IntPtr.Size * 2, workingArea.Right - windowPosition.Width)

            ' Top edge, the same rule applied to Y, which is written four bytes after X.
            If windowPosition.Y <= workingArea.Top + DISTANCE Then _
                Runtime.InteropServices.Marshal.WriteInt32(m.LParam, IntPtr.Size * 2 + 4, workingArea.Top)

            ' Bottom edge; like the right check it runs last, so it overrides the top snap when
            ' both fire.
            If windowPosition.Top + windowPosition.Height >= workingArea.Bottom - DISTANCE Then _
                Runtime.InteropServices.Marshal.WriteInt32(m.LParam, IntPtr.Size * 2 + 4, workingArea.Bottom - windowPosition.Height)
            End If
        End If
        MyBase.WndProc(m)
    End Sub
    ''' <summary>
    ''' Echo guard shared by the twelve CheckBox/ComboBox handlers: they act only while it is 0.
    ''' Each CheckedChanged handler sets it to 1 around its own changes so that clearing a combo or
    ''' re-checking a box does not trigger the paired handler's logic. It starts at 1, so all these
    ''' handlers stay inert until it is set to 0.
    ''' </summary>
    Public koff As Integer = 1
    ''' <summary>
    ''' Checking the box means every ComboBox1 item is wanted, so the combo text is cleared.
    ''' Unchecking it while the combo is empty re-checks it, so the pair never ends up with no
    ''' criterion at all.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckedChanged
        Try
            If koff = 0 Then
                koff = 1
                ' With exactly one item in ComboBox1, the box and the combo are left as they are,
                ' whichever way the box was switched.
                If ComboBox1.Items.Count = 1 Then
                Else
                    If CheckBox1.Checked = True Then
                        ' Clearing the text can raise SelectedIndexChanged; because koff is 1 at
                        ' this point, that handler does not uncheck the box again.
                        ComboBox1.Text = Nothing
                    Else
                        If ComboBox1.Text = Nothing Then
                            ' Setting Checked here raises CheckedChanged again, but the nested
                            ' call sees koff = 1 and returns at once.
                            CheckBox1.Checked = True
                        End If
                    End If
                End If
                koff = 0
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Choosing a concrete value turns "all items" off, except when ComboBox1 has a single item.
    ''' Changes made while koff is 1, that is, by CheckBox1_CheckedChanged itself, are ignored.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        Try
            If koff = 0 Then
                If ComboBox1.Items.Count = 1 Then
                Else
                    CheckBox1.Checked = False
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Same pairing for ComboBox2 as for box 1, but without the single-item exception. Checked
    ''' clears the combo, and unchecked with empty text re-checks the box.
    ''' </summary>
    Private Sub CheckBox2_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox2.CheckedChanged
        Try
            If koff = 0 Then
                koff = 1
                If CheckBox2.Checked = True Then
                    ComboBox2.Text = Nothing
                Else
                    If ComboBox2.Text = Nothing Then
                        CheckBox2.Checked = True
                    End If
                End If
                koff = 0
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' A selection in ComboBox2 unchecks CheckBox2, so Button1_Click starts comparing column 3 of
    ''' each row with this combo's text.
    ''' </summary>
    Private Sub ComboBox2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox2.SelectedIndexChanged
        Try
            If koff = 0 Then
                CheckBox2.Checked = False
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Same pattern for ComboBox3, whose text Button1_Click compares with column 2.
    ''' </summary>
    Private Sub CheckBox3_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox3.CheckedChanged
        Try
            If koff = 0 Then
                koff = 1
                If CheckBox3.Checked = True Then
                    ComboBox3.Text = Nothing
                Else
                    If ComboBox3.Text = Nothing Then
                        CheckBox3.Checked = True
                    End If
                End If
                koff = 0
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Selecting in ComboBox3 activates the column-2 test by unchecking CheckBox3.
    ''' </summary>
    Private Sub ComboBox3_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox3.SelectedIndexChanged
        Try
            If koff = 0 Then
                CheckBox3.Checked = False
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Same pattern for ComboBox4, whose text Button1_Click maps to the state codes in column 13.
    ''' </summary>
    Private Sub CheckBox4_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox4.CheckedChanged
        Try
            If koff = 0 Then
                koff = 1
                If CheckBox4.Checked = True Then
                    ComboBox4.Text = Nothing
                Else
                    If ComboBox4.Text = Nothing Then
                        CheckBox4.Checked = True
                    End If
                End If
                koff = 0
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Selecting in ComboBox4 activates the state test by unchecking CheckBox4.
    ''' </summary>
    Private Sub ComboBox4_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox4.SelectedIndexChanged
        Try
            If koff = 0 Then
                CheckBox4.Checked = False
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same pattern for ComboBox5, whose text Button1_Click compares with column 4.
    ''' </summary>
    Private Sub CheckBox5_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox5.CheckedChanged
        Try
            If koff = 0 Then
                koff = 1
                If CheckBox5.Checked = True Then
                    ComboBox5.Text = Nothing
                Else
                    If ComboBox5.Text = Nothing Then
                        CheckBox5.Checked = True
                    End If
                End If
                koff = 0
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Selecting in ComboBox5 activates the column-4 test by unchecking CheckBox5.
    ''' </summary>
    Private Sub ComboBox5_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox5.SelectedIndexChanged
        Try
            If koff = 0 Then
                CheckBox5.Checked = False
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same pattern for ComboBox6, whose text Button1_Click compares with the part of column 12
    ''' before its first ";".
    ''' </summary>
    Private Sub CheckBox6_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox6.CheckedChanged
        Try
            If koff = 0 Then
                koff = 1
                If CheckBox6.Checked = True Then
                    ComboBox6.Text = Nothing
                Else
                    If ComboBox6.Text = Nothing Then
                        CheckBox6.Checked = True
                    End If
                End If
                koff = 0
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Selecting in ComboBox6 unchecks CheckBox6; the test in Button1_Click also needs a selected
    ''' index, not just typed text.
    ''' </summary>
    Private Sub ComboBox6_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox6.SelectedIndexChanged
        Try
            If koff = 0 Then
                CheckBox6.Checked = False
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Turns the two range texts into numeric keys on the same scale Button1_Click uses for block
    ''' numbers: TextBox1 sets min100 and TextBox2 sets max100. Both are ByRef. When a text yields
    ''' no digit run, or more than six, the caller's value is left unchanged. An exception is
    ''' swallowed and keeps whatever was already assigned.
    ''' </summary>
    Public Sub MINMAS(ByRef min100 As Double, ByRef max100 As Double)
        Try
            Dim nomer11 As String = ""

            If TextBox1.Text = "" Then
                min100 = 0
            Else
                nomer11 = TextBox1.Text
                ' The matches are the text's digit runs in order: "12/3" gives {"12","3"}, "7"
                ' gives {"7"}, and "ab" gives none.
                Dim mass() As String = (From M As Match In Regex.Matches(nomer11, "[0-9]+(\[0-9]+)?") Select M.Groups(0).Value).ToArray
                ' Weights by run count: one run gives x*100000; two give x*100000 + y; three give
                ' x*100000 + y*1000 + z; runs four to six are added as fractions /1000, /100000
                ' and /10000000. So "12" gives 1200000, "12/3" gives 1200003 and "12/3/4" gives
                ' 1203004.
                If mass.Length = 1 Then min100 = CDbl(mass(0)) * 100000
                If mass.Length = 2 Then min100 = CDbl(mass(0)) * 100000 + CDbl(mass(1))
                If mass.Length = 3 Then min100 = CDbl(mass(0)) * 100000 + CDbl(mass(1)) * 1000 + CDbl(mass(2))
                If mass.Length = 4 Then min100 = CDbl(mass(0)) * 100000 + CDbl(mass(1)) * 1000 + CDbl(mass(2)) + CDbl(mass(3)) / 1000
                If mass.Length = 5 Then min100 = CDbl(mass(0)) * 100000 + CDbl(mass(1)) * 1000 + CDbl(mass(2)) + CDbl(mass(3)) / 1000 + CDbl(mass(4)) / 100000
                If mass.Length = 6 Then min100 = CDbl(mass(0)) * 100000 + CDbl(mass(1)) * 1000 + CDbl(mass(2)) + CDbl(mass(3)) / 1000 + CDbl(mass(4)) / 100000 + CDbl(mass(5)) / 10000000
            End If

            If TextBox2.Text = "" Then
                ' An empty upper box gives 100000000, the key of a single run "1000"; block keys
                ' above it fall out of range.
                max100 = 100000000
            Else
                nomer11 = TextBox2.Text
                Dim mass() As String = (From M As Match In Regex.Matches(nomer11, "[0-9]+(\[0-9]+)?") Select M.Groups(0).Value).ToArray
                If mass.Length = 1 Then max100 = CDbl(mass(0)) * 100000
                If mass.Length = 2 Then max100 = CDbl(mass(0)) * 100000 + CDbl(mass(1))
                If mass.Length = 3 Then max100 = CDbl(mass(0)) * 100000 + CDbl(mass(1)) * 1000 + CDbl(mass(2))
                If mass.Length = 4 Then max100 = CDbl(mass(0)) * 100000 + CDbl(mass(1)) * 1000 + CDbl(mass(2)) + CDbl(mass(3)) / 1000
                If mass.Length = 5 Then max100 = CDbl(mass(0)) * 100000 + CDbl(mass(1)) * 1000 + CDbl(mass(2)) + CDbl(mass(3)) / 1000 + CDbl(mass(4)) / 100000
                If mass.Length = 6 Then max100 = CDbl(mass(0)) * 100000 + CDbl(mass(1)) * 1000 + CDbl(mass(2)) + CDbl(mass(3)) / 1000 + CDbl(mass(4)) / 100000 + CDbl(mass(5)) / 10000000
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Collects the handles of matching blocks and passes them to the drawing as one selection. The
    ''' steps run in this order: pick the block name, parse and check the range, gather candidate
    ''' rows by one of three routes, test each row, then send the command, show a toast and close
    ''' the form.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Try
            Dim bl As String = "" 'Переменная жля названия блока
            ' Form1.koffBL = 50 picks the first block name and, further down, reading through
            ' Корректировка_новая.InfoBLOCK2023. Any other value uses the second name and reads
            ' the attributes inline by fixed positions.
            If Form1.koffBL = 50 Then
                bl = "Блок_ЛЭП_ПРО_Опора2023"  'Новый блок
            Else
                bl = "Блок_Опора_Нилед"  'Старый блок
            End If

            ' These defaults equal MINMAS's results for empty boxes, and they also remain when a
            ' box has no digits or more than six digit runs.
            Dim min100 As Double = 0
            Dim max100 As Double = 100000000
            MINMAS(min100, max100)
            ' A reversed range, such as "20" to "10" (2000000 > 1000000), stops here before any
            ' selection set is touched, and the form stays open.
            If min100 > max100 Then
                MsgBox("Установите корректно номера опор!!!", vbCritical + vbSystemModal, "Ошибка")
                Exit Sub
            End If
            ' Accumulates one (handent "...") line per accepted block, each ended by a carriage
            ' return, for the single _SELECT command at the end.
            Dim stroka As String = ""
            ' RadioButton1 checked: candidates are read from the drawing through a selection set
            ' filtered on the ComboBox1 value or values. Otherwise the rows already stored in
            ' masBLOCK2023 are filtered.
            If RadioButton1.Checked = True Then
                ' All ComboBox1 items wanted: a separate selection set is built and scanned for
                ' each item in turn.
                If CheckBox1.Checked = True Then
                    For ii As Integer = 0 To ComboBox1.Items.Count - 1
                        Dim Selection As Object = Nothing
                        ' Adding a selection set under a name that already exists fails, so a
                        ' leftover "Brirolio" is deleted first. The same name is reused on every
                        ' pass.
                        For Each Selection In Form1.Activdoc.SelectionSets
                            If Selection.Name = "Brirolio" Then
                                Selection.Delete()
                                Exit For
                            End If
                        Next
                        ' Two filter pairs are passed together: code 0 with "insert", and code 8
                        ' with the current ComboBox1 item.
                        Dim filterType() As Short = New Short(1) {}
                        Dim filterData() As Object = New Object(1) {}
                        filterType = New Short(1) {}
                        filterData = New Object(1) {}
                        filterType(0) = 0
                        filterData(0) = "insert"
                        filterType(1) = 8
                        filterData(1) = ComboBox1.Items(ii)
                        ' Re-created under the fixed name after the deletion above. Nothing here
                        ' deletes it afterwards, so it stays in the document's SelectionSets once
                        ' this method ends.
                        Selection = Form1.Activdoc.SelectionSets.Add("Brirolio")
                        Selection.Select(5, , , filterType, filterData)
                        ' Only block references whose effective name equals bl go on to be read
                        ' and tested; all other objects in the set are passed over.
                        For Each selectedObject In Selection
                            If selectedObject.ObjectName = "AcDbBlockReference" Then
                                If selectedObject.EffectiveName = bl Then 'равнозначно Next
                                    ' Row 301 of Корректировка_новая.masBLOCK2023 is scratch
                                    ' space: each block's values are written there and tested
                                    ' before the next block overwrites them.
                                    If Form1.koffBL = 50 Then
                                        Try
                                            Корректировка_новая.InfoBLOCK2023(selectedObject, 301)
                                        Catch ex As Exception
                                        End Try
                                    Else
                                        ' Columns 8 and 0 are blanked first, and column 8 receives
                                        ' the handle only as the last step. If any read before
                                        ' that throws, the handle stays empty and the column-8
                                        ' check below skips the block.
                                        Try
                                            'Получаем список всех атрибутов блока и нужные поочереди перебираем
                                            Корректировка_новая.masBLOCK2023(301, 8) = ""
                                            Корректировка_новая.masBLOCK2023(301, 0) = ""
                                            ' Positions are fixed: attributes 0, 1, 2, 18 and 19
                                            ' and dynamic property 23. A block with fewer entries
                                            ' throws here or further on, which lands in the outer
                                            ' Catch with column 8 still empty.
                                            Dim attributes As Object = selectedObject.GetAttributes
                                            Dim DynBlkProps As Object = selectedObject.GetDynamicBlockProperties
                                            ' Dynamic property 23 supplies the value that decides
                                            ' column 32 below.
                                            Dim otvetvl As String = DynBlkProps(23).value
                                            Корректировка_новая.masBLOCK2023(301, 3) = attributes(2).TextString 'Типовой проект
                                            Корректировка_новая.masBLOCK2023(301, 4) = attributes(0).TextString 'Название линии
                                            Try
                                                ' The split relies on a "\P" in the text. Without
                                                ' one, IndexOf returns -1, column 2 gets the text
                                                ' minus its first character, and the Substring for
                                                ' column 0 throws. Column 0 then stays empty, while
                                                ' columns 13, 12 and 8 are still filled by the
                                                ' enclosing block.
                                                Dim st As String = attributes(1).TextString 'Лес
                                                Try
                                                    ' This removes each "\W...;" width code, from "\W"
                                                    ' up to the next ";" in the text, or to the next
                                                    ' "}" when there is no ";". Example:
                                                    ' "{\W0.8;\L12}\PA" becomes "{\L12}\PA". Column 2
                                                    ' then gets "A" (the text after "\P") and column 0
                                                    ' gets "12".
                                                    While st.Contains("\W")
                                                        Dim mm As Integer = st.IndexOf("\W")
                                                        Dim kk As Integer = 0
                                                        If st.IndexOf(";", mm) >= 0 Then
                                                            kk = st.IndexOf(";", mm)
                                                        Else
                                                            kk = st.IndexOf("}", mm)
                                                        End If
                                                        ' When neither ";" nor "}" follows "\W", the loop
                                                        ' stops instead of repeating on a code it cannot
                                                        ' remove.
                                                        If kk < 0 Then Exit While
                                                        ' kk - mm + 1 characters are removed, so the closing
                                                        ' ";" or "}" goes too. For "{\W0.8;\L12}", mm is 1
                                                        ' and kk is 6, so six characters are removed,
                                                        ' leaving "{\L12}".
                                                        st = st.Remove(mm, kk - mm + 1)
                                                    End While
                                                Catch ex As Exception
                                                End Try
                                                Корректировка_новая.masBLOCK2023(301, 2) = st.Remove(0, st.IndexOf("\P") + 2) 'Лес
                                                ' "Отв." in the text together with value "3." or
                                                ' "6." of property 23 gives the first label. "3." or
                                                ' "6." alone gives the second. "4." or "7." gives
                                                ' the third. Anything else, an empty value included,
                                                ' gives "Основная трасса".
                                                If st.Contains("Отв.") And (otvetvl = "3. Ответвление" Or otvetvl = "6. Ответвление (без выноски провода)") Then
                                                    Корректировка_новая.masBLOCK2023(301, 32) = "Абонентское ответвление" 'Связь с тип опоры
                                                Else
                                                    If otvetvl = "3. Ответвление" Or otvetvl = "6. Ответвление (без выноски провода)" Then
                                                        Корректировка_новая.masBLOCK2023(301, 32) = "Магистральное ответвление" 'Связь с тип опоры
                                                    Else
                                                        If otvetvl = "4. От существующей" Or otvetvl = "7. Существующая (без выноски провода)" Then
                                                            Корректировка_новая.masBLOCK2023(301, 32) = "Ответвление от существующей" 'Связь с тип опоры
                                                        Else
                                                            Корректировка_новая.masBLOCK2023(301, 32) = "Основная трасса" 'Связь с тип опоры
                                                        End If
                                                    End If
                                                End If
                                                Корректировка_новая.masBLOCK2023(301, 0) = st.Substring(0, st.IndexOf("\P")).Replace("{\L", "").Replace("}", "").Replace("%%U", "").Replace("Отв. №", "") 'Код опоры
                                                Корректировка_новая.masBLOCK2023(301, 1) = "" 'Приставка
                                            Catch ex As Exception
                                            End Try
                                            Корректировка_новая.masBLOCK2023(301, 13) = attributes(19).TextString 'Состояние опоры
                                            Корректировка_новая.masBLOCK2023(301, 12) = attributes(18).TextString 'Марка троса
                                            Корректировка_новая.masBLOCK2023(301, 8) = selectedObject.Handle
                                        Catch ex As Exception
                                        End Try
                                    End If
                                    ' A block is accepted only if yslovie is still 0 after every
                                    ' test. Each test can set it to 1 and none resets it; a test
                                    ' that throws leaves it as it was.
                                    If Корректировка_новая.masBLOCK2023(301, 8) <> "" Then
                                        Dim yslovie As Integer = 0
                                        Try
                                            ' A checked CheckBox2 skips this test; unchecked,
                                            ' column 3 must equal ComboBox2.Text, so an empty
                                            ' combo accepts only an empty column.
                                            If CheckBox2.Checked = True Then
                                            Else
                                                If Корректировка_новая.masBLOCK2023(301, 3) <> ComboBox2.Text Then
                                                    yslovie = 1
                                                End If
                                            End If
                                        Catch ex As Exception
                                        End Try
                                        Try
                                            If CheckBox3.Checked = True Then
                                            Else
                                                If Корректировка_новая.masBLOCK2023(301, 2) <> ComboBox3.Text Then
                                                    yslovie = 1
                                                End If
                                            End If
                                        Catch ex As Exception
                                        End Try

                                        Try
                                            If CheckBox4.Checked = True Then
                                            Else
                                                ' State codes map to ComboBox4 texts: "" or "0" to
                                                ' "Проектируемая опора", and "1", "2" and "3" to the
                                                ' other three texts. A code outside these never
                                                ' rejects the block.
                                                If Корректировка_новая.masBLOCK2023(301, 13) = "" Or Корректировка_новая.masBLOCK2023(301, 13) = "0" Then
                                                    If ComboBox4.Text <> "Проектируемая опора" Then
                                                        yslovie = 1
                                                    End If
                                                End If
                                                If Корректировка_новая.masBLOCK2023(301, 13) = "1" Then
                                                    If ComboBox4.Text <> "Существующая опора" Then
                                                        yslovie = 1
                                                    End If
                                                End If
                                                If Корректировка_новая.masBLOCK2023(301, 13) = "2" Then
                                                    If ComboBox4.Text <> "Демонтируемая опора" Then
                                                        yslovie = 1
                                                    End If
                                                End If
                                                If Корректировка_новая.masBLOCK2023(301, 13) = "3" Then
                                                    If ComboBox4.Text <> "Замена опоры" Then
                                                        yslovie = 1
                                                    End If
                                                End If
                                            End If
                                        Catch ex As Exception
                                        End Try

                                        Try
                                            If CheckBox5.Checked = True Then
                                            Else
                                                If Корректировка_новая.masBLOCK2023(301, 4) <> ComboBox5.Text Then
                                                    yslovie = 1
                                                End If
                                            End If
                                        Catch ex As Exception
                                        End Try

                                        Try
                                            If CheckBox6.Checked = True Then
                                            Else
                                                ' When ComboBox6.SelectedIndex is below 0, this test
                                                ' is skipped even though CheckBox6 is unchecked.
                                                ' Otherwise only the text before the first ";" of
                                                ' column 12 is compared, so "A;B" is tested as "A",
                                                ' and an empty column 12 rejects the block.
                                                If ComboBox6.SelectedIndex >= 0 Then
                                                    If Корректировка_новая.masBLOCK2023(301, 12) <> "" Then
                                                        Dim mmss As String() = Корректировка_новая.masBLOCK2023(301, 12).Split(";")
                                                        If mmss(0) <> ComboBox6.Text Then
                                                            yslovie = 1
                                                        End If
                                                    Else
                                                        yslovie = 1
                                                    End If
                                                End If
                                            End If
                                        Catch ex As Exception
                                        End Try
                                        Try
                                            ' This test has no combo: checked admits every row,
                                            ' and unchecked rejects rows whose column 32 holds
                                            ' "Абонентское ответвление".
                                            If CheckBox7.Checked = True Then
                                            Else
                                                If Корректировка_новая.masBLOCK2023(301, 32) = "Абонентское ответвление" Then
                                                    yslovie = 1
                                                End If
                                            End If
                                        Catch ex As Exception
                                        End Try

                                        'Проверка на выбор участка опор!
                                        Try
                                            ' The range test runs when either box has text. The
                                            ' key applies MINMAS's weights to the digit runs of
                                            ' columns 0 and 1 joined, using CInt instead of CDbl.
                                            If TextBox1.Text = "" And TextBox2.Text = "" Then
                                            Else
                                                Dim vlll As Double = 0
                                                Dim nomer11 As String = Корректировка_новая.masBLOCK2023(301, 0) + Корректировка_новая.masBLOCK2023(301, 1)
                                                Dim mass() As String = (From M As Match In Regex.Matches(nomer11, "[0-9]+(\[0-9]+)?") Select M.Groups(0).Value).ToArray
                                                Try
                                                    ' Example: column 0 "12/3" gives 1200003, which
                                                    ' passes the range "12" to "13" (1200000 to
                                                    ' 1300000).
                                                    If mass.Length = 1 Then vlll = CInt(mass(0)) * 100000
                                                    If mass.Length = 2 Then vlll = CInt(mass(0)) * 100000 + CInt(mass(1))
                                                    If mass.Length = 3 Then vlll = CInt(mass(0)) * 100000 + CInt(mass(1)) * 1000 + CInt(mass(2))
                                                    If mass.Length = 4 Then vlll = CInt(mass(0)) * 100000 + CInt(mass(1)) * 1000 + CInt(mass(2)) + CInt(mass(3)) / 1000
                                                    If mass.Length = 5 Then vlll = CInt(mass(0)) * 100000 + CInt(mass(1)) * 1000 + CInt(mass(2)) + CInt(mass(3)) / 1000 + CInt(mass(4)) / 100000
                                                    If mass.Length = 6 Then vlll = CInt(mass(0)) * 100000 + CInt(mass(1)) * 1000 + CInt(mass(2)) + CInt(mass(3)) / 1000 + CInt(mass(4)) / 100000 + CInt(mass(5)) / 10000000
                                                    ' A number with no digit run, or more than six, gets
                                                    ' key 1, so it passes only when min100 is at most 1,
                                                    ' for instance with TextBox1 empty. If a CInt step
                                                    ' throws, the key stays 0.
                                                    If mass.Length <> 1 And mass.Length <> 2 And mass.Length <> 3 And mass.Length <> 4 And mass.Length <> 5 And mass.Length <> 6 Then vlll = 1
                                                Catch ex As Exception
                                                End Try
                                                If vlll >= min100 And vlll <= max100 Then
                                                Else
                                                    yslovie = 1
                                                End If
                                            End If
                                        Catch ex As Exception
                                        End Try

                                        ' Column 8 holds the handle of the block that was just
                                        ' read, so each accepted block adds its own (handent ...)
                                        ' line.
                                        If yslovie = 0 Then
                                            stroka = stroka & "(handent """ & Корректировка_новая.masBLOCK2023(301, 8) & """)" & vbCr
                                        End If
                                    End If
                                End If
                            End If
                        Next
                    Next
                Else
                    ' Single ComboBox1 value: the same collection and tests as above, run once
                    ' with ComboBox1.Text as the filter value instead of once per item.
                    Dim Selection As Object = Nothing
                    For Each Selection In Form1.Activdoc.SelectionSets
                        If Selection.Name = "Brirolio" Then
                            Selection.Delete()
                            Exit For
                        End If
                    Next
                    Dim filterType() As Short = New Short(1) {}
                    Dim filterData() As Object = New Object(1) {}
                    filterType = New Short(1) {}
                    filterData = New Object(1) {}
                    filterType(0) = 0
                    filterData(0) = "insert"
                    filterType(1) = 8
                    filterData(1) = ComboBox1.Text
                    ' As above, the set named "Brirolio" is deleted if present and then added
                    ' again, because the name is fixed.
                    Selection = Form1.Activdoc.SelectionSets.Add("Brirolio")
                    Selection.Select(5, , , filterType, filterData)
                    For Each selectedObject In Selection
                        If selectedObject.ObjectName = "AcDbBlockReference" Then
                            If selectedObject.EffectiveName = bl Then 'равнозначно Next

                                ' As in the per-item loop, koffBL decides between InfoBLOCK2023
                                ' and the inline attribute read into row 301.
                                If Form1.koffBL = 50 Then
                                    Try
                                        Корректировка_новая.InfoBLOCK2023(selectedObject, 301)
                                    Catch ex As Exception
                                    End Try
                                Else
                                    ' Blanking columns 8 and 0 first means a failed read leaves an
                                    ' empty handle, and the block is skipped below.
                                    Try
                                        'Получаем список всех атрибутов блока и нужные поочереди перебираем
                                        Корректировка_новая.masBLOCK2023(301, 8) = ""
                                        Корректировка_новая.masBLOCK2023(301, 0) = ""
                                        Dim attributes As Object = selectedObject.GetAttributes
                                        Dim DynBlkProps As Object = selectedObject.GetDynamicBlockProperties
                                        Dim otvetvl As String = DynBlkProps(23).value
                                        Корректировка_новая.masBLOCK2023(301, 3) = attributes(2).TextString 'Типовой проект
                                        Корректировка_новая.masBLOCK2023(301, 4) = attributes(0).TextString 'Название линии
                                        Try
                                            Dim st As String = attributes(1).TextString 'Лес
                                            Try
                                                While st.Contains("\W")
                                                    Dim mm As Integer = st.IndexOf("\W")
                                                    Dim kk As Integer = 0
                                                    If st.IndexOf(";", mm) >= 0 Then
                                                        kk = st.IndexOf(";", mm)
                                                    Else
                                                        kk = st.IndexOf("}", mm)
                                                    End If
                                                    If kk < 0 Then Exit While
                                                    st = st.Remove(mm, kk - mm + 1)
                                                End While
                                            Catch ex As Exception
                                            End Try
                                            Корректировка_новая.masBLOCK2023(301, 2) = st.Remove(0, st.IndexOf("\P") + 2) 'Лес
                                            If st.Contains("Отв.") And (otvetvl = "3. Ответвление" Or otvetvl = "6. Ответвление (без выноски провода)") Then
                                                Корректировка_новая.masBLOCK2023(301, 32) = "Абонентское ответвление" 'Связь с тип опоры
                                            Else
                                                If otvetvl = "3. Ответвление" Or otvetvl = "6. Ответвление (без выноски провода)" Then
                                                    Корректировка_новая.masBLOCK2023(301, 32) = "Магистральное ответвление" 'Связь с тип опоры
                                                Else
                                                    If otvetvl = "4. От существующей" Or otvetvl = "7. Существующая (без выноски провода)" Then
                                                        Корректировка_новая.masBLOCK2023(301, 32) = "Ответвление от существующей" 'Связь с тип опоры
                                                    Else
                                                        Корректировка_новая.masBLOCK2023(301, 32) = "Основная трасса" 'Связь с тип опоры
                                                    End If
                                                End If
                                            End If
                                            Корректировка_новая.masBLOCK2023(301, 0) = st.Substring(0, st.IndexOf("\P")).Replace("{\L", "").Replace("}", "").Replace("%%U", "").Replace("Отв. №", "") 'Код опоры
                                            Корректировка_новая.masBLOCK2023(301, 1) = "" 'Приставка
                                        Catch ex As Exception
                                        End Try
                                        Корректировка_новая.masBLOCK2023(301, 13) = attributes(19).TextString 'Состояние опоры
                                        Корректировка_новая.masBLOCK2023(301, 12) = attributes(18).TextString 'Марка троса
                                        Корректировка_новая.masBLOCK2023(301, 8) = selectedObject.Handle
                                    Catch ex As Exception
                                    End Try
                                End If

                                ' Only a block whose handle reached column 8 is tested; the tests
                                ' match those in the per-item loop.
                                If Корректировка_новая.masBLOCK2023(301, 8) <> "" Then
                                    Dim yslovie As Integer = 0
                                    Try
                                        If CheckBox2.Checked = True Then
                                        Else
                                            If Корректировка_новая.masBLOCK2023(301, 3) <> ComboBox2.Text Then
                                                yslovie = 1
                                            End If
                                        End If
                                    Catch ex As Exception
                                    End Try
                                    Try
                                        If CheckBox3.Checked = True Then
                                        Else
                                            If Корректировка_новая.masBLOCK2023(301, 2) <> ComboBox3.Text Then
                                                yslovie = 1
                                            End If
                                        End If
                                    Catch ex As Exception
                                    End Try

                                    Try
                                        If CheckBox4.Checked = True Then
                                        Else
                                            If Корректировка_новая.masBLOCK2023(301, 13) = "" Or Корректировка_новая.masBLOCK2023(301, 13) = "0" Then
                                                If ComboBox4.Text <> "Проектируемая опора" Then
                                                    yslovie = 1
                                                End If
                                            End If
                                            If Корректировка_новая.masBLOCK2023(301, 13) = "1" Then
                                                If ComboBox4.Text <> "Существующая опора" Then
                                                    yslovie = 1
                                                End If
                                            End If
                                            If Корректировка_новая.masBLOCK2023(301, 13) = "2" Then
                                                If ComboBox4.Text <> "Демонтируемая опора" Then
                                                    yslovie = 1
                                                End If
                                            End If
                                            If Корректировка_новая.masBLOCK2023(301, 13) = "3" Then
                                                If ComboBox4.Text <> "Замена опоры" Then
                                                    yslovie = 1
                                                End If
                                            End If
                                        End If
                                    Catch ex As Exception
                                    End Try

                                    Try
                                        If CheckBox5.Checked = True Then
                                        Else
                                            If Корректировка_новая.masBLOCK2023(301, 4) <> ComboBox5.Text Then
                                                yslovie = 1
                                            End If
                                        End If
                                    Catch ex As Exception
                                    End Try

                                    Try
                                        If CheckBox6.Checked = True Then
                                        Else
                                            ' Without a selected ComboBox6 item the cable test is
                                            ' skipped; with one, only the part before the first
                                            ' ";" is compared.
                                            If ComboBox6.SelectedIndex >= 0 Then
                                                If Корректировка_новая.masBLOCK2023(301, 12) <> "" Then
                                                    Dim mmss As String() = Корректировка_новая.masBLOCK2023(301, 12).Split(";")
                                                    If mmss(0) <> ComboBox6.Text Then
                                                        yslovie = 1
                                                    End If
                                                Else
                                                    yslovie = 1
                                                End If
                                            End If
                                        End If
                                    Catch ex As Exception
                                    End Try
                                    Try
                                        If CheckBox7.Checked = True Then
                                        Else
                                            If Корректировка_новая.masBLOCK2023(301, 32) = "Абонентское ответвление" Then
                                                yslovie = 1
                                            End If
                                        End If
                                    Catch ex As Exception
                                    End Try

                                    'Проверка на выбор участка опор!
                                    Try
                                        ' The range test is skipped only when both boxes are
                                        ' empty; the key is built as in the loop above.
                                        If TextBox1.Text = "" And TextBox2.Text = "" Then
                                        Else
                                            Dim vlll As Double = 0
                                            Dim nomer11 As String = Корректировка_новая.masBLOCK2023(301, 0) + Корректировка_новая.masBLOCK2023(301, 1)
                                            Dim mass() As String = (From M As Match In Regex.Matches(nomer11, "[0-9]+(\[0-9]+)?") Select M.Groups(0).Value).ToArray
                                            Try
                                                If mass.Length = 1 Then vlll = CInt(mass(0)) * 100000
                                                If mass.Length = 2 Then vlll = CInt(mass(0)) * 100000 + CInt(mass(1))
                                                If mass.Length = 3 Then vlll = CInt(mass(0)) * 100000 + CInt(mass(1)) * 1000 + CInt(mass(2))
                                                If mass.Length = 4 Then vlll = CInt(mass(0)) * 100000 + CInt(mass(1)) * 1000 + CInt(mass(2)) + CInt(mass(3)) / 1000
                                                If mass.Length = 5 Then vlll = CInt(mass(0)) * 100000 + CInt(mass(1)) * 1000 + CInt(mass(2)) + CInt(mass(3)) / 1000 + CInt(mass(4)) / 100000
                                                If mass.Length = 6 Then vlll = CInt(mass(0)) * 100000 + CInt(mass(1)) * 1000 + CInt(mass(2)) + CInt(mass(3)) / 1000 + CInt(mass(4)) / 100000 + CInt(mass(5)) / 10000000
                                                ' No digit run, or more than six, again gives key 1.
                                                If mass.Length <> 1 And mass.Length <> 2 And mass.Length <> 3 And mass.Length <> 4 And mass.Length <> 5 And mass.Length <> 6 Then vlll = 1
                                            Catch ex As Exception
                                            End Try
                                            If vlll >= min100 And vlll <= max100 Then
                                            Else
                                                yslovie = 1
                                            End If
                                        End If
                                    Catch ex As Exception
                                    End Try

                                    ' Accepted blocks are appended in the order the selection set
                                    ' yields them.
                                    If yslovie = 0 Then
                                        stroka = stroka & "(handent """ & Корректировка_новая.masBLOCK2023(301, 8) & """)" & vbCr
                                    End If
                                End If
                            End If
                        End If
                    Next
                End If
            Else
                ' RadioButton1 unchecked: a set named "Brirolio" is still deleted and re-added,
                ' this time filtered on "Пусто".
                Dim Selection As Object = Nothing
                For Each Selection In Form1.Activdoc.SelectionSets
                    If Selection.Name = "Brirolio" Then
                        Selection.Delete()
                        Exit For
                    End If
                Next
                Dim filterType() As Short = New Short(1) {}
                Dim filterData() As Object = New Object(1) {}
                filterType = New Short(1) {}
                filterData = New Object(1) {}
                filterType(0) = 0
                filterData(0) = "insert"
                filterType(1) = 8
                filterData(1) = "Пусто"
                Selection = Form1.Activdoc.SelectionSets.Add("Brirolio")
                Selection.Select(5, , , filterType, filterData)
                ' Rows 1 to Корректировка_новая.Kolvl are filtered as already stored, and nothing
                ' is read from the drawing here; with Kolvl below 1, no handle is collected.
                For k As Integer = 1 To Корректировка_новая.Kolvl
                    Dim yslovie As Integer = 0
                    Try
                        ' Here ComboBox1 is tested against column 10. Checked requires column 10
                        ' to be one of ComboBox1's items; unchecked requires it to equal
                        ' ComboBox1.Text. In the other two routes this test is done by the
                        ' selection filter instead.
                        If CheckBox1.Checked = True Then
                            If ComboBox1.Items.Contains(Корректировка_новая.masBLOCK2023(k, 10)) = False Then
                                yslovie = 1
                            End If
                        Else
                            If Корректировка_новая.masBLOCK2023(k, 10) <> ComboBox1.Text Then
                                yslovie = 1
                            End If
                        End If
                    Catch ex As Exception
                    End Try
                    Try
                        If CheckBox2.Checked = True Then
                        Else
                            If Корректировка_новая.masBLOCK2023(k, 3) <> ComboBox2.Text Then
                                yslovie = 1
                            End If
                        End If
                    Catch ex As Exception
                    End Try
                    Try
                        If CheckBox3.Checked = True Then
                        Else
                            If Корректировка_новая.masBLOCK2023(k, 2) <> ComboBox3.Text Then
                                yslovie = 1
                            End If
                        End If
                    Catch ex As Exception
                    End Try

                    Try
                        If CheckBox4.Checked = True Then
                        Else
                            If Корректировка_новая.masBLOCK2023(k, 13) = "" Or Корректировка_новая.masBLOCK2023(k, 13) = "0" Then
                                If ComboBox4.Text <> "Проектируемая опора" Then
                                    yslovie = 1
                                End If
                            End If
                            If Корректировка_новая.masBLOCK2023(k, 13) = "1" Then
                                If ComboBox4.Text <> "Существующая опора" Then
                                    yslovie = 1
                                End If
                            End If
                            If Корректировка_новая.masBLOCK2023(k, 13) = "2" Then
                                If ComboBox4.Text <> "Демонтируемая опора" Then
                                    yslovie = 1
                                End If
                            End If
                            If Корректировка_новая.masBLOCK2023(k, 13) = "3" Then
                                If ComboBox4.Text <> "Замена опоры" Then
                                    yslovie = 1
                                End If
                            End If
                        End If
                    Catch ex As Exception
                    End Try

                    Try
                        If CheckBox5.Checked = True Then
                        Else
                            If Корректировка_новая.masBLOCK2023(k, 4) <> ComboBox5.Text Then
                                yslovie = 1
                            End If
                        End If
                    Catch ex As Exception
                    End Try
                    Try
                        If CheckBox6.Checked = True Then
                        Else
                            ' Same rule for ComboBox6 as above: no selected index means no cable
                            ' test for this row.
                            If ComboBox6.SelectedIndex >= 0 Then
                                If Корректировка_новая.masBLOCK2023(k, 12) <> "" Then
                                    Dim mmss As String() = Корректировка_новая.masBLOCK2023(k, 12).Split(";")
                                    If mmss(0) <> ComboBox6.Text Then
                                        yslovie = 1
                                    End If
                                Else
                                    yslovie = 1
                                End If
                            End If
                        End If
                    Catch ex As Exception
                    End Try
                    Try
                        If CheckBox7.Checked = True Then
                        Else
                            If Корректировка_новая.masBLOCK2023(k, 32) = "Абонентское ответвление" Then
                                yslovie = 1
                            End If
                        End If
                    Catch ex As Exception
                    End Try

                    'Проверка на выбор участка опор!
                    Try
                        If TextBox1.Text = "" And TextBox2.Text = "" Then
                        Else
                            Dim vlll As Double = 0
                            Dim nomer11 As String = Корректировка_новая.masBLOCK2023(k, 0) + Корректировка_новая.masBLOCK2023(k, 1)
                            ' The row's key uses the same weights as MINMAS, taken from columns 0
                            ' and 1 of row k.
                            Dim mass() As String = (From M As Match In Regex.Matches(nomer11, "[0-9]+(\[0-9]+)?") Select M.Groups(0).Value).ToArray
                            Try
                                If mass.Length = 1 Then vlll = CInt(mass(0)) * 100000
                                If mass.Length = 2 Then vlll = CInt(mass(0)) * 100000 + CInt(mass(1))
                                If mass.Length = 3 Then vlll = CInt(mass(0)) * 100000 + CInt(mass(1)) * 1000 + CInt(mass(2))
                                If mass.Length = 4 Then vlll = CInt(mass(0)) * 100000 + CInt(mass(1)) * 1000 + CInt(mass(2)) + CInt(mass(3)) / 1000
                                If mass.Length = 5 Then vlll = CInt(mass(0)) * 100000 + CInt(mass(1)) * 1000 + CInt(mass(2)) + CInt(mass(3)) / 1000 + CInt(mass(4)) / 100000
                                If mass.Length = 6 Then vlll = CInt(mass(0)) * 100000 + CInt(mass(1)) * 1000 + CInt(mass(2)) + CInt(mass(3)) / 1000 + CInt(mass(4)) / 100000 + CInt(mass(5)) / 10000000
                                If mass.Length <> 1 And mass.Length <> 2 And mass.Length <> 3 And mass.Length <> 4 And mass.Length <> 5 And mass.Length <> 6 Then vlll = 1
                            Catch ex As Exception
                            End Try
                            If vlll >= min100 And vlll <= max100 Then
                            Else
                                yslovie = 1
                            End If
                        End If
                    Catch ex As Exception
                    End Try


                    If yslovie = 0 Then
                        ' Rows are appended in index order, each with the handle stored in its
                        ' column 8.
                        stroka = stroka & "(handent """ & Корректировка_новая.masBLOCK2023(k, 8) & """)" & vbCr
                    End If
                Next
            End If

            ' When nothing was collected, an error box appears instead of the command; in both
            ' cases the toast below is shown and the form closes.
            If stroka <> "" Then
                Try
                    ' PICKADD is set to 2 only when it differs, before the selection command is
                    ' sent; a failure here is ignored and the command still goes out.
                    Dim perem As Object = Form1.Activdoc.GetVariable("PICKADD")
                    If perem <> CShort(2) Then Form1.Activdoc.SetVariable("PICKADD", CShort(2))
                Catch ex As Exception
                End Try
                ' All handles go in one command: "_SELECT", one handent line per block, then a
                ' final carriage return after stroka's own, which ends the object prompt.
                Form1.Activdoc.SendCommand("_SELECT" & vbCr & stroka & vbCr)
                ' Form1.KOLObhandle is reset to 0 only when a selection was actually sent.
                Form1.KOLObhandle = 0
            Else
                MsgBox("Нет таких опор!!!", vbCritical + vbSystemModal, "Ошибка")
            End If


            Try
                ' rng.Next(2000, 2000) and rng.Next(100, 100) return 2000 and 100, because
                ' Random.Next returns the lower bound when both bounds are equal. The toast
                ' appears even after the "Нет таких опор" message.
                Dim TH As New ToastForm(rng.Next(2000, 2000), "Команда выполнена УСПЕШНО!!!") With {.Height = rng.Next(100, 100)}
                TH.Show()
            Catch ex As Exception
            End Try

            ' Reached on both the found and not-found paths; an exception anywhere above skips it,
            ' leaving the form open.
            Me.Close()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Used only for the two toast values above.
    ''' </summary>
    Private rng As New Random
End Class

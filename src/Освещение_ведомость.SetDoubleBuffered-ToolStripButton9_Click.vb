''' <summary>
''' Lets the user tick, for each item in DataGridView1, one of four category columns (1 to 4), then
''' builds a Word schedule from those ticks and the per-pole rows of DataGridView3. On load the form
''' takes a colour theme from Первоначальная.STILLEPRPO and, when Form1.OSVFUN is 1, pre-ticks rows
''' by looking their names up in Первоначальная_База.DataGridView2; in any other mode only column 4
''' stays visible. CellClick clears a row's other category ticks when an unticked one is clicked,
''' and ToolStripButton1 resets all ticks. ToolStripButton9 fills a Word template with one row per
''' pole and heading rows between groups. It lists the ticked items found in each pole's data,
''' totalled by Итог, and saves the result under a name the user picks. The export reads the ticks
''' straight from the grid when the button is clicked, so they must be set before then.
''' </summary>
Public Class Освещение_ведомость
    ''' <summary>
    ''' Added to the MsgBox style values. &amp;H1000 is the value of MsgBoxStyle.SystemModal, so
    ''' these confirmation boxes behave like the ones built with vbSystemModal later in this class.
    ''' </summary>
    Private Const TopMostMsg = &H1000
    'Выделить двойную буферизацию на dataGridView
    Public Shared Sub SetDoubleBuffered(ByVal control As System.Windows.Forms.Control)
        ' DoubleBuffered is a protected member of Control, so it is set through reflection with
        ' the NonPublic and Instance flags. The grid then paints off-screen, which reduces flicker
        ' when many cells change at once. Errors from InvokeMember are not caught here, so callers
        ' must wrap the call.
        GetType(System.Windows.Forms.Control).InvokeMember("DoubleBuffered", System.Reflection.BindingFlags.SetProperty Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.NonPublic, Nothing, control, New Object() {True})
    End Sub
    ''' <summary>
    ''' Used only for the toast sizes in ToolStripButton1_Click.
    ''' </summary>
    Private rng As New Random()
    Private Tt As New ToolTip
    ''' <summary>
    ''' Runs once when the form opens, in three stages: theme, then column visibility and
    ''' pre-ticking, then double buffering. Each stage has its own Try, so a failure in one still
    ''' lets the later stages run.
    ''' </summary>
    Private Sub Спецификация_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' Theme 0, or any value other than 1 and 2, keeps the designer colours. Theme 1 paints
            ' the form, the grid header cells and the toolbar dark grey (64, 64, 64), and theme 2
            ' paints them maroon.
            If Первоначальная.STILLEPRPO = 0 Then

            End If
            If Первоначальная.STILLEPRPO = 1 Then
                Me.BackColor = Color.FromArgb(64, 64, 64)
                Me.DataGridView1.ColumnHeadersDefaultCellStyle.BackColor = Color.FromArgb(64, 64, 64)
                ToolStrip1.BackColor = (Color.FromArgb(64, 64, 64))
            End If
            If Первоначальная.STILLEPRPO = 2 Then
                Me.BackColor = Color.Maroon
                Me.DataGridView1.ColumnHeadersDefaultCellStyle.BackColor = Color.Maroon
                ToolStrip1.BackColor = (Color.Maroon)
            End If
        Catch ex As Exception

        End Try

        Try
            ' Mode 1 uses all four category columns. Any other mode hides columns 1 to 3 and
            ' leaves only column 4, which is the single column the mode-2 export reads.
            If Form1.OSVFUN = 1 Then
                DataGridView1.Columns(1).Visible = True
                DataGridView1.Columns(2).Visible = True
                DataGridView1.Columns(3).Visible = True
                ' One exception in this block, for example a cell value that the string join below
                ' cannot handle, stops the pre-ticking of every remaining row, not just the
                ' current one.
                Try
                    ' For each item, the base grid is scanned until the first record whose column
                    ' 1 and column 10 values, joined with one space, equal the item's name in
                    ' column 0. For example, base values "ABC" and "12" match an item named "ABC
                    ' 12". Only the first matching record is used (Exit For).
                    For l = 0 To DataGridView1.RowCount - 1
                        For p = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1
                            If Первоначальная_База.DataGridView2.Item(1, p).Value + " " + Первоначальная_База.DataGridView2.Item(10, p).Value = DataGridView1.Item(0, l).Value Then
                                ' The matched record's column 23 chooses the tick: Светильник
                                ' ticks column 1, Кронштейн column 2, and Закладная деталь or
                                ' Фундамент column 4. Any other category ticks nothing from the
                                ' base.
                                If Первоначальная_База.DataGridView2.Item(23, p).Value = "Светильник" Then DataGridView1.Item(1, l).Value = True
                                If Первоначальная_База.DataGridView2.Item(23, p).Value = "Кронштейн" Then DataGridView1.Item(2, l).Value = True
                                If Первоначальная_База.DataGridView2.Item(23, p).Value = "Закладная деталь" Or Первоначальная_База.DataGridView2.Item(23, p).Value = "Фундамент" Then DataGridView1.Item(4, l).Value = True
                                Exit For
                            End If
                        Next
                        ' Column 3 comes from the name cell's Tag, not from the base, and is
                        ' checked for every row whether or not a record matched. A row can
                        ' therefore start with two ticks, for example columns 1 and 3.
                        If DataGridView1.Item(0, l).Tag = "Стойка" Then DataGridView1.Item(3, l).Value = True
                    Next
                Catch ex As Exception

                End Try
            Else
                ' The hidden columns keep their values, but nothing in mode 2 reads them.
                DataGridView1.Columns(1).Visible = False
                DataGridView1.Columns(2).Visible = False
                DataGridView1.Columns(3).Visible = False
            End If
        Catch ex As Exception

        End Try
        Try
            ' A failure here only leaves the grid without double buffering, since
            ' SetDoubleBuffered lets reflection errors through.
            SetDoubleBuffered(DataGridView1)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Keeps the category columns 1 to 4 of a row from being combined. Clicking a cell that is not
    ''' yet ticked clears the other category cells of the same row, while clicking a cell that is
    ''' already ticked leaves the rest of the row as it is.
    ''' </summary>
    Private Sub DataGridView1_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellClick
        Try
            ' Row index -1 is the column header row. Column 0 holds the item name and carries no
            ' tick, so clicks on either are ignored.
            If e.RowIndex <> -1 And e.ColumnIndex <> 0 Then
                Dim RowIndex As Integer = e.RowIndex
                Dim ColumnIndex As Integer = e.ColumnIndex
                ' False or Nothing means the clicked cell is not ticked yet. The loop skips only
                ' the clicked column, so a click on a column above 4 would clear all four category
                ' cells.
                If DataGridView1.Item(e.ColumnIndex, RowIndex).Value = False Or DataGridView1.Item(e.ColumnIndex, RowIndex).Value = Nothing Then
                    For col = 1 To 4
                        If col = e.ColumnIndex Then Continue For
                        DataGridView1.Item(col, RowIndex).Value = False
                    Next
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' After a Yes answer, sets every category tick to False and shows a short toast. Item names in
    ''' column 0 are left as they are.
    ''' </summary>
    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        Try
            Dim msg As String
            msg = "Снять выделение???" ' Задаем текст сообщения
            Dim style As MsgBoxStyle = MsgBoxStyle.YesNoCancel
            Dim title As String = "Сообщение" ' Заголовок
            Dim response As MsgBoxResult = MsgBox(msg, style + MsgBoxStyle.Question + TopMostMsg, title)
            ' YesNoCancel offers only Yes, No and Cancel, so only Yes gets past this check. Abort
            ' and Ignore cannot come from this box.
            If response = MsgBoxResult.No Or response = MsgBoxResult.Cancel Or response = MsgBoxResult.Abort Or response = MsgBoxResult.Ignore Then
                Exit Sub
            End If
            DataGridView1.CurrentCell = Nothing 'Убрать выделение
            DataGridView1.ClearSelection()
            ' The ticks become False rather than Nothing. Both CellClick and the export's "= True"
            ' checks read False as unticked.
            For col = 1 To 4
                For r = 0 To DataGridView1.RowCount - 1
                    DataGridView1.Item(col, r).Value = False
                Next
            Next
            ' A toast failure is swallowed; by then the ticks have already been cleared.
            Try
                ' Random.Next returns the lower bound when both bounds are equal, so iHeight is
                ' always 2000 and controlHeight always 100. The toast is built with 2000 and the
                ' message, and is then given a height of 100.
                Dim iHeight = rng.Next(2000, 2000)
                Dim sMessage = "Команда выполнена успешно!!!"
                Dim controlHeight = rng.Next(100, 100)
                Dim toastContainer = New ToastForm(iHeight, sMessage)
                toastContainer.Height = controlHeight

                toastContainer.Show()
            Catch ex As Exception

            End Try

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Totals one pole's matches: a fitting found again adds its count to the first entry of its
    ''' name, so it is written once as "name - N шт.". Returns the number of entries left.
    ''' </summary>
    Private Shared Function Итог(spisok(,) As Object, ijk As Integer) As Integer
        ' n counts the distinct names gathered so far, packed at the start of the same array. n
        ' never exceeds p, so writing slot n never overwrites an entry that has not been read yet.
        Dim n = 0
        For p = 0 To ijk - 1
            ' Name and count are copied out first, because slot n can be slot p itself and is
            ' reset to count 0 just below.
            Dim imya = spisok(p, 0), k = spisok(p, 1), q = 0
            ' Only the first n slots are searched, so names keep the order in which they were
            ' first seen, which is the order they are printed in.
            Do While q < n AndAlso spisok(q, 0) <> imya
                q = q + 1
            Loop
            ' A new name claims the next packed slot with count 0, and the next line adds its
            ' count, so new and repeated names share one path. Example: the entries A, B, A with
            ' count 1 each become A with 2 and B with 1, and the function returns 2.
            If q = n Then spisok(n, 0) = imya : spisok(n, 1) = 0 : n = n + 1
            spisok(q, 1) = spisok(q, 1) + k
        Next
        ' Slots from n up to ijk - 1 keep stale contents, so callers must read only the first n.
        Return n
    End Function

    ''' <summary>
    ''' Builds the Word schedule. OSVFUN 2 uses the pole and foundation layout template with one
    ''' fittings column; OSVFUN 1 uses the lighting template with four. Any other value does nothing
    ''' after the confirmation. Exceptions not caught inside, such as a failed save, end in the
    ''' outer Catch, which shows Word and tells the user.
    ''' </summary>
    Private Sub ToolStripButton9_Click(sender As Object, e As EventArgs) Handles ToolStripButton9.Click
        ' Declared outside the Try so the outer Catch can still reach Word and make it visible.
        Dim vWrdApp1 As New Object
        Try

            Dim msg As String
            msg = "Продолжить?" ' Задаем текст сообщения
            Dim style As MsgBoxStyle = MsgBoxStyle.YesNoCancel
            Dim title As String = "Сообщение" ' Заголовок
            ' As in ToolStripButton1_Click, only Yes continues.
            Dim response As MsgBoxResult = MsgBox(msg, style + MsgBoxStyle.Question + TopMostMsg, title)
            If response = MsgBoxResult.No Or response = MsgBoxResult.Cancel Or response = MsgBoxResult.Abort Or response = MsgBoxResult.Ignore Then
                Exit Sub
            End If
            ' Mode 2: Word columns 1 to 5 of each data row come from DataGridView3 columns 0, 6,
            ' 7, 8 and 9. Column 6 lists the items ticked in grid column 4 that are found in this
            ' pole's data.
            If Form1.OSVFUN = 2 Then
                Dim vWrdTable As New Object
                Dim vWrdDoc As New Object
                ' ik becomes 1 only when this method started Word itself. It decides whether Word
                ' is quit if the user cancels the save dialog.
                Dim ik As Integer = 0
                Try
                    ' The template is looked for first at Form1.put joined directly to the file
                    ' name, so that folder value must end with a path separator. The fallback is
                    ' the Файлы folder beside the executable.
                    If System.IO.File.Exists(Form1.put + "Ведомость расстановки опор и фундаментов.docx") = True Then
                        Try
                            ' GetObject with no path attaches to a Word instance that is already
                            ' running and throws if none exists; only then is a new instance
                            ' created.
                            vWrdApp1 = GetObject(, "Word.Application")
                        Catch ex As Exception
                            vWrdApp1 = CreateObject("Word.Application")
                            ik = 1
                        End Try
                        vWrdDoc = vWrdApp1.Documents.Open(Form1.put + "Ведомость расстановки опор и фундаментов.docx")
                    Else
                        If System.IO.File.Exists(Application.StartupPath + "\Файлы\Ведомость расстановки опор и фундаментов.docx") = True Then
                            Try
                                vWrdApp1 = GetObject(, "Word.Application")
                            Catch ex As Exception
                                vWrdApp1 = CreateObject("Word.Application")
                                ik = 1
                            End Try
                            vWrdDoc = vWrdApp1.Documents.Open(Application.StartupPath + "\Файлы\Ведомость расстановки опор и фундаментов.docx")
                        Else
                            ' With no template in either place, the method stops before Word is
                            ' touched.
                            MsgBox("ШАБЛОН отсутствуют!!!", vbOKOnly + vbCritical + vbSystemModal, "Ошибка")
                            Exit Sub
                        End If
                    End If
                Catch ex As Exception
                    ' Reached when Word cannot be started or attached to, or when the template
                    ' fails to open.
                    MsgBox("Программа не может ОТКРЫТЬ WORD!!!", vbOKOnly + vbCritical + vbSystemModal, "Ошибка")
                    Exit Sub
                End Try
                ' Word stays hidden while the table is filled. It is shown again after saving,
                ' after a cancel, or in the outer Catch.
                vWrdApp1.Visible = False 'делаем невидимым Word-приложение
                SaveFileDialog1.FileName = "Ведомость расстановки опор и фундаментов"
                SaveFileDialog1.Filter = "(*.docx)|*.docx|All files (*.*)|*.*"
                ' Row 1 of the Word table is left as the template has it. index turns grid row i
                ' into Word row i + index and grows by one for each heading row inserted.
                Dim index = 2
                Dim t As String = ""
                ' Cancelling the dialog goes to the Else branch, which closes the template
                ' unsaved. On OK the opened template is filled and then written with SaveAs to the
                ' chosen path.
                If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
                    DataGridView1.CurrentCell = Nothing 'Убрать выделение
                    vWrdTable = vWrdDoc.Tables(1)
                    ' Worked example: column 4 values A, A, B give a heading at Word row 2 (index
                    ' becomes 3) and data rows at 3 and 4. Then comes a heading at row 5 (index
                    ' becomes 4) and the third data row at row 6.
                    For i = 0 To DataGridView3.RowCount - 1
                        'запись обозначения столба в ячейку таблицы (строка, столбец)
                        If t = "" Or DataGridView3.Item(4, i).Value <> t Then
                            ' The target row rises by at most one per write, so adding at most one
                            ' row before each write keeps the table large enough.
                            If i + index > vWrdTable.Rows.Count Then vWrdTable.Rows.Add()
                            vWrdTable.Cell(i + index, 2).Range.Text = DataGridView3.Item(4, i).Value
                            t = DataGridView3.Item(4, i).Value
                            index = index + 1
                        End If
                        If i + index > vWrdTable.Rows.Count Then vWrdTable.Rows.Add()
                        vWrdTable.Cell(i + index, 1).Range.Text = DataGridView3.Item(0, i).Value
                        vWrdTable.Cell(i + index, 2).Range.Text = DataGridView3.Item(6, i).Value
                        vWrdTable.Cell(i + index, 3).Range.Text = DataGridView3.Item(7, i).Value
                        vWrdTable.Cell(i + index, 4).Range.Text = DataGridView3.Item(8, i).Value
                        vWrdTable.Cell(i + index, 5).Range.Text = DataGridView3.Item(9, i).Value
                        Try
                            ' There is room for 101 matches in this cell. Each match takes a new
                            ' row; Итог then totals a fitting found twice into one line. Any exception
                            ' in this block, including more than 101 matches, leaves this cell of
                            ' the Word row as the template had it.
                            Dim spisok(100, 1)
                            ' ijk is the next free slot. Every match takes a fresh slot whose
                            ' count is still Nothing, so each entry starts at 1 and repeated names
                            ' are only added up later by Итог.
                            Dim ijk As Integer = 0
                            ' Only items ticked in grid column 4 are searched, in grid order.
                            For l = 0 To DataGridView1.RowCount - 1 'проходимся по спецификации
                                If DataGridView1.Item(4, l).Value = True Then 'проходимся по арматуре
                                    ' Contains is only a substring filter and also passes names
                                    ' that are part of a longer name. The exact comparisons on the
                                    ' split pieces below decide the match.
                                    If DataGridView3.Item(1, i).Value.ToString.Contains(DataGridView1.Item(0, l).Value) Then 'ищем арматуру в большой таблице в стойке
                                        ' Column 1 is split on '*', and the name is compared at
                                        ' index 0 and at indexes 4, 7, 10 and so on. For example,
                                        ' "P*a*b*c*X*d*e*Y" is checked at P, X and Y.
                                        Dim ab = DataGridView3.Item(1, i).Value.ToString.Split({"*"c})
                                        For j = 4 To ab.Length - 1 Step 3
                                            If ab(j) = DataGridView1.Item(0, l).Value Then
                                                spisok(ijk, 0) = ab(j)
                                                If spisok(ijk, 1) = Nothing Or spisok(ijk, 1) = "" Then spisok(ijk, 1) = 1 Else spisok(ijk, 1) = spisok(ijk, 1) + 1
                                                ijk = ijk + 1
                                            End If
                                        Next
                                        If ab(0) = DataGridView1.Item(0, l).Value Then 'ищем арматуру в большой таблице в стойке
                                            spisok(ijk, 0) = ab(0)
                                            If spisok(ijk, 1) = Nothing Or spisok(ijk, 1) = "" Then spisok(ijk, 1) = 1 Else spisok(ijk, 1) = spisok(ijk, 1) + 1
                                            ijk = ijk + 1
                                        End If
                                    End If
                                    ' Column 2 holds groups separated by '^'. Each group is split
                                    ' on '*' and compared at indexes 1, 4, 7 and so on. For
                                    ' example, "s*X*1*2^t*Y*3" is checked at X and Y.
                                    If DataGridView3.Item(2, i).Value.ToString.Contains(DataGridView1.Item(0, l).Value) Then 'ищем арматуру в большой таблице в пролёте
                                        Dim aa = DataGridView3.Item(2, i).Value.ToString.Split({"^"c})
                                        For abs = 0 To aa.Length - 1
                                            Dim ab = aa(abs).Split({"*"c})
                                            For j = 1 To ab.Length - 1 Step 3
                                                If ab(j) = DataGridView1.Item(0, l).Value Then
                                                    spisok(ijk, 0) = ab(j)
                                                    If spisok(ijk, 1) = Nothing Or spisok(ijk, 1) = "" Then spisok(ijk, 1) = 1 Else spisok(ijk, 1) = spisok(ijk, 1) + 1
                                                    ijk = ijk + 1
                                                End If
                                            Next
                                        Next
                                    End If
                                    ' Column 3 has the same layout as column 2, but a name counts
                                    ' only when the piece right after it is not "0". For example,
                                    ' in "u*X*0" the X is skipped.
                                    If DataGridView3.Item(3, i).Value.ToString.Contains(DataGridView1.Item(0, l).Value) Then 'ищем арматуру в большой таблице в угле
                                        Dim aa = DataGridView3.Item(3, i).Value.ToString.Split({"^"c})
                                        For abs = 0 To aa.Length - 1
                                            Dim ab = aa(abs).Split({"*"c})
                                            For j = 1 To ab.Length - 1 Step 3
                                                If ab(j) = DataGridView1.Item(0, l).Value And ab(j + 1) <> "0" Then
                                                    spisok(ijk, 0) = ab(j)
                                                    If spisok(ijk, 1) = Nothing Or spisok(ijk, 1) = "" Then spisok(ijk, 1) = 1 Else spisok(ijk, 1) = spisok(ijk, 1) + 1
                                                    ijk = ijk + 1
                                                End If
                                            Next
                                        Next
                                    End If
                                End If
                            Next
                            ' Итог folds repeated names into one slot and returns how many
                            ' distinct names remain. Zero means no ticked item was found for this
                            ' pole.
                            ijk = Итог(spisok, ijk)
                            If ijk = 0 Then
                                ' A dash marks a pole with no matching items.
                                vWrdTable.Cell(i + index, 6).Range.Text = "-"
                            Else
                                Dim adrr As String = ""
                                ' Lines are joined with vbCr, which Word takes as a paragraph
                                ' break. A count of 1 prints the bare name, and a larger count
                                ' prints, for example, "X - 3шт.".
                                For p = 0 To ijk - 1
                                    If p = 0 Then
                                        If spisok(p, 1) = 1 Then
                                            adrr = spisok(p, 0)
                                        Else
                                            adrr = spisok(p, 0) + " - " + CStr(spisok(p, 1)) + "шт."
                                        End If
                                    Else
                                        If spisok(p, 1) = 1 Then
                                            adrr = adrr + vbCr + spisok(p, 0)
                                        Else
                                            adrr = adrr + vbCr + spisok(p, 0) + " - " + CStr(spisok(p, 1)) + "шт."
                                        End If
                                    End If
                                Next
                                vWrdTable.Cell(i + index, 6).Range.Text = adrr
                            End If
                        Catch ex As Exception

                        End Try

                    Next
                    Try
                        ' Heading rows are recognised by an empty column 1; Word reports an empty
                        ' cell as Chr(13) + Chr(7), the end-of-cell mark. Such a row has cells 1
                        ' to 6 merged, and the column 2 text is written into the merged cell. A
                        ' data row whose DataGridView3 column 0 value is empty is treated the same
                        ' way.
                        For j = 2 To vWrdTable.Rows.Count - 1
                            If vWrdTable.Cell(j, 1).Range.Text = Chr(13) + Chr(7) Or vWrdTable.Cell(j, 1).Range.Text = "" Then
                                Dim v1 As String = vWrdTable.Cell(j, 2).Range.Text
                                ' A cell's Range.Text ends with the end-of-cell mark. The mark and
                                ' any paragraph breaks are stripped so that only the heading text
                                ' is written back.
                                v1 = v1.Replace(vbCr + Chr(7), "").Replace(vbCr, "")
                                Dim v = vWrdTable.Cell(j, 1)
                                v.Merge(vWrdTable.Cell(j, 6))
                                vWrdTable.Cell(j, 1).Range.Text = v1
                            End If
                        Next
                    Catch ex As Exception

                    End Try
                    Try
                        ' SHTAMPZapoln is called with the document and 1. Its errors are
                        ' swallowed, so the schedule is still saved without whatever that call
                        ' adds.
                        Form1.SHTAMPZapoln(vWrdDoc, 1)
                    Catch ex As Exception

                    End Try
                    ' If SaveAs throws, the outer Catch runs, and the filled document stays open
                    ' in Word without being saved.
                    vWrdDoc.SaveAs(SaveFileDialog1.FileName)
                    vWrdDoc.Activate()
                    vWrdApp1.Visible = True
                    MsgBox("Ведомость СФОРМИРОВАНА и открыта!!!", MsgBoxStyle.OkOnly + vbInformation + vbSystemModal, "Сообщение")
                    ' The form closes only after a successful save.
                    Me.Close()
                Else
                    vWrdDoc.Close()
                    vWrdApp1.Visible = True
                    ' Word is quit only if this method started it, so an instance the user already
                    ' had open keeps running.
                    If ik = 1 Then vWrdApp1.Quit()
                End If
            End If
            ' Mode 1: Word column 1 gets DataGridView3 column 0, and column 6 gets the fixed text
            ' "воздушный". Columns 2 to 5 get the items ticked in grid columns 1 to 4, so each
            ' Word column number is the grid column plus one.
            If Form1.OSVFUN = 1 Then
                Dim vWrdTable As New Object
                Dim vWrdDoc As New Object
                Dim ik As Integer = 0
                Try
                    ' Same lookup order as in mode 2: Form1.put first, then the Файлы folder.
                    If System.IO.File.Exists(Form1.put + "Ведомость опор освещения.docx") = True Then
                        Try
                            vWrdApp1 = GetObject(, "Word.Application")
                        Catch ex As Exception
                            vWrdApp1 = CreateObject("Word.Application")
                            ik = 1
                        End Try
                        vWrdDoc = vWrdApp1.Documents.Open(Form1.put + "Ведомость опор освещения.docx")
                    Else
                        If System.IO.File.Exists(Application.StartupPath + "\Файлы\Ведомость опор освещения.docx") = True Then
                            Try
                                vWrdApp1 = GetObject(, "Word.Application")
                            Catch ex As Exception
                                vWrdApp1 = CreateObject("Word.Application")
                                ik = 1
                            End Try
                            vWrdDoc = vWrdApp1.Documents.Open(Application.StartupPath + "\Файлы\Ведомость опор освещения.docx")
                        Else
                            MsgBox("ШАБЛОН отсутствуют!!!", vbOKOnly + vbCritical + vbSystemModal, "Ошибка")
                            Exit Sub
                        End If
                    End If
                Catch ex As Exception
                    MsgBox("Программа не может ОТКРЫТЬ WORD!!!", vbOKOnly + vbCritical + vbSystemModal, "Ошибка")
                    Exit Sub
                End Try
                vWrdApp1.Visible = False 'делаем невидимым Word-приложение
                SaveFileDialog1.FileName = "Ведомость опор освещения"
                SaveFileDialog1.Filter = "(*.docx)|*.docx|All files (*.*)|*.*"
                ' Same row numbering as in mode 2: each heading row pushes the later rows down by
                ' one.
                Dim index = 2
                Dim t As String = ""
                If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
                    DataGridView1.CurrentCell = Nothing 'Убрать выделение
                    vWrdTable = vWrdDoc.Tables(1)
                    For i = 0 To DataGridView3.RowCount - 1
                        'запись обозначения столба в ячейку таблицы (строка, столбец)
                        If t = "" Or DataGridView3.Item(4, i).Value <> t Then
                            If i + index > vWrdTable.Rows.Count Then vWrdTable.Rows.Add()
                            vWrdTable.Cell(i + index, 2).Range.Text = DataGridView3.Item(4, i).Value
                            t = DataGridView3.Item(4, i).Value
                            index = index + 1
                        End If
                        If i + index > vWrdTable.Rows.Count Then vWrdTable.Rows.Add()
                        vWrdTable.Cell(i + index, 1).Range.Text = DataGridView3.Item(0, i).Value
                        vWrdTable.Cell(i + index, 6).Range.Text = "воздушный"
                        ' Each of the four category cells is built in its own Try. A failure in
                        ' one leaves only that cell as the template had it, and the other three
                        ' are still filled.
                        Try
                            Dim spisok3(100, 1)
                            Dim ijk As Integer = 0
                            For l = 0 To DataGridView1.RowCount - 1 'проходимся по спецификации
                                ' Same three-column search as in mode 2, limited to items ticked
                                ' in grid column 1.
                                If DataGridView1.Item(1, l).Value = True Then 'проходимся по арматуре
                                    If DataGridView3.Item(1, i).Value.ToString.Contains(DataGridView1.Item(0, l).Value) Then 'ищем арматуру в большой таблице в стойке
                                        Dim ab = DataGridView3.Item(1, i).Value.ToString.Split({"*"c})
                                        For j = 4 To ab.Length - 1 Step 3
                                            If ab(j) = DataGridView1.Item(0, l).Value Then
                                                spisok3(ijk, 0) = ab(j)
                                                If spisok3(ijk, 1) = Nothing Or spisok3(ijk, 1) = "" Then spisok3(ijk, 1) = 1 Else spisok3(ijk, 1) = spisok3(ijk, 1) + 1
                                                ijk = ijk + 1
                                            End If
                                        Next
                                        If ab(0) = DataGridView1.Item(0, l).Value Then 'ищем арматуру в большой таблице в стойке
                                            spisok3(ijk, 0) = ab(0)
                                            If spisok3(ijk, 1) = Nothing Or spisok3(ijk, 1) = "" Then spisok3(ijk, 1) = 1 Else spisok3(ijk, 1) = spisok3(ijk, 1) + 1
                                            ijk = ijk + 1
                                        End If
                                    End If
                                    If DataGridView3.Item(2, i).Value.ToString.Contains(DataGridView1.Item(0, l).Value) Then 'ищем арматуру в большой таблице в пролёте
                                        Dim aa = DataGridView3.Item(2, i).Value.ToString.Split({"^"c})
                                        For abs = 0 To aa.Length - 1
                                            Dim ab = aa(abs).Split({"*"c})
                                            For j = 1 To ab.Length - 1 Step 3
                                                If ab(j) = DataGridView1.Item(0, l).Value Then
                                                    spisok3(ijk, 0) = ab(j)
                                                    If spisok3(ijk, 1) = Nothing Or spisok3(ijk, 1) = "" Then spisok3(ijk, 1) = 1 Else spisok3(ijk, 1) = spisok3(ijk, 1) + 1
                                                    ijk = ijk + 1
                                                End If
                                            Next
                                        Next
                                    End If
                                    If DataGridView3.Item(3, i).Value.ToString.Contains(DataGridView1.Item(0, l).Value) Then 'ищем арматуру в большой таблице в угле
                                        Dim aa = DataGridView3.Item(3, i).Value.ToString.Split({"^"c})
                                        For abs = 0 To aa.Length - 1
                                            Dim ab = aa(abs).Split({"*"c})
                                            For j = 1 To ab.Length - 1 Step 3
                                                If ab(j) = DataGridView1.Item(0, l).Value And ab(j + 1) <> "0" Then
                                                    spisok3(ijk, 0) = ab(j)
                                                    If spisok3(ijk, 1) = Nothing Or spisok3(ijk, 1) = "" Then spisok3(ijk, 1) = 1 Else spisok3(ijk, 1) = spisok3(ijk, 1) + 1
                                                    ijk = ijk + 1
                                                End If
                                            Next
                                        Next
                                    End If
                                End If
                            Next
                            ijk = Итог(spisok3, ijk)
                            If ijk = 0 Then
                                vWrdTable.Cell(i + index, 2).Range.Text = "-"
                            Else
                                Dim adrr As String = ""
                                For p = 0 To ijk - 1
                                    If p = 0 Then
                                        If spisok3(p, 1) = 1 Then
                                            adrr = spisok3(p, 0)
                                        Else
                                            adrr = spisok3(p, 0) + " - " + CStr(spisok3(p, 1)) + "шт."
                                        End If
                                    Else
                                        If spisok3(p, 1) = 1 Then
                                            adrr = adrr + vbCr + spisok3(p, 0)
                                        Else
                                            adrr = adrr + vbCr + spisok3(p, 0) + " - " + CStr(spisok3(p, 1)) + "шт."
                                        End If
                                    End If
                                Next
                                vWrdTable.Cell(i + index, 2).Range.Text = adrr
                            End If
                        Catch ex As Exception

                        End Try
                        Try
                            ' Second category: items ticked in grid column 2 go into Word column
                            ' 3, searched the same way.
                            Dim spisok2(100, 1)
                            Dim ijk As Integer = 0
                            For l = 0 To DataGridView1.RowCount - 1 'проходимся по спецификации
                                If DataGridView1.Item(2, l).Value = True Then 'проходимся по арматуре
                                    If DataGridView3.Item(1, i).Value.ToString.Contains(DataGridView1.Item(0, l).Value) Then 'ищем арматуру в большой таблице в стойке
                                        Dim ab = DataGridView3.Item(1, i).Value.ToString.Split({"*"c})
                                        For j = 4 To ab.Length - 1 Step 3
                                            If ab(j) = DataGridView1.Item(0, l).Value Then
                                                spisok2(ijk, 0) = ab(j)
                                                If spisok2(ijk, 1) = Nothing Or spisok2(ijk, 1) = "" Then spisok2(ijk, 1) = 1 Else spisok2(ijk, 1) = spisok2(ijk, 1) + 1
                                                ijk = ijk + 1
                                            End If
                                        Next
                                        If ab(0) = DataGridView1.Item(0, l).Value Then 'ищем арматуру в большой таблице в стойке
                                            spisok2(ijk, 0) = ab(0)
                                            If spisok2(ijk, 1) = Nothing Or spisok2(ijk, 1) = "" Then spisok2(ijk, 1) = 1 Else spisok2(ijk, 1) = spisok2(ijk, 1) + 1
                                            ijk = ijk + 1
                                        End If
                                    End If
                                    If DataGridView3.Item(2, i).Value.ToString.Contains(DataGridView1.Item(0, l).Value) Then 'ищем арматуру в большой таблице в пролёте
                                        Dim aa = DataGridView3.Item(2, i).Value.ToString.Split({"^"c})
                                        For abs = 0 To aa.Length - 1
                                            Dim ab = aa(abs).Split({"*"c})
                                            For j = 1 To ab.Length - 1 Step 3
                                                If ab(j) = DataGridView1.Item(0, l).Value Then
                                                    spisok2(ijk, 0) = ab(j)
                                                    If spisok2(ijk, 1) = Nothing Or spisok2(ijk, 1) = "" Then spisok2(ijk, 1) = 1 Else spisok2(ijk, 1) = spisok2(ijk, 1) + 1
                                                    ijk = ijk + 1
                                                End If
                                            Next
                                        Next
                                    End If
                                    If DataGridView3.Item(3, i).Value.ToString.Contains(DataGridView1.Item(0, l).Value) Then 'ищем арматуру в большой таблице в угле
                                        Dim aa = DataGridView3.Item(3, i).Value.ToString.Split({"^"c})
                                        For abs = 0 To aa.Length - 1
                                            Dim ab = aa(abs).Split({"*"c})
                                            For j = 1 To ab.Length - 1 Step 3
                                                If ab(j) = DataGridView1.Item(0, l).Value And ab(j + 1) <> "0" Then
                                                    spisok2(ijk, 0) = ab(j)
                                                    If spisok2(ijk, 1) = Nothing Or spisok2(ijk, 1) = "" Then spisok2(ijk, 1) = 1 Else spisok2(ijk, 1) = spisok2(ijk, 1) + 1
                                                    ijk = ijk + 1
                                                End If
                                            Next
                                        Next
                                    End If
                                End If
                            Next
                            ijk = Итог(spisok2, ijk)
                            If ijk = 0 Then
                                vWrdTable.Cell(i + index, 3).Range.Text = "-"
                            Else
                                Dim adrr As String = ""
                                For p = 0 To ijk - 1
                                    If p = 0 Then
                                        If spisok2(p, 1) = 1 Then
                                            adrr = spisok2(p, 0)
                                        Else
                                            adrr = spisok2(p, 0) + " - " + CStr(spisok2(p, 1)) + "шт."
                                        End If
                                    Else
                                        If spisok2(p, 1) = 1 Then
                                            adrr = adrr + vbCr + spisok2(p, 0)
                                        Else
                                            adrr = adrr + vbCr + spisok2(p, 0) + " - " + CStr(spisok2(p, 1)) + "шт."
                                        End If
                                    End If
                                Next
                                vWrdTable.Cell(i + index, 3).Range.Text = adrr
                            End If
                        Catch ex As Exception

                        End Try
                        Try
                            ' Grid column 3 goes into Word column 4. In the Load handler this tick
                            ' comes from the name cell's Tag Стойка rather than from the base.
                            Dim spisok1(100, 1)
                            Dim ijk As Integer = 0
                            For l = 0 To DataGridView1.RowCount - 1 'проходимся по спецификации
                                If DataGridView1.Item(3, l).Value = True Then 'проходимся по арматуре
                                    If DataGridView3.Item(1, i).Value.ToString.Contains(DataGridView1.Item(0, l).Value) Then 'ищем арматуру в большой таблице в стойке
                                        Dim ab = DataGridView3.Item(1, i).Value.ToString.Split({"*"c})
                                        For j = 4 To ab.Length - 1 Step 3
                                            If ab(j) = DataGridView1.Item(0, l).Value Then
                                                spisok1(ijk, 0) = ab(j)
                                                If spisok1(ijk, 1) = Nothing Or spisok1(ijk, 1) = "" Then spisok1(ijk, 1) = 1 Else spisok1(ijk, 1) = spisok1(ijk, 1) + 1
                                                ijk = ijk + 1
                                            End If
                                        Next
                                        If ab(0) = DataGridView1.Item(0, l).Value Then 'ищем арматуру в большой таблице в стойке
                                            spisok1(ijk, 0) = ab(0)
                                            If spisok1(ijk, 1) = Nothing Or spisok1(ijk, 1) = "" Then spisok1(ijk, 1) = 1 Else spisok1(ijk, 1) = spisok1(ijk, 1) + 1
                                            ijk = ijk + 1
                                        End If
                                    End If
                                    If DataGridView3.Item(2, i).Value.ToString.Contains(DataGridView1.Item(0, l).Value) Then 'ищем арматуру в большой таблице в пролёте
                                        Dim aa = DataGridView3.Item(2, i).Value.ToString.Split({"^"c})
                                        For abs = 0 To aa.Length - 1
                                            Dim ab = aa(abs).Split({"*"c})
                                            For j = 1 To ab.Length - 1 Step 3
                                                If ab(j) = DataGridView1.Item(0, l).Value Then
                                                    spisok1(ijk, 0) = ab(j)
                                                    If spisok1(ijk, 1) = Nothing Or spisok1(ijk, 1) = "" Then spisok1(ijk, 1) = 1 Else spisok1(ijk, 1) = spisok1(ijk, 1) + 1
                                                    ijk = ijk + 1
                                                End If
                                            Next
                                        Next
                                    End If
                                    If DataGridView3.Item(3, i).Value.ToString.Contains(DataGridView1.Item(0, l).Value) Then 'ищем арматуру в большой таблице в угле
                                        Dim aa = DataGridView3.Item(3, i).Value.ToString.Split({"^"c})
                                        For abs = 0 To aa.Length - 1
                                            Dim ab = aa(abs).Split({"*"c})
                                            For j = 1 To ab.Length - 1 Step 3
                                                If ab(j) = DataGridView1.Item(0, l).Value And ab(j + 1) <> "0" Then
                                                    spisok1(ijk, 0) = ab(j)
                                                    If spisok1(ijk, 1) = Nothing Or spisok1(ijk, 1) = "" Then spisok1(ijk, 1) = 1 Else spisok1(ijk, 1) = spisok1(ijk, 1) + 1
                                                    ijk = ijk + 1
                                                End If
                                            Next
                                        Next
                                    End If
                                End If
                            Next
                            ijk = Итог(spisok1, ijk)
                            If ijk = 0 Then
                                vWrdTable.Cell(i + index, 4).Range.Text = "-"
                            Else
                                Dim adrr As String = ""
                                For p = 0 To ijk - 1
                                    If p = 0 Then
                                        If spisok1(p, 1) = 1 Then
                                            adrr = spisok1(p, 0)
                                        Else
                                            adrr = spisok1(p, 0) + " - " + CStr(spisok1(p, 1)) + "шт."
                                        End If
                                    Else
                                        If spisok1(p, 1) = 1 Then
                                            adrr = adrr + vbCr + spisok1(p, 0)
                                        Else
                                            adrr = adrr + vbCr + spisok1(p, 0) + " - " + CStr(spisok1(p, 1)) + "шт."
                                        End If
                                    End If
                                Next
                                vWrdTable.Cell(i + index, 4).Range.Text = adrr
                            End If
                        Catch ex As Exception

                        End Try
                        Try
                            ' Grid column 4 goes into Word column 5. The mode-2 export writes this
                            ' same tick into its column 6.
                            Dim spisok4(100, 1)
                            Dim ijk As Integer = 0
                            For l = 0 To DataGridView1.RowCount - 1 'проходимся по спецификации
                                If DataGridView1.Item(4, l).Value = True Then 'проходимся по арматуре
                                    If DataGridView3.Item(1, i).Value.ToString.Contains(DataGridView1.Item(0, l).Value) Then 'ищем арматуру в большой таблице в стойке
                                        Dim ab = DataGridView3.Item(1, i).Value.ToString.Split({"*"c})
                                        For j = 4 To ab.Length - 1 Step 3
                                            If ab(j) = DataGridView1.Item(0, l).Value Then
                                                spisok4(ijk, 0) = ab(j)
                                                If spisok4(ijk, 1) = Nothing Or spisok4(ijk, 1) = "" Then spisok4(ijk, 1) = 1 Else spisok4(ijk, 1) = spisok4(ijk, 1) + 1
                                                ijk = ijk + 1
                                            End If
                                        Next
                                        If ab(0) = DataGridView1.Item(0, l).Value Then 'ищем арматуру в большой таблице в стойке
                                            spisok4(ijk, 0) = ab(0)
                                            If spisok4(ijk, 1) = Nothing Or spisok4(ijk, 1) = "" Then spisok4(ijk, 1) = 1 Else spisok4(ijk, 1) = spisok4(ijk, 1) + 1
                                            ijk = ijk + 1
                                        End If
                                    End If
                                    If DataGridView3.Item(2, i).Value.ToString.Contains(DataGridView1.Item(0, l).Value) Then 'ищем арматуру в большой таблице в пролёте
                                        Dim aa = DataGridView3.Item(2, i).Value.ToString.Split({"^"c})
                                        For abs = 0 To aa.Length - 1
                                            Dim ab = aa(abs).Split({"*"c})
                                            For j = 1 To ab.Length - 1 Step 3
                                                If ab(j) = DataGridView1.Item(0, l).Value Then
                                                    spisok4(ijk, 0) = ab(j)
                                                    If spisok4(ijk, 1) = Nothing Or spisok4(ijk, 1) = "" Then spisok4(ijk, 1) = 1 Else spisok4(ijk, 1) = spisok4(ijk, 1) + 1
                                                    ijk = ijk + 1
                                                End If
                                            Next
                                        Next
                                    End If
                                    If DataGridView3.Item(3, i).Value.ToString.Contains(DataGridView1.Item(0, l).Value) Then 'ищем арматуру в большой таблице в угле
                                        Dim aa = DataGridView3.Item(3, i).Value.ToString.Split({"^"c})
                                        For abs = 0 To aa.Length - 1
                                            Dim ab = aa(abs).Split({"*"c})
                                            For j = 1 To ab.Length - 1 Step 3
                                                If ab(j) = DataGridView1.Item(0, l).Value And ab(j + 1) <> "0" Then
                                                    spisok4(ijk, 0) = ab(j)
                                                    If spisok4(ijk, 1) = Nothing Or spisok4(ijk, 1) = "" Then spisok4(ijk, 1) = 1 Else spisok4(ijk, 1) = spisok4(ijk, 1) + 1
                                                    ijk = ijk + 1
                                                End If
                                            Next
                                        Next
                                    End If
                                End If
                            Next
                            ijk = Итог(spisok4, ijk)
                            If ijk = 0 Then
                                vWrdTable.Cell(i + index, 5).Range.Text = "-"
                            Else
                                Dim adrr As String = ""
                                For p = 0 To ijk - 1
                                    If p = 0 Then
                                        If spisok4(p, 1) = 1 Then
                                            adrr = spisok4(p, 0)
                                        Else
                                            adrr = spisok4(p, 0) + " - " + CStr(spisok4(p, 1)) + "шт."
                                        End If
                                    Else
                                        If spisok4(p, 1) = 1 Then
                                            adrr = adrr + vbCr + spisok4(p, 0)
                                        Else
                                            adrr = adrr + vbCr + spisok4(p, 0) + " - " + CStr(spisok4(p, 1)) + "шт."
                                        End If
                                    End If
                                Next
                                vWrdTable.Cell(i + index, 5).Range.Text = adrr
                            End If
                        Catch ex As Exception

                        End Try
                    Next
                    Try
                        ' Same heading merge as in mode 2, run after all rows are written so that
                        ' data cells are filled before any row is merged.
                        For j = 2 To vWrdTable.Rows.Count - 1
                            If vWrdTable.Cell(j, 1).Range.Text = Chr(13) + Chr(7) Or vWrdTable.Cell(j, 1).Range.Text = "" Then
                                Dim v1 As String = vWrdTable.Cell(j, 2).Range.Text
                                v1 = v1.Replace(vbCr + Chr(7), "").Replace(vbCr, "")
                                Dim v = vWrdTable.Cell(j, 1)
                                v.Merge(vWrdTable.Cell(j, 6))
                                vWrdTable.Cell(j, 1).Range.Text = v1
                            End If
                        Next
                    Catch ex As Exception

                    End Try
                    Try
                        ' Errors from SHTAMPZapoln are ignored here as well.
                        Form1.SHTAMPZapoln(vWrdDoc, 1)
                    Catch ex As Exception

                    End Try
                    vWrdDoc.SaveAs(SaveFileDialog1.FileName)
                    vWrdDoc.Activate()
                    vWrdApp1.Visible = True
                    MsgBox("Ведомость освещения СФОРМИРОВАНА и открыта!!!", MsgBoxStyle.OkOnly + vbInformation + vbSystemModal, "Сообщение")
                    Me.Close()
                Else
                    vWrdDoc.Close()
                    vWrdApp1.Visible = True
                    ' As in mode 2, Word is quit on cancel only when this method started it.
                    If ik = 1 Then vWrdApp1.Quit()
                End If
            End If
        Catch ex As Exception
            ' Makes Word visible so that a document left open by the failed step can be seen, then
            ' shows the exception text to the user.
            vWrdApp1.Visible = True
            MsgBox("Не удалось СОХРАНИТЬ ведомость: " + ex.Message, vbOKOnly + vbCritical + vbSystemModal, "Ошибка")
        End Try
    End Sub
End Class

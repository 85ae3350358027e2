' Exports a finished electrical calculation for one circuit from DataGridView1 into a Word
' template. It first checks that a calculation has run, that no result cell is red and that the
' user confirms. It then opens the template in a running or newly started Word through late-bound
' COM. Table 1 gets the grid rows with running sums of column 3, tables 2 and 3 get one line per
' segment, and named bookmarks get the chosen section, wire type and conditions. The form's inputs
' and the whole grid are packed into the document's Comments property before saving under the name
' picked in SaveFileDialog1. The label Finish is reached on every exit, where thread1.Abort is
' attempted.
Imports System.IO

Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each early exit jumps to Finish, and the outer Try swallows any exception not caught inside,
    ''' so failures outside the save block end without a message.
    ''' </summary>
    Private Sub ToolStripButton32_Click(sender As Object, e As EventArgs) Handles ToolStripButton32.Click
        Try
            ' App, Doc, Tbl and Tbl2 are Object variables, so every Word call below is bound at
            ' run time, which needs Option Strict Off. The New Object starting values are replaced
            ' before use.
            Dim App, Doc As New Object
            Dim Tbl As New Object
            Dim Tbl2 As New Object
            ' Set to 1 only when this handler started Word itself. The cancel branch then quits
            ' Word only in that case and leaves a Word the user already had open running.
            Dim m_Word_applic As Integer = 0
            ' Button1.Text acts as the flag that the calculation is complete. Any other caption,
            ' or an empty grid, stops the export.
            If DataGridView1.RowCount = 0 Or Button1.Text <> "РАСЧЕТ ВЫПОЛНЕН" Then
                MsgBox("Выполни расчет!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo Finish
            End If
            ' The template takes a single circuit, so the all-circuits choice in chep is refused.
            If chep = "Все" Then
                MsgBox("Сохранить можно только расчет для одной цепи!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo Finish
            End If
            Try
                ' Row 0 is skipped here as in the later table loops, and columns 11 to 14 are the
                ' checked results. Any exception, such as a missing column, ends the check
                ' silently and the export goes on.
                For i1 = 1 To DataGridView1.RowCount - 1
                    If DataGridView1.Rows(i1).Cells(11).Style.BackColor = Color.Red Or DataGridView1.Rows(i1).Cells(12).Style.BackColor = Color.Red Or DataGridView1.Rows(i1).Cells(13).Style.BackColor = Color.Red Or DataGridView1.Rows(i1).Cells(14).Style.BackColor = Color.Red Then
                        MsgBox("Условия расчета не выполняются (не д.б. красных ячеек)!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                        GoTo Finish
                    End If
                Next
            Catch
            End Try
            Dim sms As String = "Вы уверены, что хотите сохранить электрический РАСЧЕТ в Word???"
            Dim msgStyle As MsgBoxStyle = MsgBoxStyle.YesNoCancel
            Dim msgTitle As String = "Сообщение"
            ' Adding 32 gives the question icon. Only Yes continues; every other answer goes to
            ' Finish.
            Dim otvet As MsgBoxResult = MsgBox(sms, msgStyle + 32 + TopMostMsg, msgTitle)
            If otvet = MsgBoxResult.No Or otvet = MsgBoxResult.Cancel Or otvet = MsgBoxResult.Abort Or otvet = MsgBoxResult.Ignore Then GoTo Finish

            Try
                ' The template is sought first under put, joined without a separator so put must
                ' end in one, then in the Файлы folder beside the executable.
                If File.Exists(put + "Электрический расчет.docx") = True Then
                    Try
                        ' GetObject with no path attaches to a running Word. When none is running
                        ' it throws, and a new instance is created and flagged for quitting.
                        App = GetObject(, "Word.Application")
                    Catch
                        App = CreateObject("Word.Application")
                        m_Word_applic = 1
                    End Try
                    Doc = App.Documents.Open(put + "Электрический расчет.docx")
                ElseIf File.Exists(Application.StartupPath + "\Файлы\Электрический расчет.docx") = True Then
                    Try
                        App = GetObject(, "Word.Application")
                    Catch
                        App = CreateObject("Word.Application")
                        m_Word_applic = 1
                    End Try
                    Doc = App.Documents.Open(Application.StartupPath + "\Файлы\Электрический расчет.docx")
                Else
                    MsgBox("ШАБЛОН отсутствуют!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    GoTo Finish
                End If
            Catch
                MsgBox("Программа не может ОТКРЫТЬ WORD!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo Finish
            End Try

            ' Word stays hidden while the template is filled and is shown after saving, or when
            ' saving fails.
            App.Visible = False 'Убираем видимость самого текстового редактора
            Try
                SaveFileDialog1.FileName = "Электрический расчет"
                SaveFileDialog1.Filter = _
                    "(*.docx)|*.docx|All files (*.*)|*.*"
                If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    Try
                        ' thread1 runs StartForm while Word is being filled. It is aborted after
                        ' saving and again at Finish, where a failing Abort is ignored.
                        thread1 = New System.Threading.Thread(AddressOf StartForm)
                        thread1.Start()
                    Catch ex As Exception

                    End Try

                    Try
                        Tbl = Doc.Tables(1)
                    Catch
                    End Try
                    Dim ploskost As Double = 0
                    Dim k_ As Object
                    Try
                        ' plotnost is read as a two-column table: column 0 is matched against
                        ' ComboBox7.Text. Column 1 has its dot turned into a comma before the
                        ' implicit conversion to Double, which uses the current culture. With no
                        ' match ploskost stays 0.
                        For k_ = 0 To plotnost.GetUpperBound(0) Step 1
                            If ComboBox7.Text = plotnost(k_, 0) Then
                                ploskost = plotnost(k_, 1).Replace(".", ",")
                                Exit For
                            End If
                        Next
                    Catch
                    End Try

                    ' itog sums column 3 of the non-dash rows seen since the last written row.
                    ' After each write it is reset to that row's own column 3.
                    Dim itog As Double = 0
                    ' Table row of the next written grid row: rows are added only for written rows.
                    Dim stroka As Integer = 1
                    Try
                        For i1 = 1 To DataGridView1.RowCount - 1 Step 1
                            Try
                                ' Example: written row A has 5, unwritten row B has 3 and written
                                ' row C has 2. At C itog is 5+3+2=10, column 4 gets 10-2=8, and
                                ' itog becomes 2.
                                If DataGridView1.Rows(i1).Cells(0).Value.ToString.Contains("-") = False Then itog += CDbl(DataGridView1.Rows(i1).Cells(3).Value)
                            Catch
                            End Try
                            ' Only rows with text in grid column 1 start a table row here. The
                            ' dash branch below may also write following rows without that test.
                            If DataGridView1.Rows(i1).Cells(1).Value <> Nothing Then
                                If DataGridView1.Rows(i1).Cells(1).Value <> "" Then
                                    If DataGridView1.Rows(i1).Cells(0).Value.ToString.Contains("-") = False Then
                                        ' Table row 1 is the header. Each write is followed by
                                        ' Rows.Add so the next row exists; the surplus last row is
                                        ' deleted after the loop.
                                        stroka += 1
                                        Tbl.Cell(stroka, 1).Range.Text = DataGridView1.Rows(i1).Cells(0).Value
                                        Tbl.Cell(stroka, 2).Range.Text = DataGridView1.Rows(i1).Cells(1).Value
                                        Tbl.Cell(stroka, 3).Range.Text = DataGridView1.Rows(i1).Cells(2).Value
                                        Try
                                            Tbl.Cell(stroka, 4).Range.Text = Format(itog - CDbl(DataGridView1.Rows(i1).Cells(3).Value), "0.00")
                                        Catch
                                        End Try
                                        Tbl.Cell(stroka, 5).Range.Text = DataGridView1.Rows(i1).Cells(4).Value
                                        Tbl.Cell(stroka, 6).Range.Text = DataGridView1.Rows(i1).Cells(5).Value
                                        Tbl.Cell(stroka, 7).Range.Text = DataGridView1.Rows(i1).Cells(6).Value
                                        Tbl.Cell(stroka, 8).Range.Text = DataGridView1.Rows(i1).Cells(7).Value
                                        Tbl.Rows.Add()
                                        itog = DataGridView1.Rows(i1).Cells(3).Value
                                    Else
                                        ' A dash row starts a run of dash rows that are copied as
                                        ' they are, with column 4 taking their own column 3. The
                                        ' run ends with the first row without a dash, which is
                                        ' written too. Setting i1 to that row makes the outer loop
                                        ' resume after it.
                                        For ii = i1 To DataGridView1.RowCount - 1 Step 1
                                            If DataGridView1.Rows(ii).Cells(0).Value.ToString.Contains("-") Then
                                                stroka += 1
                                                Tbl.Cell(stroka, 1).Range.Text = DataGridView1.Rows(ii).Cells(0).Value
                                                Tbl.Cell(stroka, 2).Range.Text = DataGridView1.Rows(ii).Cells(1).Value
                                                Tbl.Cell(stroka, 3).Range.Text = DataGridView1.Rows(ii).Cells(2).Value
                                                Tbl.Cell(stroka, 4).Range.Text = DataGridView1.Rows(ii).Cells(3).Value
                                                Tbl.Cell(stroka, 5).Range.Text = DataGridView1.Rows(ii).Cells(4).Value
                                                Tbl.Cell(stroka, 6).Range.Text = DataGridView1.Rows(ii).Cells(5).Value
                                                Tbl.Cell(stroka, 7).Range.Text = DataGridView1.Rows(ii).Cells(6).Value
                                                Tbl.Cell(stroka, 8).Range.Text = DataGridView1.Rows(ii).Cells(7).Value
                                                Tbl.Rows.Add()
                                            Else
                                                stroka += 1
                                                Tbl.Cell(stroka, 1).Range.Text = DataGridView1.Rows(ii).Cells(0).Value
                                                Tbl.Cell(stroka, 2).Range.Text = DataGridView1.Rows(ii).Cells(1).Value
                                                Tbl.Cell(stroka, 3).Range.Text = DataGridView1.Rows(ii).Cells(2).Value
                                                Try
                                                    ' This row's column 3 has not been added to itog,
                                                    ' because the outer loop only adds for the row it
                                                    ' stands on. So the value is the sum carried up to
                                                    ' the row before.
                                                    Tbl.Cell(stroka, 4).Range.Text = Format(itog, "0.00")
                                                Catch
                                                End Try
                                                Tbl.Cell(stroka, 5).Range.Text = DataGridView1.Rows(ii).Cells(4).Value
                                                Tbl.Cell(stroka, 6).Range.Text = DataGridView1.Rows(ii).Cells(5).Value
                                                Tbl.Cell(stroka, 7).Range.Text = DataGridView1.Rows(ii).Cells(6).Value
                                                Tbl.Cell(stroka, 8).Range.Text = DataGridView1.Rows(ii).Cells(7).Value
                                                Tbl.Rows.Add()
                                                itog = DataGridView1.Rows(ii).Cells(3).Value
                                                i1 = ii
                                                Exit For
                                            End If
                                        Next
                                    End If
                                End If
                            End If
                        Next
                        Try
                            ' Removes the blank row added by the last Rows.Add.
                            Tbl.Rows.Item(Tbl.Rows.Count).Delete()
                        Catch
                        End Try
                    Catch
                    End Try
                    Try
                        ' Tables 2 and 3 are filled in step, sharing stroka, which restarts at 1
                        ' so writing begins below their header rows.
                        Tbl = Doc.Tables(2)
                        Tbl2 = Doc.Tables(3)
                    Catch
                    End Try
                    ' pretext is the start label of each segment: first row 1's column 0, then
                    ' each listed row's name. Column 1 of both tables therefore reads A - B, then
                    ' B - C.
                    Dim pretext As String = DataGridView1.Rows(1).Cells(0).Value
                    Dim doubl_pad As Double = 0
                    Dim str_up As String = ""
                    Dim str_sech As String = ""
                    Dim str_izol As String = ""
                    Dim str_umn As String = ""
                    stroka = 1
                    Try
                        For i1 = 1 To DataGridView1.RowCount - 1 Step 1
                            If DataGridView1.Rows(i1).Cells(17).Value <> Nothing Then
                                ' Only rows with column 17 filled and no dash in column 0 are
                                ' listed.
                                If DataGridView1.Rows(i1).Cells(17).Value <> "" And DataGridView1.Rows(i1).Cells(0).Value.ToString.Contains("-") = False Then
                                    stroka += 1
                                    Tbl.Cell(stroka, 1).Range.Text = pretext + " - " + DataGridView1.Rows(i1).Cells(0).Value
                                    Tbl2.Cell(stroka, 1).Range.Text = pretext + " - " + DataGridView1.Rows(i1).Cells(0).Value
                                    pretext = DataGridView1.Rows(i1).Cells(0).Value
                                    Tbl.Cell(stroka, 2).Range.Text = DataGridView1.Rows(i1).Cells(11).Value
                                    Try
                                        ' Keeps the row with the largest column 11, read with dots
                                        ' turned into commas. That row's columns 7, 4 and 15 feed
                                        ' the Выбор, Марка and Сечение bookmarks. A value that
                                        ' fails to convert is skipped, and if none exceeds 0 the
                                        ' strings stay empty.
                                        If CDbl(DataGridView1.Rows(i1).Cells(11).Value.ToString.Replace(".", ",")) > doubl_pad Then
                                            doubl_pad = CDbl(DataGridView1.Rows(i1).Cells(11).Value.ToString.Replace(".", ","))
                                            str_up = DataGridView1.Rows(i1).Cells(7).Value
                                            str_izol = DataGridView1.Rows(i1).Cells(4).Value
                                            str_sech = DataGridView1.Rows(i1).Cells(15).Value
                                        End If
                                    Catch
                                    End Try
                                    ' Column 14 is taken as a percentage of TextBox12: 2.5 and
                                    ' 10000 give 250.00 in the current culture's decimal form. An
                                    ' exception here drops the remaining rows and the surplus-row
                                    ' delete.
                                    Tbl2.Cell(stroka, 2).Range.Text = Format(CDbl(DataGridView1.Rows(i1).Cells(14).Value) * CDbl(TextBox12.Text) / 100, "0.00")
                                    Tbl2.Cell(stroka, 3).Range.Text = DataGridView1.Rows(i1).Cells(14).Value
                                    ' str_umn ends as column 14 of the last listed row, not the
                                    ' largest, and is quoted in the Условие bookmark.
                                    str_umn = DataGridView1.Rows(i1).Cells(14).Value
                                    Tbl.Rows.Add()
                                    Tbl2.Rows.Add()

                                End If
                            End If
                        Next
                        Try
                            Tbl.Rows.Item(Tbl.Rows.Count).Delete()
                            Tbl2.Rows.Item(Tbl2.Rows.Count).Delete()
                        Catch
                        End Try
                    Catch
                    End Try
                    Try
                        ' TextBox12 is divided by 1000 and shown with one decimal and a comma, so
                        ' 10000 gives 10,0. Each assignment replaces the bookmark's text, and the
                        ' first failing one stops those after it.
                        Doc.Bookmarks.Item("Напряжение").Range.Text = Format(CDbl(TextBox12.Text) / 1000, "0.0").Replace(".", ",")
                        Doc.Bookmarks.Item("Выбор").Range.Text = CStr(doubl_pad) + " < " + str_up + ", выбираем сечение токоведущей жилы: " + str_sech
                        Doc.Bookmarks.Item("Нагрузка").Range.Text = ComboBox7.Text
                        Doc.Bookmarks.Item("Сечение").Range.Text = str_sech
                        Doc.Bookmarks.Item("Марка").Range.Text = str_izol
                        Doc.Bookmarks.Item("Плотность").Range.Text = ploskost
                        Doc.Bookmarks.Item("Условие").Range.Text = str_umn + " < " + TextBox57.Text + "% - условие выполняется. Окончательно выбираем марку провода: " + str_izol
                    Catch
                    End Try
                    Try
                        ' Joins the four inputs and then columns 0 to 18 of every grid row, row 0
                        ' included, with '#', giving 4 + 19 × RowCount fields. Any failure, such
                        ' as fewer than 19 columns, leaves all three properties unset.
                        Dim zaprom As String = TextBox12.Text + "#" + ComboBox7.Text + "#" + ComboBox5.Text + "#" + TextBox57.Text
                        For i1 = 0 To DataGridView1.RowCount - 1
                            For i0 = 0 To 18 Step 1
                                zaprom = zaprom + "#" + DataGridView1.Item(i0, i1).Value
                            Next
                        Next
                        Doc.BuiltInDocumentProperties("Comments").Value = zaprom
                        Doc.BuiltInDocumentProperties("Keywords").Value = "Лист согласований"
                        Doc.BuiltInDocumentProperties("Category").Value = "Электрический расчет"
                    Catch
                    End Try
                    ' If saving throws, the Catch below shows Word with the filled, unsaved
                    ' document still open and reports the error.
                    Doc.SaveAs(SaveFileDialog1.FileName)
                    Doc.Activate()
                    App.Visible = True
                    Try
                        thread1.Abort()
                    Catch
                    End Try
                    MsgBox("Электрическмй расчет СФОРМИРОВАН и открыт!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                Else
                    ' The save dialog was cancelled, so the template is closed with nothing
                    ' written.
                    Doc.Close()
                    App.Visible = True
                    If m_Word_applic = 1 Then
                        App.Quit()
                    End If
                End If
            Catch ex As Exception
                App.Visible = True
                MsgBox("Не удалось СОХРАНИТЬ электрический расчет: " + ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
            End Try
        Catch
        End Try
Finish:
        Try
            ' This also runs on the early GoTo paths, where this call never started thread1. Any
            ' exception from Abort is ignored.
            thread1.Abort()
        Catch
        End Try
    End Sub

End Class

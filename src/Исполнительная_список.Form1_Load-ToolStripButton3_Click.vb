' Keeps named variants, each an ordered list of document codes, in one application setting string,
' and lets the user edit them through a combo box and a grid. The setting holds records separated
' by "^". Each record is the variant name followed by "*"-separated codes such as "ИД5", and every
' handler splits the setting afresh rather than caching it. Load fills the combo with the names,
' choosing a name fills column 1 of the grid with the titles for its codes, and the three toolbar
' buttons append, delete or rewrite a record and then save the settings. Errors fall into empty
' Catch blocks, so a failing step just ends its handler.
Partial Public Class Исполнительная_список
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Added into the style flags of each confirmation MsgBox, alongside the question icon and the
    ''' button flags.
    ''' </summary>
    Private Const TopMostMsg As Integer = 4096

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            If My.Forms.Первоначальная.STILLEPRPO = 0 Then
            End If
            ' Only the value 1 changes colours: the form gets the system control colour, and the
            ' toolstrip and grid headers get dark grey (64,64,64). This block has its own Try, so
            ' a failure here does not stop the list from loading below.
            If My.Forms.Первоначальная.STILLEPRPO = 1 Then
                Me.BackColor = SystemColors.Control
                Me.ToolStrip2.BackColor = Color.FromArgb(64, 64, 64)
                Me.DataGridView1.ColumnHeadersDefaultCellStyle.BackColor = Color.FromArgb(64, 64, 64)
            End If
        Catch ex As Exception
        End Try

        Try

            ToolStripComboBox1.Text = ""
            ToolStripComboBox1.Items.Clear()
            DataGridView1.RowCount = 0

            Dim Q As String = My.Settings.Исполнительная
            ' Only the text before the first "*" of each record becomes a name, so
            ' "Main*ИД00*ИД5^Spare*ИД1" gives the items "Main" and "Spare". With an empty setting,
            ' Split returns one empty string, and the combo gets a single empty item.
            Dim F() As String = Q.Split("^")
            For G As Integer = 0 To F.Length - 1
                Dim F1() As String = F(G).Split("*")
                ToolStripComboBox1.Items.Add(F1(0))
            Next

            ' Setting Text to the first name makes the combo select that item, which raises
            ' SelectedIndexChanged and fills the grid with that variant's rows.
            If ToolStripComboBox1.Items.Count > 0 Then ToolStripComboBox1.Text = ToolStripComboBox1.Items(0)

        Catch ex As Exception
        End Try
    End Sub

    Private Sub ToolStripComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripComboBox1.SelectedIndexChanged
        Try
            ' An empty combo text does nothing and leaves the current grid rows in place.
            If ToolStripComboBox1.Text <> "" Then
                Dim Q As String = My.Settings.Исполнительная
                Dim F() As String = Q.Split("^")
                For G As Integer = 0 To F.Length - 1
                    Dim F1() As String = F(G).Split("*")
                    ' The first record whose name equals the text wins, and Exit For stops the
                    ' search there, so a later record with the same name is never shown. If no
                    ' record matches, the grid is not cleared.
                    If F1(0) = ToolStripComboBox1.Text Then
                        DataGridView1.RowCount = 0
                        ' The fields after the name become rows one-to-one, in stored order. For
                        ' example, "Main*ИД00*ИД5" gives two rows, "Обложка" then "Паспорт проекта
                        ' ВЛ". An unknown or empty code still adds a row, with column 1 left
                        ' empty.
                        For H As Integer = 1 To F1.Length - 1
                            DataGridView1.Rows.Add()

                            If F1(H) = "ИД00" Then DataGridView1.Item(1, DataGridView1.RowCount - 1).Value = "Обложка"
                            If F1(H) = "ИД01" Then DataGridView1.Item(1, DataGridView1.RowCount - 1).Value = "Ведомость технической документации"
                            If F1(H) = "ИД1" Then DataGridView1.Item(1, DataGridView1.RowCount - 1).Value = "Ведомость оборудования ВЛ"
                            If F1(H) = "ИД2" Then DataGridView1.Item(1, DataGridView1.RowCount - 1).Value = "Ведомость опор ВЛ"
                            If F1(H) = "ИД3" Then DataGridView1.Item(1, DataGridView1.RowCount - 1).Value = "Ведомость координат ВЛ"
                            If F1(H) = "ИД4" Then DataGridView1.Item(1, DataGridView1.RowCount - 1).Value = "Ведомость демонтированного оборудования ВЛ"
                            If F1(H) = "ИД5" Then DataGridView1.Item(1, DataGridView1.RowCount - 1).Value = "Паспорт проекта ВЛ"
                            If F1(H) = "ИД6" Then DataGridView1.Item(1, DataGridView1.RowCount - 1).Value = "Ведомость изменений и отступлений"
                            If F1(H) = "ИД7" Then DataGridView1.Item(1, DataGridView1.RowCount - 1).Value = "Ведомость электромонтажных недоделок"
                            If F1(H) = "ИД8" Then DataGridView1.Item(1, DataGridView1.RowCount - 1).Value = "Ведомость пользовательская"
                            If F1(H) = "ИД9" Then DataGridView1.Item(1, DataGridView1.RowCount - 1).Value = "Акт скрытых работ"
                            If F1(H) = "ИД10" Then DataGridView1.Item(1, DataGridView1.RowCount - 1).Value = "Акт технической готовности"
                            If F1(H) = "ИД11" Then DataGridView1.Item(1, DataGridView1.RowCount - 1).Value = "Паспорт заземляющего устройства"
                            If F1(H) = "ИД12" Then DataGridView1.Item(1, DataGridView1.RowCount - 1).Value = "Паспорт ТП"
                            If F1(H) = "ИД13" Then DataGridView1.Item(1, DataGridView1.RowCount - 1).Value = "Паспорт заземляющего контура ТП"
                            If F1(H) = "ИД14" Then DataGridView1.Item(1, DataGridView1.RowCount - 1).Value = "Акт разбивки траншеи"
                            If F1(H) = "ИД15" Then DataGridView1.Item(1, DataGridView1.RowCount - 1).Value = "Акт приёмки траншеи"
                            If F1(H) = "ИД16" Then DataGridView1.Item(1, DataGridView1.RowCount - 1).Value = "Акт осмотра траншеи"
                            If F1(H) = "ИД17" Then DataGridView1.Item(1, DataGridView1.RowCount - 1).Value = "Акт надзора за прокладкой и монтажом"
                            If F1(H) = "ИД18" Then DataGridView1.Item(1, DataGridView1.RowCount - 1).Value = "Акт осмотра кабелей перед прокладкой"
                            If F1(H) = "ИД19" Then DataGridView1.Item(1, DataGridView1.RowCount - 1).Value = "Кабельный журнал"
                            If F1(H) = "ИД20" Then DataGridView1.Item(1, DataGridView1.RowCount - 1).Value = "Журнал разделки кабельных муфт"
                            If F1(H) = "ИД21" Then DataGridView1.Item(1, DataGridView1.RowCount - 1).Value = "Ведомость координат КЛ"
                            If F1(H) = "ИД22" Then DataGridView1.Item(1, DataGridView1.RowCount - 1).Value = "Протокол проверки сопротивления изоляции"
                            If F1(H) = "ИД23" Then DataGridView1.Item(1, DataGridView1.RowCount - 1).Value = "Протокол проверки цепи фаза-ноль"
                            If F1(H) = "ИД24" Then DataGridView1.Item(1, DataGridView1.RowCount - 1).Value = "Протокол проверки наличия цепи"
                            If F1(H) = "ИД25" Then DataGridView1.Item(1, DataGridView1.RowCount - 1).Value = "Протокол проверки сопротивлений"
                            If F1(H) = "ИД26" Then DataGridView1.Item(1, DataGridView1.RowCount - 1).Value = "Протокол испытания силового трансформатора"
                            If F1(H) = "ИД27" Then DataGridView1.Item(1, DataGridView1.RowCount - 1).Value = "Протокол фазировки кабелей КВЛ"
                            If F1(H) = "ИД28" Then DataGridView1.Item(1, DataGridView1.RowCount - 1).Value = "Протокол испытания кабеля напряжением"
                            If F1(H) = "ИД29" Then DataGridView1.Item(1, DataGridView1.RowCount - 1).Value = "Протокол проверки сопротивлений КТП"
                            If F1(H) = "ИД30" Then DataGridView1.Item(1, DataGridView1.RowCount - 1).Value = "Заключение"
                        Next
                        ' Clearing the current cell and the selection after filling leaves no row
                        ' highlighted.
                        DataGridView1.CurrentCell = Nothing
                        DataGridView1.ClearSelection()
                        Exit For
                    End If
                Next
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Appends a record that holds only the name typed into the combo. Codes for it are written
    ''' later by the save button.
    ''' </summary>
    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        Try

            'добавляем

            Dim Result As MsgBoxResult = MsgBox("Добавить новый вариант?", MsgBoxStyle.DefaultButton1 + _
                    MsgBoxStyle.Question + MsgBoxStyle.YesNoCancel + _
                    TopMostMsg, "Сообщение")
            ' The prompt offers Yes, No and Cancel, and only Yes lets the handler continue.
            If Result = MsgBoxResult.Cancel Or Result = MsgBoxResult.Abort Or Result = MsgBoxResult.Ignore Or Result = MsgBoxResult.No Then Exit Sub

            If ToolStripComboBox1.Text = "" Then MsgBox("Имя варианта не может быть пустым!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Сообщение") : Exit Sub

            Dim Q As String = My.Settings.Исполнительная
            Dim F() As String = Q.Split("^")

            ' Items.Contains uses string equality, so the check is case-sensitive: "main" is
            ' accepted next to an existing "Main".
            If ToolStripComboBox1.Items.Contains(ToolStripComboBox1.Text) Then MsgBox("Такой вариант уже существует!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Сообщение") : Exit Sub

            ToolStripComboBox1.Items.Add(ToolStripComboBox1.Text)

            ' The new record carries no codes, so "Main*ИД00" becomes "Main*ИД00^Spare". With an
            ' empty setting the result is "^Spare", whose empty first record Load later shows as
            ' an empty first item.
            My.Settings.Исполнительная = Q & "^" & ToolStripComboBox1.Text

            My.Settings.Save()

            ' The grid is emptied so that the new variant starts with no rows shown.
            DataGridView1.RowCount = 0

            Try
                Dim diagText As New ToastForm(rng.Next(2000, 2000), "Команда выполнена УСПЕШНО!!!")
                diagText.Height = rng.Next(100, 100)
                diagText.Show()
            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Removes the record whose name equals the combo text by rebuilding the setting from the other
    ''' records and saving the result.
    ''' </summary>
    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        Try

            'удаляем
            If ToolStripComboBox1.Text = "" Then MsgBox("Имя варианта не может быть пустым!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Сообщение") : Exit Sub

            Dim Result As MsgBoxResult = MsgBox("Удалить вариант?", MsgBoxStyle.DefaultButton1 + _
                    MsgBoxStyle.Question + MsgBoxStyle.YesNoCancel + _
                    TopMostMsg, "Сообщение")
            If Result = MsgBoxResult.Cancel Or Result = MsgBoxResult.Abort Or Result = MsgBoxResult.Ignore Or Result = MsgBoxResult.No Then Exit Sub

            Dim Q As String = My.Settings.Исполнительная
            Dim F() As String = Q.Split("^"), F1 As String = ""

            ' A record is appended with "^" only once F1 is non-empty, so a leading empty record
            ' disappears in the rebuild. For example, deleting "B" from "^A^B" leaves F1 empty
            ' after the first record, takes "A" as the start and saves just "A".
            For i As Integer = 0 To F.Length - 1
                Dim A() As String = F(i).Split("*")

                If ToolStripComboBox1.Text <> A(0) Then
                    If F1 = "" Then
                        F1 = F(i)
                    Else
                        F1 = F1 & "^" & F(i)
                    End If
                Else
                    ' The record's index is used as the item index, which matches only while the
                    ' combo items mirror the records in the same order, as Load and the add button
                    ' keep them.
                    ToolStripComboBox1.Items.RemoveAt(i)

                End If
            Next
            My.Settings.Исполнительная = F1
            My.Settings.Save()
            ' Selecting the first remaining item lets SelectedIndexChanged refill the grid. If no
            ' items are left, the assignment throws, and the outer Catch ends the handler after
            ' the setting was already saved, so no notice appears.
            ToolStripComboBox1.SelectedIndex = 0
            Try
                Dim diagText As New ToastForm(rng.Next(2000, 2000), "Команда выполнена УСПЕШНО!!!")
                diagText.Height = rng.Next(100, 100)
                diagText.Show()
            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Rewrites the selected variant's record from the grid's current rows and leaves the other
    ''' records as they are.
    ''' </summary>
    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        Try
            'сохраняем изменения
            If ToolStripComboBox1.Text = "" Then MsgBox("Выберите вариант!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Сообщение") : Exit Sub

            ' A typed name that is not in the list is rejected here, so saving never creates a new
            ' record.
            If Not ToolStripComboBox1.Items.Contains(ToolStripComboBox1.Text) Then MsgBox("Выберите вариант!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Сообщение") : Exit Sub


            Dim Result As MsgBoxResult = MsgBox("Сохранить изменения?", MsgBoxStyle.DefaultButton1 + _
                    MsgBoxStyle.Question + MsgBoxStyle.YesNoCancel + _
                    TopMostMsg, "Сообщение")
            If Result = MsgBoxResult.Cancel Or Result = MsgBoxResult.Abort Or Result = MsgBoxResult.Ignore Or Result = MsgBoxResult.No Then Exit Sub

            Dim Q As String = My.Settings.Исполнительная
            Dim F() As String = Q.Split("^"), F1 As String = ""

            ' Records with other names are copied unchanged and in place, so the rewritten variant
            ' keeps its position in the setting.
            For i As Integer = 0 To F.Length - 1
                Dim A() As String = F(i).Split("*")
                If ToolStripComboBox1.Text <> A(0) Then
                    If F1 = "" Then
                        F1 = F(i)
                    Else
                        F1 = F1 & "^" & F(i)
                    End If
                Else
                    Dim F2 As String = ""
                    ' Rows are read top to bottom, so the row order becomes the code order. For
                    ' example, rows "Обложка" then "Акт скрытых работ" under "Main" produce
                    ' "Main*ИД00*ИД9".
                    For j As Integer = 0 To DataGridView1.RowCount - 1
                        Dim F3 As String = ""

                        ' Each row's title in column 1 is turned back into the code the display
                        ' uses for it.
                        If DataGridView1.Item(1, j).Value = "Обложка" Then
                            F3 = "ИД00"
                        End If

                        If DataGridView1.Item(1, j).Value = "Ведомость технической документации" Then
                            F3 = "ИД01"
                        End If

                        If DataGridView1.Item(1, j).Value = "Ведомость оборудования ВЛ" Then
                            F3 = "ИД1"
                        End If

                        If DataGridView1.Item(1, j).Value = "Ведомость опор ВЛ" Then
                            F3 = "ИД2"
                        End If

                        If DataGridView1.Item(1, j).Value = "Ведомость координат ВЛ" Then
                            F3 = "ИД3"
                        End If

                        If DataGridView1.Item(1, j).Value = "Ведомость демонтированного оборудования ВЛ" Then
                            F3 = "ИД4"
                        End If

                        If DataGridView1.Item(1, j).Value = "Паспорт проекта ВЛ" Then
                            F3 = "ИД5"
                        End If

                        If DataGridView1.Item(1, j).Value = "Ведомость изменений и отступлений" Then
                            F3 = "ИД6"
                        End If

                        If DataGridView1.Item(1, j).Value = "Ведомость электромонтажных недоделок" Then
                            F3 = "ИД7"
                        End If
                        If DataGridView1.Item(1, j).Value = "Ведомость пользовательская" Then F3 = "ИД8"
                        If DataGridView1.Item(1, j).Value = "Акт скрытых работ" Then F3 = "ИД9"
                        If DataGridView1.Item(1, j).Value = "Акт технической готовности" Then F3 = "ИД10"
                        If DataGridView1.Item(1, j).Value = "Паспорт заземляющего устройства" Then F3 = "ИД11"
                        If DataGridView1.Item(1, j).Value = "Паспорт ТП" Then F3 = "ИД12"
                        If DataGridView1.Item(1, j).Value = "Паспорт заземляющего контура ТП" Then F3 = "ИД13"
                        If DataGridView1.Item(1, j).Value = "Акт разбивки траншеи" Then F3 = "ИД14"
                        If DataGridView1.Item(1, j).Value = "Акт приёмки траншеи" Then F3 = "ИД15"
                        If DataGridView1.Item(1, j).Value = "Акт осмотра траншеи" Then F3 = "ИД16"
                        If DataGridView1.Item(1, j).Value = "Акт надзора за прокладкой и монтажом" Then F3 = "ИД17"
                        If DataGridView1.Item(1, j).Value = "Акт осмотра кабелей перед прокладкой" Then F3 = "ИД18"
                        If DataGridView1.Item(1, j).Value = "Кабельный журнал" Then F3 = "ИД19"
                        If DataGridView1.Item(1, j).Value = "Журнал разделки кабельных муфт" Then F3 = "ИД20"
                        If DataGridView1.Item(1, j).Value = "Ведомость координат КЛ" Then F3 = "ИД21"
                        If DataGridView1.Item(1, j).Value = "Протокол проверки сопротивления изоляции" Then F3 = "ИД22"
                        If DataGridView1.Item(1, j).Value = "Протокол проверки цепи фаза-ноль" Then F3 = "ИД23"
                        If DataGridView1.Item(1, j).Value = "Протокол проверки наличия цепи" Then F3 = "ИД24"
                        If DataGridView1.Item(1, j).Value = "Протокол проверки сопротивлений" Then F3 = "ИД25"
                        If DataGridView1.Item(1, j).Value = "Протокол испытания силового трансформатора" Then F3 = "ИД26"
                        If DataGridView1.Item(1, j).Value = "Протокол фазировки кабелей КВЛ" Then F3 = "ИД27"
                        If DataGridView1.Item(1, j).Value = "Протокол испытания кабеля напряжением" Then F3 = "ИД28"
                        If DataGridView1.Item(1, j).Value = "Протокол проверки сопротивлений КТП" Then F3 = "ИД29"
                        If DataGridView1.Item(1, j).Value = "Заключение" Then F3 = "ИД30"
                        ' A row whose title matches none of the names above, including a blank
                        ' cell, leaves F3 empty but still writes a field. A second such row gives
                        ' "Main*ИД00*", which reads back as a row with an empty column 1.
                        If F2 = "" Then
                            F2 = ToolStripComboBox1.Text & "*" & F3
                        Else
                            F2 = F2 & "*" & F3
                        End If
                    Next
                    ' The rebuilt record takes the place of the old one in the joined string,
                    ' using the same "^" joining rule as the other records.
                    If F1 = "" Then
                        F1 = F2
                    Else
                        F1 = F1 & "^" & F2
                    End If
                End If
            Next
            ' The grid is not reloaded after saving, so it keeps exactly the rows that were just
            ' written.
            My.Settings.Исполнительная = F1
            My.Settings.Save()
            DataGridView1.CurrentCell = Nothing
            DataGridView1.ClearSelection()
            Try
                Dim diagText As New ToastForm(rng.Next(2000, 2000), "Команда выполнена УСПЕШНО!!!")
                diagText.Height = rng.Next(100, 100)
                diagText.Show()
            Catch ex As Exception
            End Try

        Catch ex As Exception
        End Try
    End Sub


End Class

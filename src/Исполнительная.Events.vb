Partial Public Class Исполнительная
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Открыть проект: папка тома становится put, ее документы Word - строками DataGridView1 (столбец
    ''' 1 - имя, в Tag путь; 2 - "ИД" с ключевым словом "Исполнительная документация №.." в Tag для
    ''' исполнительных документов; 5 - номер перед именем; 6 - имя без номера).
    ''' </summary>
    Private Sub ToolStripButton18_Click(sender As Object, e As EventArgs) Handles ToolStripButton18.Click
        Using dlg As New FolderBrowserDialog With {.Description = "Папка проекта (тома)"}
            If dlg.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
            put = dlg.SelectedPath
        End Using
        ZAPOLNITPROEKT()
    End Sub

    Public Sub ZAPOLNITPROEKT()
        DataGridView1.Rows.Clear()
        Dim files() As String = IO.Directory.GetFiles(put, "*.docx")
        Array.Sort(files)
        For Each f As String In files
            If f.Contains("~$") Then Continue For
            Dim name As String = IO.Path.GetFileName(f)
            Dim i As Integer = DataGridView1.Rows.Add(False, name)
            DataGridView1(1, i).Tag = f
            Dim parts() As String = IO.Path.GetFileNameWithoutExtension(f).Split(New Char() {"_"c}, 2)
            If parts.Length = 2 AndAlso IsNumeric(parts(0)) Then DataGridView1(5, i).Value = parts(0) : DataGridView1(6, i).Value = parts(1) Else DataGridView1(6, i).Value = IO.Path.GetFileNameWithoutExtension(f)
            Dim wrd As Object = CreateObject("Word.Application")
            Try
                Dim oDoc As Object = wrd.Documents.Open(f, , True)
                Dim kw As String = oDoc.BuiltInDocumentProperties("Keywords").Value
                oDoc.Close(0)
                If kw.StartsWith("Исполнительная документация") Then DataGridView1(2, i).Value = "ИД" : DataGridView1(2, i).Tag = kw
            Catch ex As Exception
            Finally
                wrd.Quit()
            End Try
        Next
        DataGridView1.CurrentCell = Nothing
    End Sub

    ''' <summary>
    ''' Открыть редактор файлов: кнопки "Файл - ВНИЗ / ВВЕРХ" и "Применить / Сохранить" видны, пока
    ''' он открыт; повторное нажатие закрывает его, и список снова читается из папки.
    ''' </summary>
    Private Sub ToolStripButton45_Click(sender As Object, e As EventArgs) Handles ToolStripButton45.Click
        If ToolStripButton45.ToolTipText = "Открыть редактор файлов" Then
            If put = "" Or put = Nothing Then MsgBox("НЕ открыт ПРОЕКТ!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка") : Exit Sub
            REDAKTORFAILOV(True)
        Else
            REDAKTORFAILOV(False)
            ZAPOLNITPROEKT()
        End If
    End Sub

    Private Sub REDAKTORFAILOV(otkryt As Boolean)
        ToolStripButton50.Visible = otkryt
        ToolStripButton51.Visible = otkryt
        ToolStripButton52.Visible = otkryt
        ToolStripButton45.ToolTipText = If(otkryt, "Закрыть редактор файлов", "Открыть редактор файлов")
    End Sub

    ''' <summary>
    ''' Применить / Сохранить: файлы проекта получают номера по порядку строк ("00_Имя.docx", "01_...")
    ''' и редактор закрывается.
    ''' </summary>
    Private Sub ToolStripButton52_Click(sender As Object, e As EventArgs) Handles ToolStripButton52.Click
        Dim n As Integer = DataGridView1.RowCount
        Dim vremya(n - 1) As String
        For i As Integer = 0 To n - 1
            vremya(i) = DataGridView1(1, i).Tag & ".tmp"
            IO.File.Move(DataGridView1(1, i).Tag, vremya(i))
        Next
        For i As Integer = 0 To n - 1
            IO.File.Move(vremya(i), put & "\" & Format(i, "00") & "_" & DataGridView1(6, i).Value & IO.Path.GetExtension(DataGridView1(1, i).Tag))
        Next
        REDAKTORFAILOV(False)
        ZAPOLNITPROEKT()
    End Sub

    Private Sub ToolStripSplitButton2_MouseHover(sender As Object, e As EventArgs) Handles ToolStripSplitButton2.MouseHover, ToolStripSplitButton3.MouseHover, ToolStripSplitButton5.MouseHover
        Try
            DirectCast(sender, ToolStripSplitButton).ShowDropDown()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>Номер первой страницы: только цифры и Backspace.</summary>
    Private Sub ToolStripTextBox1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ToolStripTextBox1.KeyPress
        If Not Char.IsDigit(e.KeyChar) And e.KeyChar <> ChrW(Keys.Back) Then e.Handled = True
    End Sub

    ''' <summary>Файл - ВНИЗ / ВВЕРХ: строка выбранной ячейки меняется местами с соседней.</summary>
    Private Sub ToolStripButton50_Click(sender As Object, e As EventArgs) Handles ToolStripButton50.Click, ToolStripButton51.Click
        With DataGridView1
            If .SelectedCells.Count = 0 Then Exit Sub
            Dim i As Integer = .SelectedCells(0).OwningRow.Index
            Dim j As Integer = i + If(sender Is ToolStripButton50, 1, -1)
            If j < 0 Or j > .Rows.Count - 1 Then Exit Sub
            Dim i2 As Integer = .SelectedCells(0).OwningColumn.Index
            Dim row As DataGridViewRow = .Rows(i)
            .Rows.Remove(row)
            .Rows.Insert(j, row)
            .ClearSelection()
            .Rows(j).Cells(i2).Selected = True
        End With
    End Sub

    ''' <summary>
    ''' ДОБАВИТЬ документ: пункт меню "N. Наименование" добавляет в проект следующим номером документ
    ''' этого наименования (Исполнительная_список.DOKUMENT).
    ''' </summary>
    Private Sub ToolStripMenuItem14_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem14.Click, ToolStripMenuItem16.Click, ToolStripMenuItem23.Click, ToolStripMenuItem26.Click, ToolStripMenuItem30.Click, ToolStripMenuItem31.Click, ToolStripMenuItem34.Click, ToolStripMenuItem36.Click, ToolStripMenuItem37.Click, ToolStripMenuItem38.Click, ToolStripMenuItem39.Click, ToolStripMenuItem40.Click, ToolStripMenuItem41.Click, ToolStripMenuItem42.Click, ToolStripMenuItem43.Click, ToolStripMenuItem44.Click, ToolStripMenuItem45.Click, ToolStripMenuItem46.Click, ToolStripMenuItem47.Click, ToolStripMenuItem48.Click, ToolStripMenuItem49.Click, ToolStripMenuItem50.Click, ToolStripMenuItem51.Click, ToolStripMenuItem52.Click, ToolStripMenuItem53.Click, ToolStripMenuItem54.Click, ToolStripMenuItem55.Click, ToolStripMenuItem56.Click, ToolStripMenuItem58.Click, ToolStripMenuItem59.Click, ToolStripMenuItem60.Click, ToolStripMenuItem61.Click
        If put = "" Or put = Nothing Then MsgBox("НЕ открыт ПРОЕКТ!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка") : Exit Sub
        Dim imya As String = DirectCast(sender, ToolStripMenuItem).Text
        imya = imya.Substring(imya.IndexOf(". ") + 2).Trim
        ' Так их называют список документов и страницы редактора (TabControl3).
        If imya = "Ведомость демонтажа ВЛ" Then imya = "Ведомость демонтированного оборудования ВЛ"
        If imya = "Ведомость документации" Then imya = "Ведомость технической документации"
        If imya = "ПОЛЬЗОВАТЕЛЬСКАЯ ведомость!" Then imya = "Ведомость пользовательская"
        If imya = "Обложка / титульный лист" Then imya = "Обложка"
        If imya = "Ведомость изменений" Then imya = "Ведомость изменений и отступлений"
        If imya = "Ведомость недоделок" Then imya = "Ведомость электромонтажных недоделок"
        If imya = "Паспорт заземляющего контура" Then imya = "Паспорт заземляющего контура ТП"
        If imya = "Протокол испытания кабелей напряжением" Then imya = "Протокол испытания кабеля напряжением"
        If Not Исполнительная_список.DOKUMENT(imya, DataGridView1.RowCount) Then MsgBox("Нет шаблона: " & imya, MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка") : Exit Sub
        ZAPOLNITPROEKT()
    End Sub

    Private Sub ToolStripButton9_Click(sender As Object, e As EventArgs) Handles ToolStripButton9.Click
        SplitContainer1.Panel2Collapsed = Not SplitContainer1.Panel2Collapsed
    End Sub

    ''' <summary>Открыть папку шаблонов (Файлы) или подписей (Form1.Podpisi).</summary>
    Private Sub ToolStripMenuItem32_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem32.Click, ToolStripMenuItem33.Click
        Try
            Process.Start(If(sender Is ToolStripMenuItem32, Application.StartupPath & "\Файлы", Form1.Podpisi))
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>Окно работает с САПР главного окна и раз в секунду смотрит, что открыто в Word (Timer3).</summary>
    Private Sub Исполнительная_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        progIDstr = Form1.progIDstr
        rng = New Random
        Timer3.Start()
    End Sub

    ''' <summary>
    ''' "Обновить файл" в фоне: линии ВЛ (слои блоков опор) и КЛ (слои блоков "Кабельная линия")
    ''' активного чертежа становятся списками линий (DataGridView5, DataGridView50).
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        Dim vl As New List(Of String), kl As New List(Of String)
        For Each ent In Activdoc.ModelSpace
            Try
                If ent.ObjectName = "AcDbBlockReference" Then
                    Dim imena As List(Of String) = If(ent.EffectiveName = "Кабельная линия", kl, If(ent.EffectiveName = "Блок_Опора_Talrivio" Or ent.EffectiveName = "Блок_Опора_Нилед" Or ent.EffectiveName = "Блок_ЛЭП_ПРО_Опора2023", vl, Nothing))
                    If imena IsNot Nothing AndAlso Not imena.Contains(ent.Layer) Then imena.Add(ent.Layer)
                End If
            Catch ex As Exception
            End Try
        Next
        vl.Sort()
        kl.Sort()
        e.Result = {vl, kl}
    End Sub

    Private Sub BackgroundWorker1_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        Try
            ToolStripLabel3.Text = Activdoc.Name
        Catch ex As Exception
            ToolStripLabel3.Text = ""
        End Try
        If e.Error IsNot Nothing Then Exit Sub
        For Each imya In e.Result(0)
            DataGridView5.Rows.Add(False, imya)
            CheckedListBox1.Items.Add(imya)
        Next
        For Each imya In e.Result(1)
            DataGridView50.Rows.Add(False, imya)
            CheckedListBox2.Items.Add(imya)
        Next
    End Sub

    ''' <summary>"Открыть файл" (столбец 3): документ проекта открывается в Word (MSWordPAM).</summary>
    Private Sub DataGridView1_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellClick
        If e.ColumnIndex <> 3 Or e.RowIndex < 0 Then Exit Sub
        Try
            MSWordPAM.Documents.Open(DataGridView1(1, e.RowIndex).Tag)
        Catch ex As Exception
            MSWordPAM = CreateObject("Word.Application")
            MSWordPAM.Documents.Open(DataGridView1(1, e.RowIndex).Tag)
        End Try
        MSWordPAM.Visible = True
        Timer3_Tick(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Раз в секунду: активный документ Word - WordDocPAM; VIBORdoc - номер вкладки его редактора
    ''' (TabControl3, самое длинное название вкладки в имени файла; "Содержание" - у ведомости технической
    ''' документации), видной, пока он открыт; 0 - нет документа.
    ''' </summary>
    Private Sub Timer3_Tick(sender As Object, e As EventArgs) Handles Timer3.Tick
        Dim v As Integer = 0, dlina As Integer = 0
        Try
            WordDocPAM = MSWordPAM.ActiveDocument
            For Each t As TabPage In TabControl3.TabPages
                If WordDocPAM.Name.Contains(t.Text) And t.Text.Length > dlina Then v = TabControl3.TabPages.IndexOf(t) + 1 : dlina = t.Text.Length
            Next
            If WordDocPAM.Name.Contains("Ведомость технической документации") Then v = TabControl3.TabPages.IndexOf(TabPage12) + 1
        Catch ex As Exception
        End Try
        If v <> VIBORdoc Then
            VIBORdoc = v
            SplitContainer3.Visible = v > 0
            If v > 0 Then TabControl3.SelectedIndex = v - 1
        End If
    End Sub

    ''' <summary>
    ''' Правый щелчок по ячейке открывает меню ее столбца (Выделить всё / Снять выделение / Выделить ИД);
    ''' таблица под Mono сама его не показывает.
    ''' </summary>
    Private Sub DataGridView1_CellMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView1.CellMouseClick
        If e.Button <> MouseButtons.Right Or e.ColumnIndex < 0 Or Type.GetType("Mono.Runtime") Is Nothing Then Exit Sub
        DataGridView1.Columns(e.ColumnIndex).ContextMenuStrip?.Show(Cursor.Position)
    End Sub
End Class

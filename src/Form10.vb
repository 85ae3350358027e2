''' <summary>
''' Окно проекта комплекта: папка проекта (put) и ее просмотр, данные штампа для проверки листов
''' (шифр, титул, книга, стадия), рамка, выбранная в CAD для редактора штампа, и опрос файлов проекта
''' (Zapolnenie) для печати, содержания и сборки PDF.
''' </summary>
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Public Class Form10
    Inherits System.Windows.Forms.Form

    Const progIDstr As String = "AutoCAD.Application"
    ''' <summary>Папка открытого проекта; пусто, пока проект не открыт.</summary>
    Public put As String = ""
    ''' <summary>Блок "Рамка", выбранный в CAD; его атрибуты правит Редактирование_штампа.</summary>
    Public ramka As Object

    ''' <summary>
    ''' Опрашивает файлы папки path по порядку имен. Строка DataArray на лист: 0 "л.N", 1 примечание,
    ''' 2 наименование, 3 шифр, 4 вид (1 чертеж, 2 документ), 5 приложение, 6 путь, 7 титул, 8 книга,
    ''' 9 стадия, 10 страница (документ Word: наименование - Comments, шифр - Category; лист PDF - строка
    ''' на страницу: наименование - Title или имя файла, шифр - Subject). Документ Word
    ''' без ключевого слова шаблона (Keywords) и чертеж без рамки попадают в
    ''' ne_word. kolvo - число строк.
    ''' </summary>
    Public Sub Zapolnenie(ByVal path As String, ByRef DataArray(,) As Object, ByRef DataArray1 As Object, ByRef ne_word As String, ByVal progress As ToolStripProgressBar, ByRef kolvo As Integer)
        If DataArray Is Nothing Then ReDim DataArray(200, 10)
        Dim files() As String = System.IO.Directory.GetFiles(path)
        Array.Sort(files)
        kolvo = 0
        progress.Visible = True
        progress.Minimum = 0
        progress.Maximum = files.Length
        progress.Value = 0
        For Each f As String In files
            progress.PerformStep()
            Dim ext As String = System.IO.Path.GetExtension(f).ToLower()
            If f.Contains("~$") Then Continue For
            If ext = ".docx" Or ext = ".doc" Then
                Dim wrd As Object = CreateObject("Word.Application")
                Dim oDoc As Object = Nothing
                Try
                    wrd.Visible = False
                    oDoc = wrd.Documents.Open(f, , True)
                    If oDoc.BuiltInDocumentProperties("Keywords").Value = "" Then
                        ne_word = ne_word + System.IO.Path.GetFileName(f) + vbLf
                    Else
                        DataArray(kolvo, 0) = ""
                        DataArray(kolvo, 1) = ""
                        DataArray(kolvo, 2) = oDoc.BuiltInDocumentProperties("Comments").Value
                        DataArray(kolvo, 3) = oDoc.BuiltInDocumentProperties("Category").Value
                        DataArray(kolvo, 4) = 2
                        DataArray(kolvo, 5) = ""
                        DataArray(kolvo, 6) = f
                        kolvo = kolvo + 1
                    End If
                Catch ex As Exception
                    ne_word = ne_word + System.IO.Path.GetFileName(f) + vbLf
                Finally
                    Try
                        oDoc.Close(0)
                        wrd.Quit()
                    Catch ex As Exception
                    End Try
                End Try
            End If
            If ext = ".pdf" Then
                Dim reader As New iTextSharp.text.pdf.PdfReader(f)
                For p = 1 To reader.NumberOfPages
                    DataArray(kolvo, 0) = "л." + p.ToString
                    DataArray(kolvo, 1) = ""
                    DataArray(kolvo, 2) = If(reader.Info.ContainsKey("Title"), reader.Info("Title"), System.IO.Path.GetFileNameWithoutExtension(f))
                    DataArray(kolvo, 3) = If(reader.Info.ContainsKey("Subject"), reader.Info("Subject"), "")
                    DataArray(kolvo, 4) = 1
                    DataArray(kolvo, 5) = ""
                    DataArray(kolvo, 6) = f
                    DataArray(kolvo, 10) = p.ToString
                    kolvo = kolvo + 1
                Next
                reader.Close()
            End If
            If ext = ".dwg" Then
                Dim n As Integer = kolvo
                Dim cad As Object = CreateObject(progIDstr)
                Dim doc As Object = Nothing
                Try
                    doc = cad.Documents.Open(f, True)
                    For i = 1 To doc.Layouts.Count - 1
                        Dim blk As Object = doc.Layouts.Item(i).Block
                        For v = 0 To blk.Count - 1
                            Dim it As Object = blk.Item(v)
                            If it.ObjectName = "AcDbBlockReference" Then
                                If it.EffectiveName = "Рамка" Then
                                    Dim a As Object = it.GetAttributes
                                    DataArray(kolvo, 0) = "л." + a(26).TextString
                                    DataArray(kolvo, 1) = ""
                                    DataArray(kolvo, 2) = a(0).TextString
                                    DataArray(kolvo, 3) = a(5).TextString
                                    DataArray(kolvo, 4) = 1
                                    DataArray(kolvo, 5) = ""
                                    DataArray(kolvo, 6) = f
                                    DataArray(kolvo, 7) = a(1).TextString
                                    DataArray(kolvo, 8) = a(2).TextString
                                    DataArray(kolvo, 9) = a(4).TextString
                                    DataArray(kolvo, 10) = a(6).TextString
                                    kolvo = kolvo + 1
                                End If
                            End If
                        Next
                    Next
                Catch ex As Exception
                Finally
                    Try
                        doc.Close(False)
                    Catch ex As Exception
                    End Try
                End Try
                If kolvo = n Then ne_word = ne_word + System.IO.Path.GetFileName(f) + vbLf
            End If
        Next
        progress.Visible = False
    End Sub

    ' Открыть проект: выбор папки, ее показ в WebBrowser1.
    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        Using dlg As New FolderBrowserDialog()
            dlg.Description = "Папка проекта"
            If dlg.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
            put = dlg.SelectedPath
        End Using
        Me.Text = "Проект: " + put
        WebBrowser1.Navigate(put)
    End Sub

    ''' <summary>Сборка PDF: a window whose list was built from another folder (ToolStripLabel2) lists the project opened now.</summary>
    Private Sub ToolStripButton2_Click(sender As Object, e As EventArgs) Handles ToolStripButton2.Click
        Form40.Show()
        If Form40.ToolStripLabel2.Text <> put Then Form40.ZAPOLNIT()
    End Sub

    Private Sub ToolStripButton3_Click(sender As Object, e As EventArgs) Handles ToolStripButton3.Click
        Печать.Show()
    End Sub

    Private Sub ToolStripButton4_Click(sender As Object, e As EventArgs) Handles ToolStripButton4.Click
        Содержание.Show()
    End Sub

    ''' <summary>Справка по страницам окна: создать, документы, рабочие чертежи, приложения, штамп.</summary>
    Private Sub ToolStripButton6_Click(sender As Object, e As EventArgs) Handles ToolStripButton6.Click
        Form20.Show()
    End Sub

    ''' <summary>
    ''' Выбор рамки в CAD: ее атрибуты переносятся в поля редактора штампа, который затем открывается
    ''' вместо этого окна.
    ''' </summary>
    Private Sub ToolStripButton5_Click(sender As Object, e As EventArgs) Handles ToolStripButton5.Click
        Dim pt As Object = Nothing
        Dim doc As Object = Nothing
        Try
            doc = CreateObject(progIDstr).ActiveDocument
            doc.Utility.GetEntity(ramka, pt, "Выбери рамку: ")
        Catch ex As Exception
            Ошибка.Show()
            Ошибка.RichTextBox1.Text = "Рамка не выбрана!!!"
            Exit Sub
        End Try
        Dim a As Object = ramka.GetAttributes()
        Dim f As Редактирование_штампа = Редактирование_штампа
        f.TextBox39.Text = a(0).TextString
        f.RichTextBox2.Text = a(1).TextString
        f.RichTextBox3.Text = a(2).TextString
        f.RichTextBox4.Text = a(3).TextString
        f.ComboBox23.Text = a(4).TextString
        f.TextBox37.Text = a(5).TextString
        f.TextBox38.Text = a(6).TextString
        f.TextBox1.Text = a(26).TextString
        ' The sheet count "3 12" as the editor writes it from its two boxes.
        Dim listov() As String = (a(27).TextString & " ").Split({" "c}, 2)
        f.TextBox27.Text = listov(0) : f.TextBox42.Text = listov(1).Trim()
        Dim fam() As ComboBox = {f.ComboBox22, f.ComboBox21, f.ComboBox20, f.ComboBox19, f.ComboBox18, f.ComboBox17}
        Dim dol() As ComboBox = {f.ComboBox1, f.ComboBox2, f.ComboBox3, f.ComboBox4, f.ComboBox5, f.ComboBox6}
        Dim dat() As TextBox = {f.TextBox31, f.TextBox30, f.TextBox29, f.TextBox28, f.TextBox33, f.TextBox32}
        For k = 0 To 5
            fam(k).Text = a(7 + k).TextString
            dol(k).Text = a(13 + k).TextString
            dat(k).Text = a(19 + k).TextString
        Next
        ' The change rows from the table that "Записать в рамку" fills (the first table on the frame's
        ' layers; a two-row table holds the last two rows), so writing the stamp again keeps them.
        Dim izm(,) As TextBox = {{f.TextBox2, f.TextBox14, f.TextBox21, f.TextBox10, Nothing, f.TextBox25}, {f.TextBox3, f.TextBox15, f.TextBox20, f.TextBox9, Nothing, f.TextBox24},
            {f.TextBox4, f.TextBox16, f.TextBox19, f.TextBox8, Nothing, f.TextBox23}, {f.TextBox5, f.TextBox17, f.TextBox18, f.TextBox6, Nothing, f.TextBox22}}
        Dim ms As Object = If(doc.ActiveSpace = 1, doc.ModelSpace, doc.PaperSpace)
        For ii = 0 To ms.Count - 1
            Dim t As Object = ms.Item(ii)
            If t.ObjectName = "AcDbTable" AndAlso (t.Layer = "ОКЛ_Рамка" Or t.Layer = "ОКЛ_Надписи" Or t.Layer = "0") Then
                If t.Columns = 6 And (t.Rows = 4 Or t.Rows = 2) Then
                    For r = 0 To t.Rows - 1
                        For c = 0 To 5
                            If izm(r + 4 - t.Rows, c) IsNot Nothing Then izm(r + 4 - t.Rows, c).Text = t.GetText(r, c)
                        Next
                    Next
                End If
                Exit For
            End If
        Next
        Me.Hide()
        f.Show()
    End Sub
End Class

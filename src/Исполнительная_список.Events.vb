Partial Public Class Исполнительная_список
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' СФОРМИРОВАТЬ: каждый документ списка по порядку становится файлом проекта (DOKUMENT) со следующим
    ''' за документами проекта номером; документы без шаблона называются в сообщении; список проекта обновляется.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If Исполнительная.put = "" Or Исполнительная.put = Nothing Then MsgBox("НЕ открыт ПРОЕКТ!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка") : Exit Sub
        Dim net As String = ""
        For j As Integer = 0 To DataGridView1.RowCount - 1
            If Not DOKUMENT(DataGridView1.Item(1, j).Value, Исполнительная.DataGridView1.RowCount + j) Then net = net & DataGridView1.Item(1, j).Value & vbLf
        Next
        Исполнительная.ZAPOLNITPROEKT()
        If net <> "" Then MsgBox("Нет шаблонов:" & vbLf & net, MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
        Close()
    End Sub

    ''' <summary>
    ''' Документ imya становится файлом "NN_imya.docx" (NN - nomer, с 00) в папке проекта
    ''' Исполнительная.put: копией шаблона Файлы\*.docx, чье имя дольше всех входит в imya, с ключевым
    ''' словом "Исполнительная документация №NN". False, если шаблона нет.
    ''' </summary>
    Public Function DOKUMENT(imya As String, nomer As Integer) As Boolean
        Dim shablon As String = ""
        For Each s As String In IO.Directory.GetFiles(Application.StartupPath & "\Файлы", "*.docx")
            Dim n As String = IO.Path.GetFileNameWithoutExtension(s)
            If imya.Contains(n) And n.Length > IO.Path.GetFileNameWithoutExtension(shablon).Length Then shablon = s
        Next
        If shablon = "" Then Return False
        Dim fail As String = Исполнительная.put & "\" & Format(nomer, "00") & "_" & imya & ".docx"
        IO.File.Copy(shablon, fail, True)
        Dim wrd As Object = CreateObject("Word.Application")
        Try
            Dim oDoc As Object = wrd.Documents.Open(fail)
            oDoc.BuiltInDocumentProperties("Keywords").Value = "Исполнительная документация №" & Format(nomer, "00")
            oDoc.Save()
            oDoc.Close(0)
        Finally
            wrd.Quit()
        End Try
        Return True
    End Function
End Class

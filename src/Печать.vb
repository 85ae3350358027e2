Partial Public Class Печать
    Inherits System.Windows.Forms.Form

    Const progIDstr As String = "AutoCAD.Application"

    ''' <summary>
    ''' Подключить проект: список листов строится прямо по папке проекта, без временной копии.
    ''' </summary>
    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        If Form10.put = "" Or Form10.put = Nothing Then
            Ошибка.Show()
            Ошибка.RichTextBox1.Text = "НЕ открыт проект!!!"
            Exit Sub
        End If
        Dim masiv(200, 3, 1) As Object
        Dim ne_word As String = ""
        kolvo = 0
        DataGridView2.Visible = True
        DataGridView2.Rows.Clear()
        Form10.Zapolnenie(Form10.put, DataArray, masiv, ne_word, ToolStripProgressBar1, kolvo)
        DataGridView2.RowCount = kolvo
        For i = 0 To kolvo - 1
            DataGridView2.Item(1, i).Value = DataArray(i, 3) + " " + DataArray(i, 0) + " (" + DataArray(i, 2) + ")"
        Next
        If ne_word <> "" Then
            Предупреждение.Show()
            Предупреждение.RichTextBox1.Text = "НЕ ШАБЛОНЫ:" + vbLf + ne_word + "Печатай сам!!!"
        End If
    End Sub

    ''' <summary>
    ''' Печать проекта: каждая строка, отмеченная "Печать", выводится так же, как по щелчку в столбце 5.
    ''' </summary>
    Private Sub ToolStripButton2_Click(sender As Object, e As EventArgs) Handles ToolStripButton2.Click
        For Each row As DataGridViewRow In DataGridView2.Rows
            If row.Cells(5).Value = "Печать" Then
                DataGridView2.CurrentCell = row.Cells(5)
                DataGridView2_CellContentClick(DataGridView2, New DataGridViewCellEventArgs(5, row.Index))
            End If
        Next
    End Sub

    ''' <summary>
    ''' Выводит окно p1-p2 листа layoutIndex чертежа doc на устройство sLayout: "DWG To PDF" пишет
    ''' файл folder\name.pdf, остальные печатают Ct экземпляров. Устройство, на котором вывод не
    ''' удался, дописывается в errors.
    ''' </summary>
    Private Sub GeneratePDFForPLCLab1(doc As Object, p1() As Double, p2() As Double, layoutIndex As Integer, name As String, folder As String, ByRef errors As String, sLayout As String, Ct As Integer)
        Try
            Dim lay As Object = doc.Layouts.Item(layoutIndex)
            doc.ActiveLayout = lay
            lay.ConfigName = sLayout
            lay.SetWindowToPlot(p1, p2)
            lay.PlotType = 4
            If sLayout = "DWG To PDF" Then
                If Not doc.Plot.PlotToFile(folder + "\" + name + ".pdf", sLayout) Then Throw New Exception(sLayout)
            Else
                doc.Plot.NumberOfCopies = Math.Max(Ct, 1)
                If Not doc.Plot.PlotToDevice(sLayout) Then Throw New Exception(sLayout)
            End If
        Catch ex As Exception
            If Not errors.Contains(sLayout) Then errors = errors + sLayout + vbLf
        End Try
    End Sub

    ''' <summary>
    ''' Правый щелчок по ячейке открывает меню ее столбца (отметка, принтер, подписи, количество);
    ''' таблица под Mono сама его не показывает.
    ''' </summary>
    Private Sub DataGridView2_CellMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView2.CellMouseClick
        If e.Button <> MouseButtons.Right Or e.ColumnIndex < 0 Or Type.GetType("Mono.Runtime") Is Nothing Then Exit Sub
        DataGridView2.Columns(e.ColumnIndex).ContextMenuStrip?.Show(Cursor.Position)
    End Sub
End Class

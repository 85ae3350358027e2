' The cable project window (Кабель_проект2): "Открыть спецификацию" on a laying method of the
' chosen variant opens its trench in the trench editor and tells the user that the command is done.
Public Class CableProjectSpecificationTests

    <Fact>
    Public Sub OpenSpecificationOpensTrenchAndTellsDone()
        Dim t As DataTable = TELREVAN.My.MyProject.Forms.Кабель_основная.Database1DataSet1.Tables("Траншея")
        t.Clear()
        Dim row = t.NewRow()
        For c = 1 To t.Columns.Count - 1
            If t.Columns(c).DataType Is GetType(String) Then row(c) = ""
        Next
        row(0) = 0 : row(1) = "Т-1" : row(2) = "Открытая траншея"
        t.Rows.Add(row)
        Dim p As New TELREVAN.Кабель_проект2()
        Dim ed = TELREVAN.My.MyProject.Forms.Редактор_траншеи
        Try
            p.DataGridView4.Rows.Add("Открытая траншея", "Т-1")
            p.DataGridView4.CurrentCell = p.DataGridView4(1, 0)
            p.ToolStripMenuItem7.PerformClick()
            Assert.Equal("Т-1", ed.ComboBox1.Text)
            Dim toast = Application.OpenForms.OfType(Of TELREVAN.ToastForm)().Single()
            Assert.Equal("Команда выполнена успешно!!!", toast.Label1.Text)
            toast.Close()
        Finally
            ed.Close()
            p.Dispose()
        End Try
    End Sub
End Class

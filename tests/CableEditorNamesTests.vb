Imports System.Reflection

' A line named in the route editor's "Наименование" window for an element that had none is
' written as the cable window's correction writes it (name*length), so "Длина трассы КЛ" with that
' line chosen in "2. Наименование линий/цепей" reads it and reports the route's length.
Public Class CableEditorNamesTests
    <Fact>
    Public Sub LineNamedInEditorIsCountedInRouteLength()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ru-RU")
        Dim ed = TELREVAN.My.MyProject.Forms.Кабель_редактор
        Try
            ed.Show()
            Dim g As DataGridView = ed.DataGridView1
            ed.koff = 1
            g.RowCount = 1
            g(1, 0).Value = True : g(3, 0).Value = "1" : g(4, 0).Value = "KL1" : g(6, 0).Value = "Кабельная линия"
            g(8, 0).Value = "100,00" : g(18, 0).Value = "" : g(24, 0).Value = ""
            ed.koff = 0
            g.CurrentCell = g(5, 0)
            GetType(DataGridView).GetMethod("OnCellClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(g, {New DataGridViewCellEventArgs(5, 0)})
            Dim names = TELREVAN.My.MyProject.Forms.Кабель_редактор1
            names.DataGridView100.Rows.Add(False, "C1")
            names.Button1.PerformClick()
            ed.koff = 1
            For Each c As ComboBox In {ed.ComboBox1, ed.ComboBox2, ed.ComboBox4}
                c.Items.Clear()
                c.Items.Add("!Все")
                c.SelectedIndex = 0
            Next
            ed.ComboBox2.Items.Add("C1")
            ed.koff = 0
            ed.ComboBox2.SelectedIndex = 1
            Dim text As String = ""
            Using t As New Timer With {.Interval = 200}
                AddHandler t.Tick, Sub()
                                       For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
                                           If f.GetType().Name <> "MessageBoxForm" Then Continue For
                                           text = CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f))
                                           f.Close()
                                       Next
                                   End Sub
                t.Start()
                ed.ToolStripButton14.PerformClick()
            End Using
            Assert.Contains("Общая длина трассы (уст.), м - " & Format(100, "0.0"), text)
        Finally
            ed.Dispose()
        End Try
    End Sub
End Class

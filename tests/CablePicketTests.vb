' "Расставить пикеты" of the cable window takes the choice of the pickets dialog (Пикет) and
' marks the chosen line with the cable template's blocks "Пикет" (every 100 m) and "Пикетаж".
Public Class CablePicketTests
    <Fact>
    Public Sub PicketsMarkTheCableLine()
        Dim папка As String = Path.GetDirectoryName(GetType(CablePicketTests).Assembly.Location)
        AppDomain.CurrentDomain.SetData("DataDirectory", папка)
        Dim k = TELREVAN.My.MyProject.Forms.Кабель_основная
        Dim app As Object = TELREVAN.Marshal.GetActiveObject("AutoCAD.Application")
        Dim doc As Object = app.Documents.Open(Path.Combine(папка, "Файлы", "Шаблон_кабель.dwg"), True)
        app.ActiveDocument = doc
        k.Show()
        k.progIDstr = "AutoCAD.Application"
        k.TextBox1.Text = "KL1"
        k.ComboBox1.SelectedIndex = 0
        MainWindowTests.WithPicks({"0,0", "250,0", ""}, Sub() k.ToolStripButton4.PerformClick())
        TELREVAN.My.MyProject.Forms.Кабель_меню.Close()
        k.TabControl1.SelectedIndex = 2
        k.ComboBox6.Items.Add("KL1")
        k.ComboBox6.SelectedIndex = 0
        Dim messages As New List(Of String)
        Using answer As New Timer With {.Interval = 300}
            AddHandler answer.Tick, Sub()
                                        For Each dialog As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f.Modal).ToList()
                                            If TypeOf dialog Is TELREVAN.Пикет Then
                                                dialog.AcceptButton.PerformClick()
                                            Else
                                                messages.Add(dialog.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(dialog))
                                                dialog.DialogResult = DialogResult.OK
                                            End If
                                        Next
                                    End Sub
            answer.Start()
            k.ToolStripMenuItem7.PerformClick()
        End Using
        Dim marks = Function(name As String) CType(doc.ModelSpace, IEnumerable).Cast(Of Object)().Where(Function(e) e.ObjectName = "AcDbBlockReference" AndAlso e.Name = name).Select(Function(e) CStr(e.InsertionPoint(0)) & " " & e.GetAttributes()(0).TextString).ToArray()
        Assert.Equal({"0 ПК0", "100 ПК1", "200 ПК2"}, marks("Пикет"))
        Assert.Equal({"Команда выполнена УСПЕШНО!!!"}, messages)
    End Sub
End Class

' The database editor (Редактор_БАЗЫ) tells the user that its "4. Добавить новые Стойки!" is done.
Public Class CatalogueNewPostsToastTests

    <Fact>
    Public Sub AddingNewPostsTellsDone()
        Dim ed As New TELREVAN.Редактор_БАЗЫ()
        Using answer As New Timer() With {.Interval = 300}
            AddHandler answer.Tick, Sub()
                                        For Each dialog As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f.Modal).ToList()
                                            dialog.DialogResult = DialogResult.Yes
                                        Next
                                    End Sub
            answer.Start()
            ed.ToolStripMenuItem4.PerformClick()
        End Using
        Dim toast = Application.OpenForms.OfType(Of TELREVAN.ToastForm)().Single()
        Assert.Equal("Стойки добавлена!!!", toast.Label1.Text)
        toast.Close()
        ed.Dispose()
    End Sub
End Class

' On the main window's "Корректировка", the "Стойка" page of a subscriber branch's pole: the power
' and cos φ typed there reach the pole when "Применить" is pressed.
Public Class BranchPolePageApplyTests

    <Fact>
    Public Sub ApplyWritesPowerAndCosToThePole()
        Dim papka As String = Path.GetDirectoryName(GetType(BranchPolePageApplyTests).Assembly.Location)
        TELREVAN.My.MySettings.Default.ПутьБД = Path.Combine(papka, "База")
        Dim start As New TELREVAN.Первоначальная()
        start.Show()
        Application.DoEvents()
        Dim doc As Object = TELREVAN.Marshal2.GetActiveObject("AutoCAD.Application").Documents.Open(Path.Combine(papka, "Файлы", "Шаблон файла ВЛ.dwg"))
        Dim main As TELREVAN.Form1 = TELREVAN.My.MyProject.Forms.Form1
        main.ComboBox1.Text = "ВЛИ 0,4кВ СИП"
        main.DataGridView2(0, 0).Value = "СИП-2 3х35+1х54,6"
        main.TextBox1.Text = "VL1" : main.ПрефОоры.Text = "N-" : main.НомОпоры.Text = "1"
        main.ComboBox19.Text = "трос"
        MainWindowTests.WithPicks({"0,0", "100,0", "200,0", ""}, Sub() main.ToolStripButton4.PerformClick())
        TELREVAN.My.MyProject.Forms.Меню.Hide()
        Dim poles = Function() CType(doc.ModelSpace, IEnumerable).Cast(Of Object).Where(Function(o) o.ObjectName = "AcDbBlockReference" AndAlso o.Name = "Блок_Опора_Нилед").ToList()
        Dim line = poles()
        ' "Ответвление" from the first pole, three-phase, its questions answered as the user does.
        Using answer As New Timer() With {.Interval = 200}
            AddHandler answer.Tick, Sub()
                                        For Each okno As Form In Application.OpenForms.Cast(Of Form).Where(Function(o) o.Visible AndAlso o.Modal).ToList()
                                            If okno.GetType().Name <> "MessageBoxForm" Then CType(okno.AcceptButton, Button).PerformClick() : Continue For
                                            Dim tekst As String = okno.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(okno)
                                            okno.DialogResult = If(tekst.StartsWith("ПОСТРОИТЬ"), DialogResult.No, DialogResult.Yes)
                                        Next
                                    End Sub
            answer.Start()
            MainWindowTests.WithPicks({line.First().Handle, "0,-50", ""}, Sub() main.ToolStripButton10.PerformClick())
        End Using
        Dim branch = poles().Except(line).Single()
        main.TabControl1.SelectedIndex = 1 : main.Obhandle = ""
        MainWindowTests.WithPicks({"PICKFIRST " & branch.Handle}, Sub() GetType(TELREVAN.Form1).GetMethod("Timer1_Tick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(main, {Nothing, EventArgs.Empty}))
        main.TextBox18.Text = "22" : main.TextBox19.Text = "0,95"
        main.Button12.PerformClick()
        Assert.Equal({"22 (3ф.);1", "0,95"}, {CStr(branch.GetAttributes()(10).TextString), CStr(branch.GetAttributes()(12).TextString)})
    End Sub
End Class

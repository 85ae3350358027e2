' The coupling variant chosen on the cable window's "Муфта" page gives the coupling its length and width,
' transposition well, callout prefix and count of couplings from its record, as the route
' editor's coupling dialog takes them; the coupling built carries them.
Public Class CableCouplingVariantTests
    <Fact>
    Public Sub ChosenVariantSizesTheCoupling()
        Dim папка As String = Path.GetDirectoryName(GetType(CableCouplingVariantTests).Assembly.Location)
        AppDomain.CurrentDomain.SetData("DataDirectory", папка)
        Dim app As Object = TELREVAN.Marshal.GetActiveObject("AutoCAD.Application")
        Dim doc As Object = app.Documents.Open(Path.Combine(папка, "Файлы", "Шаблон_кабель.dwg"), True)
        app.ActiveDocument = doc
        TELREVAN.My.MyProject.Forms.Кабель_основная = Nothing
        Dim k = TELREVAN.My.MyProject.Forms.Кабель_основная
        Try
            k.Show()
            k.progIDstr = "AutoCAD.Application"
            Dim ds As DataSet = k.Database1DataSet1
            Dim r = ds.Tables("Траншея").NewRow()
            r(0) = 99 : r(1) = "МТ 2 шт." : r(2) = "Муфта" : r(3) = "СМ 1кВ ЗаводМуфт*1*2*шт.*Монтаж*1**Муфта**" : r(5) = "2,5^1,2^5^1^МТ-^1,2^1^0,1^2"
            ds.Tables("Траншея").Rows.Add(r)
            k.TextBox1M.Text = "KV2"
            k.TextBox2M.Text = "2-"
            k.ComboBox9.SelectedItem = "МТ 2 шт."
            Assert.Equal({"2,5", "1,2", "МТ-", "True"}, {k.TextBox25.Text, k.TextBox24.Text, k.TextBox22.Text, CStr(k.CheckBox14.Checked)})
            k.ComboBox1.SelectedIndex = 0
            MainWindowTests.WithPicks({"0,0", "50,0", ""}, Sub() k.ToolStripButton2.PerformClick())
            TELREVAN.My.MyProject.Forms.Кабель_меню.Close()
            Dim муфта = CType(doc.ModelSpace, IEnumerable).Cast(Of Object)().First(Function(e) e.ObjectName = "AcDbBlockReference" AndAlso e.EffectiveName = "Муфта")
            Assert.Equal({"МТ-1", "000x2", "2,5", "1,2", "С колодцем"},
                         {муфта.GetAttributes()(5).TextString, муфта.GetAttributes()(8).TextString, CStr(муфта.GetDynamicBlockProperties()(44).Value),
                          CStr(муфта.GetDynamicBlockProperties()(42).Value), CStr(муфта.GetDynamicBlockProperties()(58).Value)})
        Finally
            k.Dispose()
            doc.Close(False)
        End Try
    End Sub

    ' A coupling inserted by hand from the template, its naming attribute still empty, is read on
    ' the element page as one with no variant chosen.
    <Fact>
    Public Sub HandInsertedCouplingReadsAsNoVariant()
        Dim папка As String = Path.GetDirectoryName(GetType(CableCouplingVariantTests).Assembly.Location)
        AppDomain.CurrentDomain.SetData("DataDirectory", папка)
        Dim app As Object = TELREVAN.Marshal.GetActiveObject("AutoCAD.Application")
        Dim doc As Object = app.Documents.Open(Path.Combine(папка, "Файлы", "Шаблон_кабель.dwg"), True)
        app.ActiveDocument = doc
        TELREVAN.My.MyProject.Forms.Кабель_основная = Nothing
        Dim k = TELREVAN.My.MyProject.Forms.Кабель_основная
        Try
            k.Show()
            k.progIDstr = "AutoCAD.Application"
            Dim муфта As Object = doc.ModelSpace.InsertBlock(New Double() {0, 0, 0}, "Муфта", 1, 1, 1, 0)
            k.TabControl1.SelectedIndex = 1
            MainWindowTests.WithPicks({"PICKFIRST " & CStr(муфта.Handle)},
                Sub()
                    Dim limit = DateTime.Now.AddSeconds(10)
                    While k.GroupBox21.Text <> "Не выбран вариант!!!" AndAlso DateTime.Now < limit
                        Application.DoEvents()
                        Threading.Thread.Sleep(20)
                    End While
                End Sub)
            Assert.Equal("Не выбран вариант!!!", k.GroupBox21.Text)
        Finally
            k.Dispose()
            doc.Close(False)
        End Try
    End Sub
End Class

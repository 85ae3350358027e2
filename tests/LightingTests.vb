Imports System.Reflection

' Equipment and loads on the poles of the pole list (Опора), through the program's own
' forms, which write into the default instance of Опора as in the program.
Public Class LightingTests
    Private Shared Function Форма(name As String) As Object
        Dim my As Type = GetType(TELREVAN.Опора).Assembly.GetType("TELREVAN.My.MyProject")
        Dim forms As Object = my.GetProperty("Forms", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing)
        Return forms.GetType().GetProperty(name).GetValue(forms)
    End Function

    ' Answers the program's next message box with Yes, as a user at the screen would.
    Private Shared Sub ОтветитьДа()
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
                                   For Each b In f.Controls.OfType(Of Button)()
                                       If b.Text.Replace("&", "") = "Yes" Then
                                           t.Stop()
                                           b.PerformClick()
                                           Exit Sub
                                       End If
                                   Next
                               Next
                           End Sub
        t.Start()
    End Sub

    ' A ticked item of the pole's specification is added to the pole as equipment, with the
    ' ticked column's number, and the pole shows it as added.
    <Fact>
    Public Sub TickedEquipmentIsAddedToPole()
        Dim опора As TELREVAN.Опора = Форма("Опора")
        опора.DataGridView1.Rows.Clear()
        опора.DataGridView1.Rows.Add()
        опора.DataGridView1(15, 0).Value = "[2]Зажим*5^Изолятор*3"
        опора.DataGridView1(16, 0).Value = ""
        Dim f As New TELREVAN.Оборудование1 With {.stroka = 0}
        f.Show()
        f.DataGridView1.Rows.Add("Зажим", True)
        ОтветитьДа()
        f.Button2.PerformClick()
        Assert.Equal("[2]Зажим;1*5", опора.DataGridView1(16, 0).Value)
        Assert.Equal("Добавлено", опора.DataGridView1(6, 0).Value)
    End Sub

    ' The loads of each pole are packed as "P*cos" into column 7 of the pole list; a row with
    ' nothing filled stores an empty string.
    <Fact>
    Public Sub LoadsArePackedIntoPoleList()
        Dim опора As TELREVAN.Опора = Форма("Опора")
        опора.DataGridView1.Rows.Clear()
        опора.DataGridView1.Rows.Add(2)
        Dim f As New TELREVAN.Опора_нагрузка
        f.Show()
        f.DataGridView1.Rows.Add("П1", "12,5", "0,9")
        f.DataGridView1.Rows.Add("П2", "", "")
        f.Button2.PerformClick()
        Assert.Equal("12,5*0,9", опора.DataGridView1(7, 0).Value)
        Assert.Equal("", опора.DataGridView1(7, 1).Value)
    End Sub

    ' The metering-node window lists the variants kept in the settings, one row each with its
    ' counts of three- and one-phase subscribers.
    ' The metering node is opened from the main window's "Ведомости" list. Under Mono a split
    ' button's arrow opens its list only while the button lies on the first row of its strip.
    <Fact>
    Public Sub StatementListsLieOnFirstRowOfStrip()
        Using main As New TELREVAN.Form1()
            main.PerformLayout()
            For Each b In New ToolStripSplitButton() {main.ToolStripSplitButton1, main.ToolStripSplitButton2, main.ToolStripSplitButton3}
                Assert.True(b.Bounds.Top < b.Height, b.Text)
            Next
        End Using
    End Sub

    <Fact>
    Public Sub MeteringNodeListsSavedVariants()
        TELREVAN.My.MySettings.Default.Абонент = "Узел №1*2*0*Т1^Узел №2*0*3*"
        Using f As New TELREVAN.Спецификация_абонент()
            f.Show()
            Assert.Equal(2, f.DataGridView5.RowCount)
            Assert.Equal("Узел №2", f.DataGridView5.Item(1, 1).Value)
            Assert.Equal("0", f.DataGridView5.Item(2, 1).Value)
            Assert.Equal("3", f.DataGridView5.Item(3, 1).Value)
            Assert.Equal("Т1", f.DataGridView5.Item(4, 0).Value)
        End Using
    End Sub

    ' A pole block of another author's route, on its own layer, with its number and mark.
    Private Shared Function ЧужаяОпора(handle As String, x As Integer, number As String, mark As String) As String
        Return "ENTITY" & vbTab & handle & vbTab & "AcDbBlockReference" & vbTab & "*Model_Space" & vbTab & "Layer=Чужие" & vbTab &
            "Name=Опора_чужая" & vbTab & "InsertionPoint=" & x & ",0,0" & vbLf & vbTab & "ATTRIB" & vbTab & "НОМЕР" & vbTab & number & vbLf &
            vbTab & "ATTRIB" & vbTab & "МАРКА" & vbTab & mark & vbLf
    End Function

    ' A foreign route is read from the poles picked in the drawing: every pole with its handle,
    ' each kind of block once with its first two attributes offered as number and mark, each layer once.
    <Fact>
    Public Sub ForeignRouteListsPickedPoles()
        TELREVAN.My.MyProject.Forms.Form1.progIDstr = "AutoCAD.Application"
        ProfilesTests.OpenDrawing(ЧужаяОпора("F1", 0, "1", "П10") & ЧужаяОпора("F2", 50, "2", "П10"))
        ProfilesTests.Picks("F1 F2")
        Dim f = TELREVAN.My.MyProject.Forms.Чужая_трасса
        f.Show()
        ProfilesTests.Answering(Sub() f.ToolStripButton1.PerformClick())
        Assert.Equal(2, f.DataGridView1.RowCount)
        Assert.Equal("F2", f.DataGridView1.Item(5, 1).Value)
        Assert.Equal(1, f.DataGridView2.RowCount)
        Assert.Equal("0", f.DataGridView2.Item(4, 0).Value)
        Assert.Equal("1", f.DataGridView2.Item(5, 0).Value)
        Assert.Equal(1, f.DataGridView3.RowCount)
        Assert.Equal("Чужие", f.DataGridView3.Item(1, 0).Value)
    End Sub

    ' Splitting a part removes the points strictly between its ends with their blocks in the
    ' drawing; a point fixed in the point editor stays.
    <Fact>
    Public Sub SplitKeepsFixedPoint()
        TELREVAN.My.MyProject.Forms.Form1.progIDstr = "AutoCAD.Application"
        Dim drawing As String = ""
        For i = 1 To 4
            drawing &= "ENTITY" & vbTab & "B" & i & vbTab & "AcDbBlockReference" & vbTab & "*Model_Space" & vbTab & "Layer=0" & vbTab &
                "Name=Промежуточная точка" & vbTab & "InsertionPoint=" & (30 * i) & ",0,0" & vbLf
        Next
        Dim osv = TELREVAN.My.MyProject.Forms.Освещение
        osv.Activdoc = ProfilesTests.OpenDrawing(drawing)
        For i = 1 To 4
            osv.DataGridView1.Rows.Add(Nothing, CStr(i), "П10")
            osv.DataGridView1.Item(1, i - 1).Tag = "B" & i
        Next
        Using ed As New TELREVAN.Освещение_Редактор()
            ed.ComboBox1.Items.AddRange({"2", "3"})
            ed.ComboBox1.SelectedIndex = 0
            ed.Show()
            ed.Button1.PerformClick()
        End Using
        Dim f = TELREVAN.My.MyProject.Forms.Освещение_разбить
        f.ComboBox1.Items.AddRange({"1", "2", "3", "4"})
        f.ComboBox2.Items.AddRange({"1", "2", "3", "4"})
        f.ComboBox1.SelectedIndex = 0
        f.ComboBox2.SelectedIndex = 3
        f.Show()
        ProfilesTests.Answering(Sub() f.Button1.PerformClick())
        Assert.Equal({"1", "2", "4"}, osv.DataGridView1.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(1).Value)).ToArray)
        Assert.ThrowsAny(Of Exception)(Function() osv.Activdoc.HandleToObject("B3"))
        Assert.Equal("B2", osv.Activdoc.HandleToObject("B2").Handle)
    End Sub

    ' Lighting laid out on a polyline picked near its far end is numbered from that end; each
    ' point is a "Промежуточная точка" block on its own layer, numbered, with the main window's pole mark.
    <Fact>
    Public Sub LayoutNumbersPointsFromPickedEnd()
        Dim main = TELREVAN.My.MyProject.Forms.Form1
        main.progIDstr = "AutoCAD.Application"
        main.МаркаОпоры.Text = "НП"
        Dim doc As Object = ProfilesTests.OpenDrawing("BLOCK" & vbTab & "Промежуточная точка" & vbLf & vbTab & "ATTDEF" & vbTab & "НОМЕР" & vbTab & "0" & vbLf &
            "ENTITY" & vbTab & "C1" & vbTab & "AcDbPolyline" & vbTab & "*Model_Space" & vbTab & "Layer=0" & vbTab & "Coordinates=0,0,90,0" & vbLf)
        ProfilesTests.Picks("C1 88,1")
        Dim osv = TELREVAN.My.MyProject.Forms.Освещение
        osv.Show()
        ProfilesTests.Answering(Sub() osv.ToolStripButton1.PerformClick())
        Assert.Equal(4, osv.DataGridView1.RowCount)
        Assert.Equal({90.0, 60.0, 30.0, 0.0}, Enumerable.Range(0, 4).Select(Function(i) CDbl(doc.HandleToObject(osv.DataGridView1.Item(1, i).Tag).InsertionPoint(0))).ToArray())
        Dim first As Object = doc.HandleToObject(osv.DataGridView1.Item(1, 0).Tag)
        Assert.Equal(90.0, CDbl(first.InsertionPoint(0)))
        Assert.Equal("1", first.GetAttributes()(0).TextString)
        Assert.Equal("Блок_промежуточная точка", first.Layer)
        Assert.Equal("НП", osv.DataGridView1.Item(2, 0).Value)
    End Sub
End Class

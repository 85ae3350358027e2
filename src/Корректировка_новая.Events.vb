Partial Public Class Корректировка_новая

    ' The variants of a 2023 pole's stand (field 26, visibility in dynamic property 5): plain, with
    ' the wire leader, and the pole alone, row by row as the routines above pair them.
    Private Shared ReadOnly VidyOpory(,) As String = {
        {"1. Стойка", "8. Стойка (выноска)", "5. Стойка (только опора)"},
        {"2. Стойка + 1 подкос", "9. Стойка + 1 подкос (выноска)", "6. Стойка + 1 подкос (только опора)"},
        {"3. Стойка + 2 подкоса", "10. Стойка + 2 подкоса (выноска)", "7. Стойка + 2 подкоса (только опора)"},
        {"12. Существующая стойка", "15. Существующая стойка (выноска)", "18. Существующая стойка (только опора)"},
        {"13. Существующая стойка + 1 подкос", "16. Существующая стойка + 1 подкос (выноска)", "19. Существующая стойка + 1 подкос (только опора)"},
        {"14. Существующая стойка + 2 подкоса", "17. Существующая стойка + 2 подкоса (выноска)", "20. Существующая стойка + 2 подкоса (только опора)"}}

    ''' <summary>Row b's block (n = 51), its attributes (52) or dynamic properties (53); a pole read alone keeps them in Form1.</summary>
    Friend Function Blok(ByVal b As Integer, ByVal n As Integer) As Object
        If Form1.kolBLOK <> 1 Then Return masBLOCK2023(b, n)
        Return If(n = 51, Form1.BlockPAM, If(n = 52, Form1.varAttributesBlPAM, Form1.vardynamicblockpropertiesBlPAM))
    End Function

    ''' <summary>
    ''' Each selected 2023 pole whose stand variant stands in one of the columns iz of VidyOpory
    ''' takes the variant of column v of its row: field 26 and the block's visibility change
    ''' together and the record is saved in the block.
    ''' </summary>
    Private Sub SmenitVid(ByVal v As Integer, ByVal ParamArray iz() As Integer)
        Try
            For b As Integer = 1 To Kolvl
                For k As Integer = 0 To VidyOpory.GetUpperBound(0)
                    If iz.Any(Function(j) masBLOCK2023(b, 26) = VidyOpory(k, j)) Then
                        masBLOCK2023(b, 26) = VidyOpory(k, v)
                        Blok(b, 53)(5).value = VidyOpory(k, v)
                        SOHRAN2023(Blok(b, 51), b)
                        Blok(b, 51).Update()
                        Exit For
                    End If
                Next
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>The wire leader of the selected 2023 poles, on or off ("+ / -", mixed, turns it on).</summary>
    Private Sub Button100_Click(sender As Object, e As EventArgs) Handles Button100.Click
        If Form1.koffBL <> 50 Then Exit Sub
        Dim vkl As Boolean = Button100.Text <> "ВКЛ"
        SmenitVid(If(vkl, 1, 0), If(vkl, 0, 1))
        Button100.Text = If(vkl, "ВКЛ", "ВЫКЛ")
        ToolTip1.SetToolTip(Button100, If(vkl, "Выноска ВКЛ!!!", "Выноска ВЫКЛ!!!"))
    End Sub

    ''' <summary>"Наличие провода!": unticked, the 2023 poles are drawn as the pole alone; ticked, the wire comes back, with the leader when Button100 has it on.</summary>
    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckedChanged
        If koff <> 0 Or Form1.koffBL <> 50 Then Exit Sub
        If CheckBox1.Checked Then SmenitVid(If(Button100.Text = "ВКЛ", 1, 0), 2) Else SmenitVid(2, 0, 1)
    End Sub

    ''' <summary>
    ''' "Опора:(+)" / "Опора:(-)": shows or hides the pole grade of the selected 2023 poles (field
    ''' 33). The grade stands in attribute 0 with the pole's background on (field 42) and in 5
    ''' without, as Button7V swaps them.
    ''' </summary>
    Private Sub Label6V_Click(sender As Object, e As EventArgs) Handles Label6V.Click
        If Form1.koffBL <> 50 Then Exit Sub
        Dim pokaz As Boolean = Label6V.Text <> "Опора:(+)"
        Label6V.Text = If(pokaz, "Опора:(+)", "Опора:(-)")
        ToolTip1.SetToolTip(Label6V, If(pokaz, "Скрыть марку опоры!", "Показать марку опоры!"))
        Try
            Form1.Activdoc.Layers.Item("Блок_атрибут").Lock = False
            For b As Integer = 1 To Kolvl
                masBLOCK2023(b, 33) = If(pokaz, "1", "0")
                Dim atr As Object = Blok(b, 52)
                atr(0).invisible = Not (pokaz And masBLOCK2023(b, 42) = "1")
                atr(5).invisible = Not (pokaz And masBLOCK2023(b, 42) <> "1")
                SOHRAN2023(Blok(b, 51), b)
                Form1.VINOSKAOP(atr, Blok(b, 53))
                Blok(b, 51).Update()
            Next
            Form1.Activdoc.Layers.Item("Блок_атрибут").Lock = True
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The length leader of the older pole block (attribute 5, field 36), on or off, as Button8V
    ''' switches the wire leader: with both leaders off the block takes its variant without the
    ''' wire leader, and back.
    ''' </summary>
    Private Sub Button9V_Click(sender As Object, e As EventArgs) Handles Button9V.Click
        If Form1.koffBL <> 5 Then Exit Sub
        Dim vkl As Boolean = Button9V.Tag <> 1
        Button9V.Tag = If(vkl, 1, 0)
        Button9V.BackgroundImage = If(vkl, My.Resources.onebit_31_6168, My.Resources.onebit_32_9157).ToBitmap
        ToolTip1.SetToolTip(Button9V, If(vkl, "Выноска длины ВКЛ!!!", "Выноска длины ВЫКЛ!!!"))
        Dim pary(,) As String = {{"1. Основной", "5. Основной (без выноски провода)"}, {"3. Ответвление", "6. Ответвление (без выноски провода)"}, {"4. От существующей", "7. Существующая (без выноски провода)"}}
        Dim bez As Boolean = Button8V.Tag = 0 And Not vkl
        For b As Integer = 1 To Kolvl
            Try
                masBLOCK2023(b, 36) = If(vkl, "1", "0")
                Dim svoistva As Object = Blok(b, 53)
                For k As Integer = 0 To 2
                    If svoistva(23).value = pary(k, If(bez, 0, 1)) Then svoistva(23).value = pary(k, If(bez, 1, 0))
                Next
                If Not bez Then Blok(b, 52)(5).invisible = Not vkl
                Form1.FunDLINA(svoistva, Blok(b, 52))
                Blok(b, 51).Update()
            Catch ex As Exception
            End Try
        Next
    End Sub

    ''' <summary>The pole grade picked goes to field 2 of each selected pole and to its label: under the number on the older block, attributes 0 and 5 on the 2023 one.</summary>
    Private Sub ComboBox4V_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox4V.SelectedIndexChanged
        If koff <> 0 Or ComboBox4V.Text = "*РАЗНЫЕ*" Then Exit Sub
        Try
            Form1.Activdoc.Layers.Item("Блок_атрибут").Lock = False
            For b As Integer = 1 To Kolvl
                masBLOCK2023(b, 2) = ComboBox4V.Text
                Dim atr As Object = Blok(b, 52)
                If Form1.koffBL = 5 Then
                    Dim t As String = atr(1).TextString
                    atr(1).TextString = If(t.Contains("\P"), t.Substring(0, t.IndexOf("\P")), t) & "\P" & ComboBox4V.Text
                Else
                    atr(0).TextString = ComboBox4V.Text
                    atr(5).TextString = ComboBox4V.Text
                    SOHRAN2023(Blok(b, 51), b)
                    Form1.VINOSKAOP(atr, Blok(b, 53))
                End If
                Blok(b, 51).Update()
            Next
            Label6V.ForeColor = Color.Black
            Form1.Activdoc.Layers.Item("Блок_атрибут").Lock = True
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>The wire kind (field 9: default, low or high voltage) of each selected pole; the older block with more than 60 dynamic properties keeps it in property 64, the 2023 block in property 51.</summary>
    Private Sub ComboBox10V_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox10V.SelectedIndexChanged
        If koff <> 0 Or ComboBox10V.Text = "*РАЗНЫЕ*" Then Exit Sub
        Try
            For b As Integer = 1 To Kolvl
                masBLOCK2023(b, 9) = ComboBox10V.Text
                If Form1.koffBL = 5 AndAlso Blok(b, 53).Length > 60 Then Blok(b, 53)(64).value = ComboBox10V.Text
                If Form1.koffBL = 50 Then Blok(b, 53)(51).value = ComboBox10V.Text : SOHRAN2023(Blok(b, 51), b)
                Blok(b, 51).Update()
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>The carrier rope picked: the first ";" part of field 12 of each selected pole, which the older block also keeps in attribute 18.</summary>
    Private Sub ComboBox18V_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox18V.SelectedIndexChanged
        If koff <> 0 Or ComboBox18V.Text = "*РАЗНЫЕ*" Then Exit Sub
        Try
            For b As Integer = 1 To Kolvl
                Dim chasti() As String = (masBLOCK2023(b, 12) & "").Split(";"c)
                chasti(0) = ComboBox18V.Text
                masBLOCK2023(b, 12) = String.Join(";", chasti)
                If Form1.koffBL = 5 Then Blok(b, 52)(18).TextString = masBLOCK2023(b, 12)
                If Form1.koffBL = 50 Then SOHRAN2023(Blok(b, 51), b)
                Blok(b, 51).Update()
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>The ground mark of the pole being corrected: field 24, attribute 3 on the older block.</summary>
    Private Sub TextBox3V_TextChanged(sender As Object, e As EventArgs) Handles TextBox3V.TextChanged
        If koff <> 0 Or Form1.kolBLOK <> 1 Then Exit Sub
        Try
            masBLOCK2023(Form1.kolBLOK, 24) = TextBox3V.Text
            If Form1.koffBL = 5 Then Form1.varAttributesBlPAM(3).TextString = TextBox3V.Text
            If Form1.koffBL = 50 Then SOHRAN2023(Form1.BlockPAM, Form1.kolBLOK)
            Form1.BlockPAM.Update()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>The installed length of the pole's span ("-1" when empty): field 20, entry 4 of the older block's XData.</summary>
    Private Sub TextBox4V_TextChanged(sender As Object, e As EventArgs) Handles TextBox4V.TextChanged
        If koff <> 0 Or Form1.kolBLOK <> 1 Then Exit Sub
        Try
            masBLOCK2023(Form1.kolBLOK, 20) = If(TextBox4V.Text = "", "-1", TextBox4V.Text)
            If Form1.koffBL = 50 Then SOHRAN2023(Form1.BlockPAM, Form1.kolBLOK)
            If Form1.koffBL = 5 Then
                Dim tipy As Object = Nothing, znach As Object = Nothing
                Form1.BlockPAM.GetXData("KVL_proekt", tipy, znach)
                znach(4) = masBLOCK2023(Form1.kolBLOK, 20)
                Form1.BlockPAM.SetXData(tipy, znach)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>"Определить отметку земли": three ground points are picked around the pole and Отметка (Mykoff 41) writes the mark at the pole back into TextBox3V.</summary>
    Private Sub Button4V_Click(sender As Object, e As EventArgs) Handles Button4V.Click
        Try
            Отметка.Mykoff = 41
            Form1.Obhandle1 = Form1.BlockPAM.Handle
            Dim T0 As Object = Form1.BlockPAM.InsertionPoint
            Отметка.T0(0) = T0(0) : Отметка.T0(1) = T0(1) : Отметка.T0(2) = 0
            Me.Hide()
            Отметка.T1 = Form1.Activdoc.Utility.GetPoint(, "Укажите 1-ую точку земли")
            Отметка.Show()
            Отметка.kof = 1
            Отметка.Text = "Отметка земли (заполни Z - 1ой точки)"
            Отметка.TextBox1.Visible = True
            Отметка.Label1.Visible = True
            Отметка.Height = 95
            Отметка.Button1.Height = 42
            Отметка.TextBox1.Select()
        Catch ex As Exception
            Me.Show()
        End Try
    End Sub

    ''' <summary>A click on the wire or its count opens the cell's list at once, as in DataGridView3 and 4.</summary>
    Private Sub DataGridView1_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellClick
        Try
            If e.ColumnIndex = 0 Or e.ColumnIndex = 1 Then
                DataGridView1.CurrentCell = DataGridView1(e.ColumnIndex, e.RowIndex)
                If Not DataGridView1.CurrentCell.IsInEditMode Then
                    DataGridView1.BeginEdit(True)
                    SendKeys.Send("{F4}")
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>A wire or count picked from the list is committed at once, so CellValueChanged rewrites the pole.</summary>
    Private Sub DataGridView1_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles DataGridView1.CurrentCellDirtyStateChanged
        Try
            If DataGridView1.CurrentCell.ColumnIndex = 0 Or DataGridView1.CurrentCell.ColumnIndex = 1 Then
                DataGridView1.ClearSelection()
                DataGridView1.CurrentCell = Nothing
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The loads of the pole back into its record, as FunctionVOZDUH23 reads them: field 14
    ''' "P (phase);line" a row, field 15 the cos f, "^" between rows; rows without P are left out.
    ''' The older pole keeps them in attributes 10 and 12, where the window reads them.
    ''' </summary>
    Private Sub DataGridView4_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView4.CellValueChanged
        If koff <> 0 Or Form1.kolBLOK <> 1 Or (Form1.koffBL <> 50 And Form1.koffBL <> 5) Then Exit Sub
        Try
            Dim moshnost As New List(Of String), kosinus As New List(Of String)
            For r As Integer = 0 To DataGridView4.RowCount - 1
                Dim faza As String = DataGridView4(1, r).Value & ""
                If DataGridView4(2, r).Value & "" = "" Then Continue For
                moshnost.Add(DataGridView4(2, r).Value & If(faza.Contains("№"), " (1ф.№" & faza.Substring(faza.IndexOf("№") + 1, 1) & ")", " (3ф.)") & ";" & DataGridView4(0, r).Value)
                kosinus.Add(DataGridView4(3, r).Value & "")
            Next
            masBLOCK2023(Form1.kolBLOK, 14) = String.Join("^", moshnost)
            masBLOCK2023(Form1.kolBLOK, 15) = String.Join("^", kosinus)
            If Form1.koffBL = 5 Then Form1.varAttributesBlPAM(DISTANCE).TextString = masBLOCK2023(Form1.kolBLOK, 14) : Form1.varAttributesBlPAM(12).TextString = masBLOCK2023(Form1.kolBLOK, 15) : Exit Sub
            SOHRAN2023(Form1.BlockPAM, Form1.kolBLOK)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' "Выбор / поиск опоры!": the search window, its lists made of the selected poles' line names,
    ''' typical projects, grades, kinds, wires and ropes; each list starts at "- все!". A wire is listed
    ''' as the pole holds it ("A; B" on a pole with two wires), as the search compares it; a rope by
    ''' the first part of its record, as the search compares that.
    ''' </summary>
    Private Sub ToolStripButton4_Click(sender As Object, e As EventArgs) Handles ToolStripButton4.Click
        Try
            Dim v = Корректировка_новая_Выбор
            Dim spiski() As ComboBox = {v.ComboBox1, v.ComboBox2, v.ComboBox3, v.ComboBox5, v.ComboBox6}
            Dim kolonki() As Integer = {10, 3, 2, 4, 12}
            For Each s In spiski
                s.Items.Clear()
            Next
            v.ComboBox4.Items.Clear()
            v.ComboBox4.Items.AddRange({"Проектируемая опора", "Существующая опора", "Демонтируемая опора", "Замена опоры"})
            For k As Integer = 1 To Kolvl
                For n As Integer = 0 To spiski.Length - 1
                    Dim znach As String = masBLOCK2023(k, kolonki(n)) & ""
                    If kolonki(n) = 12 Then znach = znach.Split(";"c)(0)
                    If znach <> "" And znach <> "0" And Not spiski(n).Items.Contains(znach) Then spiski(n).Items.Add(znach)
                Next
            Next
            For Each f In {v.CheckBox1, v.CheckBox2, v.CheckBox3, v.CheckBox4, v.CheckBox5, v.CheckBox6}
                f.Checked = True
            Next
            v.koff = 0
            v.Show(Me)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>"Следующий участок!": as ToolStripButton27, with the handle of the next pole.</summary>
    Private Sub ToolStripButton28_Click(sender As Object, e As EventArgs) Handles ToolStripButton28.Click
        Dim predydushchy As Object = ToolStripButton27.Tag
        ToolStripButton27.Tag = ToolStripButton28.Tag
        ToolStripButton27_Click(sender, e)
        ToolStripButton27.Tag = predydushchy
    End Sub

    ''' <summary>"Пересечение": the crossings of the pole being corrected (field 41) in the main window's crossing editor.</summary>
    Private Sub ToolStripButton25_Click(sender As Object, e As EventArgs) Handles ToolStripButton25.Click
        Form1.svoistva(23) = masBLOCK2023(Form1.kolBLOK, 41)
        Form1.ToolStripButton25.PerformClick()
    End Sub

    ''' <summary>
    ''' "Список линий!": the drawing's lines (the main window's ComboBox6) in the list of lines, as the
    ''' main window's right click opens it, with the pole's line (TextBox6V) checked; one line
    ''' checked when its OK hides the list becomes the line of the selected poles: their layer and
    ''' field 10, which the 2023 pole keeps in its record and the older pole in its attribute 4 (the
    ''' line name that the express panel's check and "Продолжить ВЛ" read).
    ''' </summary>
    Private Sub Button3V_Click(sender As Object, e As EventArgs) Handles Button3V.Click
        Линии.CheckedListBox1.Items.Clear()
        For Each imya In Form1.ComboBox6.Items
            If CStr(imya) <> "Идет обработка файла...!" Then Линии.CheckedListBox1.Items.Add(imya, CStr(imya) = TextBox6V.Text)
        Next
        RemoveHandler Линии.VisibleChanged, AddressOf Линии_VisibleChanged
        AddHandler Линии.VisibleChanged, AddressOf Линии_VisibleChanged
        Линии.Show(Me)
    End Sub

    Private Sub Линии_VisibleChanged(sender As Object, e As EventArgs)
        Dim spisok As Линии = sender
        If spisok.Visible Then Exit Sub
        RemoveHandler spisok.VisibleChanged, AddressOf Линии_VisibleChanged
        If spisok.CheckedListBox1.CheckedItems.Count <> 1 Then Exit Sub
        TextBox6V.Text = CStr(spisok.CheckedListBox1.CheckedItems(0))
        For b As Integer = 1 To Kolvl
            Try
                masBLOCK2023(b, 10) = TextBox6V.Text
                Blok(b, 51).Layer = TextBox6V.Text
                If Form1.koffBL = 5 Then Blok(b, 52)(4).TextString = TextBox6V.Text
                If Form1.koffBL = 50 Then SOHRAN2023(Blok(b, 51), b)
            Catch ex As Exception
            End Try
        Next
    End Sub

    ''' <summary>
    ''' "Префикс:" with several poles selected: Enter puts the prefix typed before each pole's number,
    ''' as the main window's TextBox2_KeyDown does (the number is the old label from its first digit);
    ''' a 2023 pole keeps prefix, number and tail in fields 0, 1 and 43 of its record and attributes 1 and 6.
    ''' </summary>
    Private Sub TextBox2V_KeyDown(sender As Object, e As KeyEventArgs) Handles TextBox2V.KeyDown
        If e.KeyCode <> Keys.Enter Or koff <> 0 Or Form1.kolBLOK = 1 Then Exit Sub
        For b As Integer = 1 To Kolvl
            Try
                Dim a = Blok(b, 52)
                If Form1.koffBL = 50 Then
                    masBLOCK2023(b, 0) = TextBox2V.Text
                    Form1.Activdoc.Layers.Item("Блок_атрибут").Lock = False
                    a(1).TextString = TextBox2V.Text & masBLOCK2023(b, 1) & masBLOCK2023(b, 43)
                    a(6).TextString = a(1).TextString
                    SOHRAN2023(Blok(b, 51), b)
                Else
                    Dim nadpis As String = a(1).TextString
                    Dim nomer As String = nadpis.Substring(0, nadpis.IndexOf("\P")).Replace("{\L", "").Replace("}", "").Replace("%%U", "")
                    Dim cifry = System.Text.RegularExpressions.Regex.Matches(nomer, "[0-9]+")
                    nomer = If(cifry.Count = 1, cifry(0).Value, nomer.Substring(cifry(0).Index))
                    a(1).TextString = "{\L" & TextBox2V.Text & nomer & "}\P" & nadpis.Substring(nadpis.IndexOf("\P") + 2)
                End If
                Blok(b, 51).Update()
            Catch ex As Exception
            End Try
        Next
        Try
            If Form1.koffBL = 50 Then Form1.Activdoc.Layers.Item("Блок_атрибут").Lock = True
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>"Открыть БД" under the typical project and the pole grade: the catalogue editor.</summary>
    Private Sub ToolStripMenuItem21_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem21.Click, ToolStripMenuItem22.Click
        Редактор_БАЗЫ.Show()
    End Sub
End Class

''' <summary>
''' The pole editor's start and the routines its pieces call: attaching to the CAD, reading the
''' pole chosen in the drawing, selecting a block, and the small grid commands.
''' </summary>
Partial Public Class Редактор_опоры
    Inherits System.Windows.Forms.Form

    ''' <summary>Attaches to the running CAD and its drawing; PD = 1 when either is missing.</summary>
    Public Sub FunCADprov(ByRef PD As Integer)
        Form1.FunCAD(PD, AcadApp, Activdoc)
    End Sub

    ''' <summary>
    ''' Makes the block the drawing's current selection and opens the editor on it (the tab kept):
    ''' Button4 then adds the new pole to the span table as the editor's pole after its previous one.
    ''' </summary>
    Sub VIBOR(ByVal obj As Object)
        Try
            Dim ss = Activdoc.PickfirstSelectionSet
            ss.Clear()
            ss.AddItems(New Object() {obj})
            Dim vkladka As Integer = TabControl1.SelectedIndex
            Редактор_опоры_Load(Me, EventArgs.Empty)
            TabControl1.SelectedIndex = vkladka
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Reads the pole selected in the drawing, or else the one chosen in the main window
    ''' (Form1.Obhandle): its block, attributes and properties, its number and brand, the brands
    ''' of its line from the catalogue, the branches stored with it and its neighbours on the line.
    ''' </summary>
    Private Sub Редактор_опоры_Load(sender As Object, e As EventArgs) Handles Me.Load
        koff = 1
        Try
            Dim PD As Integer = 0
            FunCADprov(PD)
            If PD = 1 Then Exit Try
            Dim ss = Activdoc.PickfirstSelectionSet
            Dim h As String = If(ss.Count > 0, ss.Item(0).Handle, Form1.Obhandle)
            BlockPAM = Activdoc.HandleToObject(h)
            Obhandle = h
            ImaBlocka = BlockPAM.EffectiveName
            varAttributesBlPAM = BlockPAM.GetAttributes
            vardynamicblockpropertiesBlPAM = BlockPAM.GetDynamicBlockProperties
            DataGridView5.RowCount = 0
            ComboBox1.Items.Clear()
            If ImaBlocka = "Блок_ЛЭП_ПРО_Опора2023" Then
                Form1.InfoBLOCK2023(BlockPAM, 500)
                TextBox1.Text = Form1.masBLOCK2023(500, 0) & Form1.masBLOCK2023(500, 1)
                For i = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1
                    If Первоначальная_База.DataGridView3.Item(11, i).Value = Form1.masBLOCK2023(500, 3) Then
                        Dim marka As String = Первоначальная_База.DataGridView3.Item(1, i).Value.ToString
                        If Not ComboBox1.Items.Contains(marka) Then ComboBox1.Items.Add(marka)
                    End If
                Next
                If ComboBox1.Items.Contains(Form1.masBLOCK2023(500, 2)) Then ComboBox1.Text = Form1.masBLOCK2023(500, 2)
                LabelMarka1.Text = Form1.masBLOCK2023(500, 2)
                ' The pole's wire, which a mark change reads: none makes it "только опора".
                LabelMarka2.Text = Form1.masBLOCK2023(500, 4)
                ' Field 23 lists the branch blocks joined by "^".
                For Each otv In If(Form1.masBLOCK2023(500, 23), "").Split("^"c)
                    If otv <> "" And otv <> "0" Then
                        Try
                            Dim b = Activdoc.HandleToObject(otv)
                            ' The row from the branch's record (the extra poles' editor reads its wire).
                            Form1.InfoBLOCK2023(b, 200)
                            Dim d = b.GetDynamicBlockProperties
                            StrokaOtpaiki(otv, Form1.masBLOCK2023(200, 1), Form1.masBLOCK2023(200, 14), Form1.masBLOCK2023(200, 15), Math.Sqrt(d(61).value ^ 2 + d(62).value ^ 2), Form1.masBLOCK2023(200, 2), Form1.masBLOCK2023(200, 4), Form1.masBLOCK2023(200, 37))
                        Catch ex As Exception
                        End Try
                    End If
                Next
            Else
                ' "{\LПС10 3}\Pмарка": the number before \P, the brand after it.
                Dim s As String = varAttributesBlPAM(1).TextString
                Dim p As Integer = s.IndexOf("\P")
                TextBox1.Text = If(p < 0, s, s.Substring(0, p)).Replace("{\L", "").Replace("}", "")
                LabelMarka1.Text = If(p < 0, "", s.Substring(p + 2))
                ' Its own brand only: ДОБАВИТЬ finds its catalogue row by it; a brand change rewrites a 2023 pole.
                ComboBox1.Items.Add(LabelMarka1.Text)
                ComboBox1.SelectedIndex = 0
                ' XData "KVL_proekt" field 3 lists the branch blocks joined by "^", as ДОБАВИТЬ writes
                ' it from this grid; a row from each branch's attributes: 1 "{\LОтв. №2-1}\Pмарка"
                ' (number, pole's brand), 10 power, 12 cos φ, 0 wire, 11 main line; property 0 its length.
                Dim kod As Object = Nothing, dannye As Object = Nothing
                Try
                    BlockPAM.GetXData("KVL_proekt", kod, dannye)
                    For Each otv In CStr(dannye(3)).Split("^"c)
                        If otv <> "" And otv <> "0" Then
                            Dim b = Activdoc.HandleToObject(otv)
                            Dim a = b.GetAttributes
                            Dim t As String = a(1).TextString
                            Dim n As Integer = t.IndexOf("№") + 1
                            StrokaOtpaiki(otv, t.Substring(n, t.IndexOf("}") - n), a(10).TextString, a(12).TextString, b.GetDynamicBlockProperties()(0).value / Form1.MASHTAB, t.Substring(t.IndexOf("\P") + 2), a(0).TextString, a(11).TextString)
                        End If
                    Next
                Catch ex As Exception
                End Try
            End If
            ' The span part: the previous pole in BlockPAM1, the next in BlockPAM2 (a 2023 pole's in row
            ' 501, which "Добавить опору в пролёт" links), found as "Загрузить пролёты" finds them, the
            ' spans to them in L12 and L23 (drawing units), the next span's direction in param1.
            BlockPAM1 = Nothing : BlockPAM2 = Nothing : L12 = 0 : L23 = 0
            Dim p0() As Double = BlockPAM.InsertionPoint
            For Each sled In {False, True}
                Dim b As Object = Nothing, sosed As String = Form1.masBLOCK2023(500, If(sled, 22, 21))
                If ImaBlocka <> "Блок_ЛЭП_ПРО_Опора2023" Then
                    b = SosedNiled(BlockPAM, sled)
                ElseIf sosed <> "" And sosed <> "0" Then
                    b = Activdoc.HandleToObject(sosed)
                End If
                If b Is Nothing Then Continue For
                Dim p1() As Double = b.InsertionPoint
                Dim l As Double = Math.Sqrt((p1(0) - p0(0)) ^ 2 + (p1(1) - p0(1)) ^ 2)
                If sled Then
                    BlockPAM2 = b : L23 = l : param1 = Activdoc.Utility.AngleFromXAxis(p0, p1)
                    varAttributesBlPAM2 = b.GetAttributes : vardynamicblockpropertiesBlPAM2 = b.GetDynamicBlockProperties
                    If ImaBlocka = "Блок_ЛЭП_ПРО_Опора2023" Then
                        Form1.InfoBLOCK2023(b, 501)
                        Label9.Text = Form1.masBLOCK2023(501, 0) & Form1.masBLOCK2023(501, 1)
                    Else
                        Dim t As String = varAttributesBlPAM2(1).TextString
                        Label9.Text = If(t.Contains("\P"), t.Substring(0, t.IndexOf("\P")), t).Replace("{\L", "").Replace("}", "")
                    End If
                Else
                    BlockPAM1 = b : L12 = l
                    varAttributesBlPAM1 = b.GetAttributes : vardynamicblockpropertiesBlPAM1 = b.GetDynamicBlockProperties
                End If
            Next
            ' The pole's number, which Button4 heads its column in the span table with; the pole's line
            ' (its layer), which ДОБАВИТЬ and Button4 give back to the main window.
            Label8.Text = TextBox1.Text
            Label10.Text = BlockPAM.Layer
            Label11.Text = BlockPAM.Layer
            Panel2.Visible = BlockPAM1 IsNot Nothing
            Panel3.Visible = BlockPAM2 IsNot Nothing
            TrackBar1.Maximum = CInt((L12 + L23) / Form1.MASHTAB)
            TrackBar1.Value = CInt(L12 / Form1.MASHTAB)
            TextBoxLL.Text = Format(L12 / Form1.MASHTAB, "0.00")
            TextBoxLR.Text = Format(L23 / Form1.MASHTAB, "0.00")
            TabControl1.SelectedIndex = 0
            DataGridView5.CurrentCell = Nothing
        Catch ex As Exception
        End Try
        koff = 0
    End Sub

    ''' <summary>
    ''' Adds a branch's row to the grid as ДОБАВИТЬ fills it: handle, number, power "P (phase);line"
    ''' split into phase and P, cos φ, length, the pole's brand, wire and main line.
    ''' </summary>
    Private Sub StrokaOtpaiki(otv As String, nomer As String, moshch As String, cosf As String, dlina As Double, marka As String, provod As String, magis As String)
        DataGridView5.Rows.Add()
        Dim r = DataGridView5.Rows(DataGridView5.RowCount - 1)
        r.Cells(2).Value = otv
        moshch = moshch.Split(";"c)(0)
        If moshch.Contains("(3ф.)") Then r.Cells(1).Value = "3-фазное"
        If moshch.Contains("(1ф.№") Then r.Cells(1).Value = "1-фазное (фаза №" & moshch.Chars(moshch.IndexOf("№") + 1) & ")"
        r.Cells(3).Value = nomer
        r.Cells(6).Value = moshch.Split(" "c)(0)
        r.Cells(7).Value = cosf
        r.Cells(8).Value = Format(dlina, "0.00")
        r.Cells(9).Value = marka
        CType(r.Cells(11), DataGridViewComboBoxCell).Items.Add(provod)
        r.Cells(11).Value = provod
        r.Cells(12).Value = magis
        r.Cells(13).Value = "Редактирование"
        r.Cells(14).ToolTipText = "Удалить абонента!"
    End Sub

    ' ДОБАВИТЬ writes the phase of a 1-phase branch as Form1.Faza + 1: the list's phase №1 (index 1)
    ' is Faza 0. The main window's branches take phase №1 again once the editor is closed.
    Private Sub ToolStripComboBox4_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ToolStripComboBox4.SelectedIndexChanged
        Form1.Faza = Math.Max(0, ToolStripComboBox4.SelectedIndex - 1)
    End Sub

    Private Sub Редактор_опоры_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Form1.Faza = 0
    End Sub

    Private Sub DataGridView50_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles DataGridView50.CurrentCellDirtyStateChanged
        If DataGridView50.IsCurrentCellDirty Then DataGridView50.CommitEdit(DataGridViewDataErrorContexts.Commit)
    End Sub

    ' As in the branch grid DataGridView5: a click on a combo column (0, 1, 11) drops its list.
    Private Sub DataGridView50_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView50.CellClick
        Try
            If e.ColumnIndex = 0 Or e.ColumnIndex = 1 Or e.ColumnIndex = 11 Then
                DataGridView50.CurrentCell = DataGridView50(e.ColumnIndex, e.RowIndex)
                If DataGridView50.CurrentCell.IsInEditMode = False Then
                    DataGridView50.BeginEdit(True)
                    SendKeys.Send("{F4}")
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ToolStripButton2_Click(sender As Object, e As EventArgs) Handles ToolStripButton2.Click
        DataGridView50.Rows.Add()
    End Sub

    Private Sub ToolStripMenuItem2_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem2.Click
        If DataGridView50.CurrentRow IsNot Nothing Then DataGridView50.Rows.Remove(DataGridView50.CurrentRow)
    End Sub

    Private Sub ToolStripButton4_Click(sender As Object, e As EventArgs) Handles ToolStripButton4.Click
        DataGridView2.Rows.Add()
    End Sub

    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        DataGridView2.Rows.Clear()
    End Sub

    ''' <summary>
    ''' Fills the span table DataGridView3 with the open pole's line in route order, in the layout
    ''' that Button4 and ToolStripButton6 read: for each pole a column headed by its number, with
    ''' its brand in row 0 and its block in row 1 (handle in Tag), then a "Длина, м" column with the
    ''' span to the next pole. Fields 21 and 22 of a 2023 pole's record hold the previous and next
    ''' pole; an older pole's neighbours are found along its span (SosedNiled).
    ''' </summary>
    Private Sub ToolStripButton5_Click(sender As Object, e As EventArgs) Handles ToolStripButton5.Click
        Try
            Dim PD As Integer = 0
            FunCADprov(PD)
            Dim niled As Boolean = ImaBlocka = "Блок_Опора_Нилед"
            If PD = 1 Or (Not niled And ImaBlocka <> "Блок_ЛЭП_ПРО_Опора2023") Then Exit Sub
            Dim opora As Object = BlockPAM
            For n = 1 To 1000
                Dim pred As Object = If(niled, SosedNiled(opora, False), Nothing)
                If Not niled Then
                    Form1.InfoBLOCK2023(opora, 300)
                    If Form1.masBLOCK2023(300, 21) <> "" And Form1.masBLOCK2023(300, 21) <> "0" Then pred = Activdoc.HandleToObject(Form1.masBLOCK2023(300, 21))
                End If
                If pred Is Nothing Then Exit For
                opora = pred
            Next
            DataGridView3.Columns.Clear()
            For n = 1 To 1000
                Dim nomer As String, marka As String, sled As Object = Nothing
                If niled Then
                    ' "{\LN-2}\PП1": the number before \P, the brand after it.
                    Dim t As String = opora.GetAttributes()(1).TextString
                    nomer = t.Substring(0, Math.Max(t.IndexOf("\P"), 0)).Replace("{\L", "").Replace("}", "")
                    marka = t.Substring(t.IndexOf("\P") + 2)
                    sled = SosedNiled(opora, True)
                Else
                    Form1.InfoBLOCK2023(opora, 300)
                    nomer = Form1.masBLOCK2023(300, 0) & Form1.masBLOCK2023(300, 1)
                    marka = Form1.masBLOCK2023(300, 2)
                    If Form1.masBLOCK2023(300, 22) <> "" And Form1.masBLOCK2023(300, 22) <> "0" Then sled = Activdoc.HandleToObject(Form1.masBLOCK2023(300, 22))
                End If
                Dim j As Integer = DataGridView3.Columns.Add("", nomer)
                If j = 0 Then DataGridView3.RowCount = 2
                DataGridView3(j, 0).Value = marka
                DataGridView3(j, 1).Value = opora
                DataGridView3(j, 1).Tag = opora.Handle
                If sled Is Nothing Then Exit For
                Dim p1() As Double = opora.InsertionPoint
                opora = sled
                Dim p2() As Double = opora.InsertionPoint
                DataGridView3(DataGridView3.Columns.Add("", "Длина, м"), 0).Value = Format(Math.Sqrt((p2(0) - p1(0)) ^ 2 + (p2(1) - p1(1)) ^ 2), "0.00")
            Next
            ToolStripComboBox6.Items.Clear()
            ToolStripComboBox7.Items.Clear()
            For j = 0 To DataGridView3.ColumnCount - 1 Step 2
                ToolStripComboBox6.Items.Add(DataGridView3.Columns(j).HeaderText)
                ToolStripComboBox7.Items.Add(DataGridView3.Columns(j).HeaderText)
            Next
            ToolStripComboBox6.SelectedIndex = 0
            ToolStripComboBox7.SelectedIndex = ToolStripComboBox7.Items.Count - 1
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The next (sled) or previous older pole of the line: an older pole's span runs from it by
    ''' property 0 along the angle in property 1 to the next pole on the line's layer; branch blocks
    ''' (attribute 6 "Ответвительная линия") don't count. Nothing at the line's ends.
    ''' </summary>
    Private Function SosedNiled(opora As Object, sled As Boolean) As Object
        For Each b As Object In Activdoc.ModelSpace
            If b.ObjectName <> "AcDbBlockReference" OrElse b.Handle = opora.Handle Then Continue For
            If b.EffectiveName <> "Блок_Опора_Нилед" OrElse b.Layer <> opora.Layer OrElse b.GetAttributes()(6).TextString = "Ответвительная линия" Then Continue For
            Dim ot As Object = If(sled, opora, b), k As Object = If(sled, b, opora)
            Dim d = ot.GetDynamicBlockProperties
            Dim a() As Double = ot.InsertionPoint, c() As Double = k.InsertionPoint
            Dim l As Double = CDbl(d(0).Value), u As Double = CDbl(d(1).Value)
            If l > 0.001 AndAlso Math.Abs(a(0) + l * Math.Cos(u) - c(0)) < 0.01 AndAlso Math.Abs(a(1) + l * Math.Sin(u) - c(1)) < 0.01 Then Return b
        Next
        Return Nothing
    End Function
End Class

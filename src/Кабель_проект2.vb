Partial Public Class Кабель_проект2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' A line of the project as the drawing's custom property "ПРОЕКТ" holds it, the way the cable
    ''' window reads it: the line's name, its laying variants (the name and the specifications of the
    ''' five laying methods of DataGridView4, six fields) and its chains (the name and a flag "1"/"0"
    ''' for each variant).
    ''' </summary>
    Private Class ЛинияПроекта
        Public Имя As String
        Public Варианты As New List(Of String())
        Public Цепи As New List(Of List(Of String))
    End Class

    Private линии As New List(Of ЛинияПроекта)
    ''' <summary>While the grids are filled, their edits write nothing back.</summary>
    Private заполнение As Boolean
    Private Shared ReadOnly способы() As String = {"Открытая траншея", "Коммуникация", "Коммуникация", "Дорога", "Закрытый переход"}

    ''' <summary>The drawing open in the CAD chosen in the cable window, or Nothing.</summary>
    Private Shared Function Чертеж() As Object
        Try
            Return Marshal.GetActiveObject(Кабель_основная.progIDstr).ActiveDocument
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' The project of the drawing: "ПРОЕКТ" holds the lines split by "#", the fields of a line by
    ''' "^", the variants in groups of six "*" fields and the chains in groups of one more field
    ''' than the line has variants.
    ''' </summary>
    Private Sub Кабель_проект2_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim s As String = ""
        Try
            Чертеж().SummaryInfo.GetCustomByKey("ПРОЕКТ", s)
        Catch ex As Exception
        End Try
        линии.Clear()
        For Each zap As String In s.Split("#"c)
            If zap = "" Then Continue For
            Dim f() As String = zap.Split("^"c)
            Dim l As New ЛинияПроекта With {.Имя = f(0)}
            Dim v() As String = If(f.Length > 1, f(1), "").Split("*"c)
            For n = 0 To v.Length \ 6 - 1
                l.Варианты.Add(v.Skip(n * 6).Take(6).ToArray())
            Next
            Dim c() As String = If(f.Length > 2, f(2), "").Split("*"c)
            For n = 0 To If(c(0) = "" And c.Length = 1, 0, c.Length \ (l.Варианты.Count + 1)) - 1
                l.Цепи.Add(c.Skip(n * (l.Варианты.Count + 1)).Take(l.Варианты.Count + 1).ToList())
            Next
            линии.Add(l)
        Next
        Показать(0)
    End Sub

    ''' <summary>The project written back into "ПРОЕКТ" of the drawing, field for field as it is read.</summary>
    Private Sub Записать()
        Dim s As String = String.Join("#", линии.Select(Function(l) l.Имя & "^" & String.Join("*", l.Варианты.SelectMany(Function(v) v)) &
            "^" & String.Join("*", l.Цепи.SelectMany(Function(c) c))))
        Dim doc As Object = Чертеж()
        If doc Is Nothing Then
            MsgBox("Не запущен AutoCAD!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
            Exit Sub
        End If
        Try
            doc.SummaryInfo.SetCustomByKey("ПРОЕКТ", s)
        Catch ex As Exception
            doc.SummaryInfo.AddCustomInfo("ПРОЕКТ", s)
        End Try
    End Sub

    ''' <summary>The lines (DataGridView1 and ComboBox1, which chooses the line the other pages show).</summary>
    Private Sub Показать(ByVal линия As Integer)
        заполнение = True
        DataGridView1.Rows.Clear()
        ComboBox1.Items.Clear()
        For Each l In линии
            DataGridView1.Rows.Add(DataGridView1.RowCount + 1, l.Имя)
            ComboBox1.Items.Add(l.Имя)
        Next
        заполнение = False
        ComboBox1.SelectedIndex = Math.Min(линия, линии.Count - 1)
        If линии.Count = 0 Then ПоказатьЛинию(0)
    End Sub

    Private Function Линия() As ЛинияПроекта
        Return If(ComboBox1.SelectedIndex < 0, Nothing, линии(ComboBox1.SelectedIndex))
    End Function

    ''' <summary>The variants (DataGridView2) and chains (DataGridView3) of the chosen line.</summary>
    Private Sub ПоказатьЛинию(ByVal вариант As Integer)
        заполнение = True
        DataGridView2.Rows.Clear()
        DataGridView3.Rows.Clear()
        Dim l = Линия()
        If l IsNot Nothing Then
            If ComboBox1.SelectedIndex < DataGridView1.RowCount Then DataGridView1.CurrentCell = DataGridView1(1, ComboBox1.SelectedIndex)
            For Each v In l.Варианты
                DataGridView2.Rows.Add(DataGridView2.RowCount + 1, v(0))
            Next
            For Each c In l.Цепи
                DataGridView3.Rows.Add(DataGridView3.RowCount + 1, c(0))
            Next
            If вариант < DataGridView2.RowCount Then DataGridView2.CurrentCell = DataGridView2(1, вариант)
        End If
        заполнение = False
        ПоказатьВариант()
    End Sub

    ''' <summary>
    ''' The chosen variant (the current row of DataGridView2): the specification of each laying
    ''' method (DataGridView4, chosen from the Траншея rows of that method) and the chains laid in it.
    ''' </summary>
    Private Sub ПоказатьВариант()
        заполнение = True
        DataGridView4.Rows.Clear()
        Dim l = Линия()
        Dim n As Integer = If(DataGridView2.CurrentCell Is Nothing, -1, DataGridView2.CurrentCell.RowIndex)
        If l IsNot Nothing AndAlso n >= 0 Then
            For i = 0 To 4
                DataGridView4.Rows.Add(If(i = 1 Or i = 2, способы(i) & " " & i, способы(i)))
                Dim cell As New DataGridViewComboBoxCell
                cell.Items.Add("")
                For Each r As DataRow In Кабель_основная.Database1DataSet1.Траншея.Rows
                    If r(2).ToString = способы(i) And Not cell.Items.Contains(r(1).ToString) Then cell.Items.Add(r(1).ToString)
                Next
                If Not cell.Items.Contains(l.Варианты(n)(i + 1)) Then cell.Items.Add(l.Варианты(n)(i + 1))
                DataGridView4(1, i) = cell
                cell.Value = l.Варианты(n)(i + 1)
            Next
            For i = 0 To DataGridView3.RowCount - 1
                DataGridView3(2, i).Value = l.Цепи(i)(n + 1) = "1"
            Next
        End If
        заполнение = False
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        If Not заполнение Then ПоказатьЛинию(0)
    End Sub

    Private Sub DataGridView1_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellClick
        If e.RowIndex >= 0 Then ComboBox1.SelectedIndex = e.RowIndex
    End Sub

    ''' <summary>Another variant, or another page turned to: the variant shown again, its lists read from the Траншея rows saved meanwhile.</summary>
    Private Sub DataGridView2_CurrentCellChanged(sender As Object, e As EventArgs) Handles DataGridView2.CurrentCellChanged, TabControl1.SelectedIndexChanged
        If Not заполнение Then ПоказатьВариант()
    End Sub

    ''' <summary>A specification chosen, a chain ticked: committed at once (under Mono by the list's committed choice and the box's click), so that CellValueChanged writes it.</summary>
    Private Sub Сетка_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles DataGridView3.CurrentCellDirtyStateChanged, DataGridView4.CurrentCellDirtyStateChanged, DataGridView3.CellContentClick
        If TypeOf sender Is ComboBox Then sender = DataGridView4
        sender.CommitEdit(DataGridViewDataErrorContexts.Commit)
    End Sub

    Private Sub DataGridView4_EditingControlShowing(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles DataGridView4.EditingControlShowing
        RemoveHandler CType(e.Control, ComboBox).SelectionChangeCommitted, AddressOf Сетка_CurrentCellDirtyStateChanged
        AddHandler CType(e.Control, ComboBox).SelectionChangeCommitted, AddressOf Сетка_CurrentCellDirtyStateChanged
    End Sub

    ''' <summary>A chain ticked in or out of the chosen variant, a specification chosen for a laying method: into "ПРОЕКТ".</summary>
    Private Sub Сетка_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView3.CellValueChanged, DataGridView4.CellValueChanged
        If заполнение Or e.RowIndex < 0 Or e.ColumnIndex <> If(sender Is DataGridView3, 2, 1) Or DataGridView2.CurrentCell Is Nothing Then Exit Sub
        Dim n As Integer = DataGridView2.CurrentCell.RowIndex
        If sender Is DataGridView3 Then
            Линия().Цепи(e.RowIndex)(n + 1) = If(CBool(DataGridView3(2, e.RowIndex).Value), "1", "0")
        Else
            Линия().Варианты(n)(e.RowIndex + 1) = CStr(DataGridView4(1, e.RowIndex).Value)
        End If
        Записать()
    End Sub

    ''' <summary>
    ''' Добавить (ToolStripButton1) and Переименовать (ToolStripButton2) on the page shown: its list
    ''' (lines, variants of the chosen line, its chains) gets the name that Кабель_проект_наименование
    ''' accepts, with VID 5/6, 3/4 or 1/2 (odd renames the current row's name NAIMEN, even adds a row),
    ''' and the project is written into the drawing.
    ''' </summary>
    Private Sub Наименование_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click, ToolStripButton2.Click
        If TabControl1.SelectedIndex > 2 Then Exit Sub
        Dim l = Линия()
        If TabControl1.SelectedIndex > 0 And l Is Nothing Then
            MsgBox("Не выбрана линия!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
            Exit Sub
        End If
        Dim grid As DataGridView = {DataGridView1, DataGridView2, DataGridView3}(TabControl1.SelectedIndex)
        VID = 6 - 2 * TabControl1.SelectedIndex
        If sender Is ToolStripButton2 Then
            If grid.CurrentCell Is Nothing Then Exit Sub
            VID -= 1
            NAIMEN = grid(1, grid.CurrentCell.RowIndex).Value
        End If
        MOZHNO = 0
        Using dialog As New Кабель_проект_наименование()
            dialog.ShowDialog(Me)
        End Using
        If MOZHNO <> 1 Then Exit Sub
        Dim n As Integer = If(VID Mod 2 = 0, grid.RowCount, grid.CurrentCell.RowIndex)
        Dim вариант As Integer = If(DataGridView2.CurrentCell Is Nothing, 0, DataGridView2.CurrentCell.RowIndex)
        Select Case VID
            Case 6 : линии.Add(New ЛинияПроекта With {.Имя = NAIMEN})
            Case 5 : линии(n).Имя = NAIMEN
            Case 4
                l.Варианты.Add({NAIMEN, "", "", "", "", ""})
                For Each c In l.Цепи : c.Add("0") : Next
                вариант = n
            Case 3 : l.Варианты(n)(0) = NAIMEN
            Case 2 : l.Цепи.Add(New List(Of String)({NAIMEN}.Concat(Enumerable.Repeat("0", l.Варианты.Count))))
            Case 1 : l.Цепи(n)(0) = NAIMEN
        End Select
        Записать()
        If VID > 4 Then
            Показать(n)
        Else
            ПоказатьЛинию(вариант)
            If VID < 3 Then grid.CurrentCell = grid(1, n)
        End If
    End Sub
End Class

Partial Public Class Корректировка_новая

    ''' <summary>
    ''' Returns the fields to their empty state before another element is read: texts, lists and
    ''' grids of the pole pages are cleared, the marks that Proverca sets are taken back, what the
    ''' view of several poles hides or renames is shown again, and Form1.svoistva is emptied, with
    ''' koff at 1 so that the handlers write nothing into the poles. The selection counters
    ''' (Form1.KOLObhandle) stay.
    ''' </summary>
    Private Sub CHISTKA()
        Try
            koff = 1
            For Each cb As ComboBox In New ComboBox() {ComboBox1, ComboBox3V, ComboBox4V, ComboBox5V, ComboBox9V, ComboBox10V, ComboBox16V, ComboBox17V, ComboBox18V}
                cb.Text = Nothing
            Next
            ComboBox3V.Items.Clear()
            ComboBox4V.Items.Clear()
            ComboBox18V.Items.Clear()
            For Each tb As TextBox In New TextBox() {TextBox2V, TextBox3V, TextBox4V, TextBox6V, TextBox10, TextBox10P, TextBox10T, TextBox10G}
                tb.Text = ""
            Next
            DataGridView1.Rows.Clear()
            DataGridView3.Rows.Clear()
            DataGridView4.Rows.Clear()
            DataGridView1.Visible = True
            SplitContainer2.Panel1Collapsed = False
            ComboBox1.Visible = True
            CheckBox1.Visible = True
            Label1000.Text = "Провод/Кабель ВЛ:"
            For Each lb As Label In New Label() {Label34, Label5V, Label1000, Label31}
                lb.ForeColor = Color.Black
            Next
            Label7V.Text = "Номер опоры:"
            TableLayoutPanel53.Visible = True
            GroupBox2.Visible = True
            TextBox4V.ReadOnly = False
            For Each item As ToolStripItem In New ToolStripItem() {ToolStripSeparator1, ToolStripButton25, ToolStripButton24}
                item.Visible = True
            Next
            Array.Clear(Form1.svoistva, 0, Form1.svoistva.Length)
        Catch ex As Exception
        End Try
        koff = 1
    End Sub

    ''' <summary>
    ''' Checks the pole's choices against the catalogue lists offered for it: a typical project
    ''' (ComboBox3V), a wire (column 0 of DataGridView1), a carrier cable (ComboBox18V) or a value
    ''' of ComboBox10V that its list does not hold is marked red, the wire's column 2 with the
    ''' tooltip "Провод не соответствует нагрузке!"; what the list holds is black and white again.
    ''' "*РАЗНЫЕ*" and empty values are not marked.
    ''' </summary>
    Private Sub Proverca()
        Dim pary As New Dictionary(Of Label, ComboBox) From {{Label5V, ComboBox3V}, {Label34, ComboBox10V}, {Label31, ComboBox18V}}
        For Each p In pary
            p.Key.ForeColor = If(Chuzhoe(p.Value.Text, p.Value.Items), Color.Red, Color.Black)
        Next
        Label1000.ForeColor = Color.Black
        Try
            For r As Integer = 0 To DataGridView1.Rows.Count - 1
                Dim cell = TryCast(DataGridView1(0, r), DataGridViewComboBoxCell)
                If cell IsNot Nothing AndAlso Chuzhoe(cell.Value & "", cell.Items) Then
                    DataGridView1(2, r).Style.BackColor = Color.Red
                    DataGridView1(2, r).ToolTipText = "Провод не соответствует нагрузке!"
                    Label1000.ForeColor = Color.Red
                Else
                    DataGridView1(2, r).Style.BackColor = Color.White
                    DataGridView1(2, r).ToolTipText = "Параметры провода!"
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>True when a chosen value is not among the values offered for it.</summary>
    Private Shared Function Chuzhoe(ByVal znach As String, ByVal spisok As IList) As Boolean
        Return znach <> "" And znach <> "*РАЗНЫЕ*" And spisok.Count > 0 And Not spisok.Contains(znach)
    End Function

    ''' <summary>
    ''' With elements of different kinds selected ("РАЗНЫЕ!"), keeps in the drawing's selection
    ''' only the elements of the kind picked in the list, by the names that the selection loop
    ''' gives them; the timer then reads the narrower selection.
    ''' </summary>
    Private Sub FUNKT5(ByVal vid As String)
        Dim ostavit As New List(Of Object)
        For Each ent As Object In Form1.Activdoc.PickfirstSelectionSet
            If VidElementa(ent) = vid Then ostavit.Add(ent)
        Next
        If ostavit.Count = 0 Then Exit Sub
        Dim nabor = Form1.Activdoc.PickfirstSelectionSet
        nabor.Clear()
        nabor.AddItems(ostavit.ToArray)
        Form1.KOLObhandle = 0
        ToolStripDropDownButton1.Text = ""
    End Sub

    ''' <summary>The list name of an element, as the selection loop shows it.</summary>
    Private Shared Function VidElementa(ByVal ent As Object) As String
        Try
            If ent.ObjectName = "AcDbPolyline" Or ent.ObjectName = "AcDbMline" Then Return "Кабельная полилиния"
            If ent.ObjectName <> "AcDbBlockReference" Then Return ""
            Select Case ent.EffectiveName
                Case "Кабельная линия" : Return "Кабельная линия"
                Case "Муфта" : Return "Кабельная муфта"
                Case "ГНБ" : Return "Закрытый переход"
                Case "Блок_Опора_Нилед" : Return "Воздушная линия"
                Case "Блок_ЛЭП_ПРО_Опора2023" : Return "Воздушная линия 2025"
                Case "Труба"
                    For Each p In ent.GetDynamicBlockProperties
                        Dim v As String = p.Value & ""
                        If v = "6) Под дорогой 1 Линия" Or v = "7) Под дорогой 2 Линии" Or v = "8) Под дорогой 3 Линии" Then Return "Труба для автодороги"
                        If v = "4) С футляром d710" Then Return "Труба с футляром"
                    Next
                    Return "Труба"
            End Select
        Catch ex As Exception
        End Try
        Return ""
    End Function

    ' A cable line or a coupling (page 1), a cable polyline (page 2), a pipe (page 4) and a
    ' closed crossing (page 5): the element becomes the one being corrected and its name, the
    ' layer, is shown in the page's first field.
    Private Sub FunctionKABEL(ByVal Block As Object)
        ELEMENT(Block, 0, TextBox10)
    End Sub

    Private Sub FunctionPMLINE(ByVal Block As Object)
        ELEMENT(Block, 1, TextBox10P)
    End Sub

    Private Sub FunctionTRUBA(ByVal Block As Object)
        ELEMENT(Block, 3, TextBox10T)
    End Sub

    Private Sub FunctionGNB(ByVal Block As Object)
        ELEMENT(Block, 4, TextBox10G)
    End Sub

    Private Sub ELEMENT(ByVal Block As Object, ByVal stranica As Integer, ByVal imya As TextBox)
        Try
            Form1.SvoistvIZM = 1
            Form1.BlockPAM = Block
            If Form1.kolBLOK = 1 Then Form1.Obhandle = Block.Handle
            If Block.ObjectName = "AcDbBlockReference" Then
                Form1.varAttributesBlPAM = Block.GetAttributes()
                Form1.vardynamicblockpropertiesBlPAM = Block.GetDynamicBlockProperties
            End If
            TabControl1.SelectedIndex = stranica
            If imya.Text = "" Then
                imya.Text = Block.Layer
            ElseIf imya.Text <> Block.Layer Then
                imya.Text = "*РАЗНЫЕ*"
            End If
            SplitContainer1.Visible = True
        Catch ex As Exception
        End Try
        Form1.SvoistvIZM = 0
    End Sub
End Class

Partial Public Class Корректировка_новая

    ' "H" beside the pole number (attribute 1 of the block; the 2023 pole shows it in attribute 6
    ' and keeps it in 1 as well) and in the wire leader's parameters (the wire and length labels:
    ' attributes 0 and 5 of the older block, 2, 3, 4 and 7 of the 2023 one, as the main window
    ' sizes them): the menu with the text height of that label.
    Private Sub ButtonHV_Click(sender As Object, e As EventArgs) Handles ButtonHV.Click, ButtonHV2.Click
        Dim knopka As Control = sender
        Dim menu As ContextMenuStrip = If(sender Is ButtonHV, ContextMenuStripV1, ContextMenuStripV2)
        Dim nomer As Integer = If(sender Is ButtonHV, If(Form1.koffBL = 50, 6, 1), If(Form1.koffBL = 50, 3, 0))
        Dim pole As ToolStripTextBox = menu.Items(1)
        Try
            pole.Text = CStr(Form1.varAttributesBlPAM(nomer).Height).Replace(".", ",")
        Catch ex As Exception
        End Try
        menu.Show(knopka, 0, knopka.Height)
    End Sub

    Private Sub ToolStripTextBoxV_TextChanged(sender As Object, e As EventArgs) Handles ToolStripTextBoxV1.TextChanged, ToolStripTextBoxV2.TextChanged
        Dim pole As ToolStripTextBox = sender
        If Not IsNumeric(pole.Text) Then Exit Sub
        Try
            If CDbl(pole.Text) > 0 Then
                ' Each selected pole, as the main window's height box does for several poles.
                For b As Integer = 1 To Kolvl
                    For Each n As Integer In If(sender Is ToolStripTextBoxV1, If(Form1.koffBL = 50, {1, 6}, {1}), If(Form1.koffBL = 50, {2, 3, 4, 7}, {0, 5}))
                        Blok(b, 52)(n).Height = CDbl(pole.Text)
                    Next
                    Blok(b, 51).Update()
                Next
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ToolStripTextBoxV_KeyDown(sender As Object, e As KeyEventArgs) Handles ToolStripTextBoxV1.KeyDown, ToolStripTextBoxV2.KeyDown
        If e.KeyCode = Keys.Enter Then DirectCast(sender, ToolStripTextBox).Owner.Hide()
    End Sub
End Class

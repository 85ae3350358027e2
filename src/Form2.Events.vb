Imports System.IO

Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    Private Const DISTANCE As Integer = 10

    ''' <summary>
    ''' F5 runs the mechanical calculation, as its button "РАСЧЕТ (F5)" says.
    ''' </summary>
    Private Sub Form2_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F5 Then ToolStripButton28.PerformClick()
    End Sub

    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckedChanged
        TextBox13.Visible = CheckBox1.Checked
    End Sub

    ''' <summary>
    ''' The stretch "от опоры № до опоры №" is read only when the whole route is not calculated.
    ''' </summary>
    Private Sub CheckBox2_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox2.CheckedChanged
        TableLayoutPanel1.Enabled = Not CheckBox2.Checked
    End Sub

    Private Sub CheckBox3_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox3.CheckedChanged
        TextBox11.Enabled = Not CheckBox3.Checked
        TextBox10.Enabled = Not CheckBox3.Checked
    End Sub

    ''' <summary>
    ''' The point lists of the pole checks show the formula row of the chosen point that
    ''' ToolStripButton8 left in masgor, masver and masf (ice with wind) or masgor1, masver1 and masf1
    ''' (wind without ice).
    ''' </summary>
    Private Sub ComboBox15_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox15.SelectedIndexChanged, ComboBox16.SelectedIndexChanged, ComboBox17.SelectedIndexChanged, ComboBox18.SelectedIndexChanged, ComboBox19.SelectedIndexChanged, ComboBox23.SelectedIndexChanged
        Try
            Dim i As Integer = sender.SelectedIndex
            If sender Is ComboBox15 Then Label102.Text = masgor(i, 0)
            If sender Is ComboBox16 Then Label105.Text = masver(i, 0)
            If sender Is ComboBox17 Then Label127.Text = " = " & Format(masf(i), "0.000") & " м"
            If sender Is ComboBox19 Then Label143.Text = masgor1(i, 0)
            If sender Is ComboBox18 Then Label141.Text = masver1(i, 0)
            If sender Is ComboBox23 Then Label181.Text = " = " & Format(masf1(i), "0.000") & " м"
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Кп of the chosen pole kind, the same values ToolStripButton8 takes from the list. It reads
    ''' ComboBox14 for both checks; the page of the check without ice shows it again in ComboBox20,
    ''' so the two lists are kept equal.
    ''' </summary>
    Private Sub ComboBox14_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox14.SelectedIndexChanged, ComboBox20.SelectedIndexChanged
        Try
            Dim K() As String = {"0,8", "0,5", "0,6", "0,5", "0,6", "0"}
            Dim lbl As Label = If(sender Is ComboBox14, Label94, Label152)
            lbl.Text = "где: Кп - коэффициент, равный " & K(sender.SelectedIndex)
            Dim para As ComboBox = If(sender Is ComboBox14, ComboBox20, ComboBox14)
            If para.SelectedIndex <> sender.SelectedIndex Then para.SelectedIndex = sender.SelectedIndex
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Yp (TextBox21) and Yd (TextBox29) are read for both pole checks; the pages of the check
    ''' without ice show them again in TextBox42 and TextBox43, so each pair is kept equal.
    ''' </summary>
    Private Sub TextBox21_TextChanged(sender As Object, e As EventArgs) Handles TextBox21.TextChanged, TextBox29.TextChanged, TextBox42.TextChanged, TextBox43.TextChanged
        Try
            Dim t As TextBox = sender
            If t.Text.Contains(".") Then
                t.Text = t.Text.Replace(".", ",")
                t.SelectionStart = t.TextLength
            End If
            Dim para As TextBox = If(t Is TextBox21, TextBox42, If(t Is TextBox42, TextBox21, If(t Is TextBox29, TextBox43, TextBox29)))
            If para.Text <> t.Text Then para.Text = t.Text
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The number of insulators, recomputed as the calculation computes it: Uраб = 1,15·U (TextBox37),
    ''' k from the creepage path (TextBox39) and the disc diameter (TextBox40), λ (TextBox38).
    ''' </summary>
    Private Sub TextBox37_TextChanged(sender As Object, e As EventArgs) Handles TextBox37.TextChanged, TextBox38.TextChanged, TextBox39.TextChanged, TextBox40.TextChanged
        Try
            Label73.Text = "= " & TextBox37.Text * 1.15 & " кВ"
            Label85.Text = "k = " & Format(1 + 0.5 * (TextBox39.Text / TextBox40.Text - 1), "0.00")
            Label88.Text = "n = " & Format(TextBox38.Text * 1.15 * TextBox37.Text / (TextBox39.Text / Label85.Text.Replace("k = ", "")), "0.000")
            TextBox41.Text = Math.Truncate(CDbl(Label88.Text.Replace("n = ", ""))) + 1
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' λ, mm/kV, for lines up to 35 kV by the degree of pollution 1 to 4 (PUE table 1.9.1).
    ''' </summary>
    Private Sub ComboBox13_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox13.SelectedIndexChanged
        Try
            TextBox38.Text = {"19", "19", "22,5", "26"}(ComboBox13.SelectedIndex)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' A fitting chosen from the list brings its breaking load (catalogue column 5, kN) as Gэм.
    ''' </summary>
    Private Sub ComboBox24_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox24.SelectedIndexChanged, ComboBox25.SelectedIndexChanged
        Dim n As Double = NagruzkaArmatury(sender.Text)
        If n <= 0 Then Exit Sub
        If sender Is ComboBox24 Then TextBox24.Text = CStr(n) Else TextBox33.Text = CStr(n)
    End Sub

    Private Function NagruzkaArmatury(ByVal marka As String) As Double
        Try
            For i = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1
                If Первоначальная_База.DataGridView2(1, i).Value + " " + Первоначальная_База.DataGridView2(10, i).Value = marka Then
                    Return CDbl(Первоначальная_База.DataGridView2(5, i).Value.ToString.Replace(".", ",")) * 1000
                End If
            Next
        Catch ex As Exception
        End Try
        Return 0
    End Function

    ''' <summary>
    ''' The span editor: the distance to a crossing (column 0) and the crossing's mark (column 1)
    ''' give the clearance under the wire of the last calculation (column 2), and the span is drawn
    ''' there.
    ''' </summary>
    Private Sub DataGridView16_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView16.CellValueChanged
        Try
            If e.ColumnIndex = 2 Or e.RowIndex < 0 Or REZKOF <> 1 Or Qm <= 0 Then Exit Sub
            Dim x As Double = CDbl(DataGridView16(0, e.RowIndex).Value.ToString.Replace(".", ","))
            Dim L As Double = CDbl(TextBox32.Text.Replace(".", ","))
            Dim h1 As Double = CDbl(TextBox26.Text.Replace(".", ",")) + CDbl(TextBox20.Text.Replace(".", ","))
            Dim h2 As Double = CDbl(TextBox27.Text.Replace(".", ",")) + CDbl(TextBox28.Text.Replace(".", ","))
            Dim y As Double = h1 + (h2 - h1) * x / L - Vm / (2 * Qm) * x * (L - x)
            DataGridView16(2, e.RowIndex).Value = Format(y - CDbl(DataGridView16(1, e.RowIndex).Value.ToString.Replace(".", ",")), "0.00")
            RISOVANIE(x, rezh)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Saves the mechanical calculation to Word from the template "Механический расчет.docx":
    ''' the specific loads (DataGridView11) and the climatic modes (DataGridView12), with the whole
    ''' result record MASREZ in the document's Comments, as the electrical calculation is saved.
    ''' </summary>
    Private Sub ToolStripButton29_Click(sender As Object, e As EventArgs) Handles ToolStripButton29.Click
        Dim App, Doc As Object
        Try
            If REZKOF <> 1 Then
                MsgBox("Выполни расчет!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                Exit Sub
            End If
            Dim otvet As MsgBoxResult = MsgBox("Вы уверены, что хотите сохранить механический РАСЧЕТ в Word???", MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question + TopMostMsg, "Сообщение")
            If otvet <> MsgBoxResult.Yes Then Exit Sub
            Dim shablon As String = put + "Механический расчет.docx"
            If Not File.Exists(shablon) Then shablon = Application.StartupPath + "\Файлы\Механический расчет.docx"
            If Not File.Exists(shablon) Then
                MsgBox("ШАБЛОН отсутствуют!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                Exit Sub
            End If
            Try
                App = GetObject(, "Word.Application")
            Catch
                App = CreateObject("Word.Application")
            End Try
            Doc = App.Documents.Open(shablon)
        Catch
            MsgBox("Программа не может ОТКРЫТЬ WORD!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
            Exit Sub
        End Try
        SaveFileDialog1.FileName = "Механический расчет"
        SaveFileDialog1.Filter = "(*.docx)|*.docx|All files (*.*)|*.*"
        If SaveFileDialog1.ShowDialog() <> Windows.Forms.DialogResult.OK Then
            Doc.Close()
            Exit Sub
        End If
        Try
            Dim setki() As DataGridView = {DataGridView11, DataGridView12}
            For t = 0 To 1
                Dim Tbl As Object = Doc.Tables(t + 1)
                For r = 0 To setki(t).RowCount - 1
                    For c = 0 To setki(t).ColumnCount - 1
                        Tbl.Cell(r + 2, c + 1).Range.Text = CStr(setki(t)(c, r).Value)
                    Next
                    Tbl.Rows.Add()
                Next
                Tbl.Rows.Item(Tbl.Rows.Count).Delete()
            Next
            Doc.BuiltInDocumentProperties("Comments").Value = String.Join("#", MASREZ)
            Doc.BuiltInDocumentProperties("Category").Value = "Механический расчет"
            Doc.SaveAs(SaveFileDialog1.FileName)
            Doc.Activate()
            App.Visible = True
            MsgBox("Механический расчет СФОРМИРОВАН и открыт!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
        Catch ex As Exception
            App.Visible = True
            MsgBox("Не удалось СОХРАНИТЬ механический расчет: " + ex.Message, vbOKOnly + MsgBoxStyle.Critical + vbSystemModal, "Ошибка")
        End Try
    End Sub

    Private Sub ToolStripMenuItem3_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem3.Click
        Try
            If DataGridView1.CurrentCell.ColumnIndex = 1 And DataGridView1.CurrentCell.Value <> "" Then
                DataGridView1.CurrentCell.Value = DataGridView1.CurrentCell.Value.ToString.Replace(" (3ф.)", "").Replace(" (1ф.№1)", "").Replace(" (1ф.№2)", "").Replace(" (1ф.№3)", "") & " (3ф.)"
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The chosen grid cell becomes current on a press of any button, so the menus and the row
    ''' buttons act on the row under the mouse.
    ''' </summary>
    Private Sub DataGridView13_CellMouseDown(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView13.CellMouseDown, DataGridView130.CellMouseDown, DataGridView5.CellMouseDown
        Try
            sender.CurrentCell = sender(e.ColumnIndex, e.RowIndex)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Delete empties the selected cells and Ctrl+V pastes the clipboard text into them, leaving
    ''' the picture columns alone.
    ''' </summary>
    Private Sub DataGridView13_KeyDown(sender As Object, e As KeyEventArgs) Handles DataGridView13.KeyDown, DataGridView130.KeyDown
        Try
            Dim setka As DataGridView = sender
            For Each c As DataGridViewCell In setka.SelectedCells
                If Not TypeOf setka.Columns(c.ColumnIndex) Is DataGridViewImageColumn Then
                    If e.KeyCode = Keys.Delete Then c.Value = ""
                    If e.KeyCode = Keys.V And e.Control Then c.Value = Clipboard.GetText
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' In the per-pole grid the picture in column 12 deletes the row as ToolStripButton24 does, and
    ''' the one in column 8 shows the position in the catalogue.
    ''' </summary>
    Private Sub DataGridView130_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView130.CellClick
        Try
            If e.ColumnIndex = 12 Then ToolStripButton24_Click(sender, e)
            If e.ColumnIndex = 8 Then
                Dim marka As String = If(DataGridView130(2, e.RowIndex).Value <> "", DataGridView130(2, e.RowIndex).Value, DataGridView130(1, e.RowIndex).Value)
                Form1.INFOKATALOG(marka + " " + DataGridView130(3, e.RowIndex).Value)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' A click on the wire opens its list at once, as in the crossings grid; "info" shows the
    ''' chosen wire's catalogue card, as the final specification's wire list does.
    ''' </summary>
    Private Sub DataGridView8_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView8.CellClick
        Try
            If e.ColumnIndex = 0 Then
                DataGridView8.CurrentCell = DataGridView8(0, e.RowIndex)
                If Not DataGridView8.CurrentCell.IsInEditMode Then
                    DataGridView8.BeginEdit(True)
                    SendKeys.Send("{F4}")
                End If
            End If
            If e.ColumnIndex = 1 And DataGridView8(0, e.RowIndex).Value <> "" Then Form1.INFOKATALOGPR(DataGridView8(0, e.RowIndex).Value, "", 2, "", DataGridView8)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' A new wire in the row being edited is taken in by IZMPROVOD, the routine for a change of wire.
    ''' </summary>
    Private Sub DataGridView8_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView8.CellValueChanged
        If e.ColumnIndex = 0 And e.RowIndex = rr Then IZMPROVOD()
    End Sub

    ''' <summary>
    ''' The picture in column 3 shows the specification of the pole in the row (stroka), from the
    ''' fields that the edits of DataGridView4 and DataGridView400 write back: column 5 ("the stand's
    ''' code from column 9, then name*count*unit" triples), column 7 (sections, "*"-joined) and
    ''' column 8 (the equipment, four fields a row).
    ''' </summary>
    Private Sub DataGridView2_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView2.CellClick
        If e.RowIndex < 1 Or e.ColumnIndex <> 3 Then Exit Sub
        pred = 1
        Try
            stroka = e.RowIndex
            DataGridView4.Rows.Clear()
            Dim kody() As String = DataGridView2(9, stroka).Value.ToString.Split("^"c)
            Dim spec As String = DataGridView2(5, stroka).Value.ToString
            Dim polya As New List(Of String)
            For Each kod In kody
                If kod <> "" AndAlso spec.StartsWith(kod & "*") Then
                    polya.Add(kod.Replace("*", " "))
                    spec = spec.Substring(kod.Length + 1)
                    Exit For
                End If
            Next
            polya.AddRange(spec.Split("*"c))
            Dim razdel() As String = DataGridView2(7, stroka).Value.ToString.Split("*"c)
            For i = 0 To polya.Count \ 3 - 1
                DataGridView4.Rows.Add()
                Dim poz As DataGridViewComboBoxCell = DataGridView4(0, i)
                If i = 0 Then
                    For Each kod In kody
                        poz.Items.Add(kod.Replace("*", " "))
                    Next
                End If
                If Not poz.Items.Contains(polya(i * 3)) Then poz.Items.Add(polya(i * 3))
                poz.Value = polya(i * 3)
                DataGridView4(1, i).Value = polya(i * 3 + 1)
                DataGridView4(2, i).Value = polya(i * 3 + 2)
                If i < razdel.Length Then DataGridView4(3, i).Value = razdel(i)
            Next
            DataGridView400.Rows.Clear()
            Dim dop() As String = DataGridView2(8, stroka).Value.ToString.Split("*"c)
            For i = 0 To dop.Length \ 4 - 1
                DataGridView400.Rows.Add()
                Dim ed As DataGridViewComboBoxCell = DataGridView400(2, i)
                If Not ed.Items.Contains(dop(i * 4 + 2)) Then ed.Items.Add(dop(i * 4 + 2))
                DataGridView400(0, i).Value = dop(i * 4)
                DataGridView400(1, i).Value = dop(i * 4 + 1)
                ed.Value = dop(i * 4 + 2)
                DataGridView400(3, i).Value = dop(i * 4 + 3)
            Next
        Catch ex As Exception
        End Try
        pred = 0
        Try
            ToolStripComboBox2.SelectedIndex = -1
            ToolStripComboBox2.SelectedIndex = 0
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Saves the final specification to PDF through the template "Спецификация.docx", as
    ''' ToolStripButton10 saves the general one: the per-pole grid when VidSPEC is 3, else
    ''' DataGridView13.
    ''' </summary>
    Private Sub ToolStripButton19_Click(sender As Object, e As EventArgs) Handles ToolStripButton19.Click
        Dim setka As DataGridView = If(VidSPEC = 3, DataGridView130, DataGridView13)
        If setka.RowCount = 0 Then
            MsgBox("Заполни общую СПЕЦИЦИФИКАЦИЮ!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
            Exit Sub
        End If
        Dim otvet As MsgBoxResult = MsgBox("Вы уверены, что хотите сохранить СПЕЦИФИКАЦИЮ в PDF???", MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question + TopMostMsg, "Сообщение")
        If otvet <> MsgBoxResult.Yes Then Exit Sub
        Dim App, Doc As Object
        Try
            Dim shablon As String = put + "Спецификация.docx"
            If Not File.Exists(shablon) Then shablon = Application.StartupPath & "\Файлы\Спецификация.docx"
            If Not File.Exists(shablon) Then
                MsgBox("ШАБЛОН отсутствуют!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                Exit Sub
            End If
            Try
                App = GetObject(, "Word.Application")
            Catch
                App = CreateObject("Word.Application")
            End Try
            Doc = App.Documents.Open(shablon)
        Catch
            MsgBox("Программа не может ОТКРЫТЬ WORD!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
            Exit Sub
        End Try
        SaveFileDialog1.FileName = "Спецификация"
        SaveFileDialog1.Filter = "(*.pdf)|*.pdf|All files (*.*)|*.*"
        If SaveFileDialog1.ShowDialog() <> Windows.Forms.DialogResult.OK Then
            Doc.Close(SaveChanges:=Microsoft.Office.Interop.Word.WdSaveOptions.wdDoNotSaveChanges)
            Exit Sub
        End If
        Try
            Dim Tbl As Object = Doc.Tables(1)
            For r = Tbl.Rows.Count To 2 Step -1
                Tbl.Rows.Item(r).Delete()
            Next
            Dim cols() As Integer = {0, 1, 2, 9, 3, 4, 5, 6, 7}
            For r = 0 To setka.RowCount - 1
                If r > 0 Then Tbl.Rows.Add()
                For c = 0 To cols.Length - 1
                    Tbl.Cell(r + 1, c + 1).Range.Text = CStr(setka(cols(c), r).Value)
                Next
            Next
            Form1.SHTAMPZapoln(Doc, 1)
            Doc.ExportAsFixedFormat(SaveFileDialog1.FileName, Microsoft.Office.Interop.Word.WdExportFormat.wdExportFormatPDF, True)
            Doc.Close(SaveChanges:=Microsoft.Office.Interop.Word.WdSaveOptions.wdDoNotSaveChanges)
            MsgBox("Спецификация СФОРМИРОВАНА и открыта!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
        Catch ex As Exception
            MsgBox("Программа не может СФОРМИРОВАТЬ спецификацию!!!" & vbCrLf & ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
            Try
                Doc.Close(SaveChanges:=Microsoft.Office.Interop.Word.WdSaveOptions.wdDoNotSaveChanges)
            Catch
            End Try
        End Try
    End Sub

    Private Sub ToolStripButton75_Click(sender As Object, e As EventArgs) Handles ToolStripButton75.Click
        DataGridView13.Columns(13).Visible = Not DataGridView13.Columns(13).Visible
    End Sub

    ''' <summary>
    ''' Numbers the item rows of the grid the menu was opened on 1, 2, 3 … through all its
    ''' sections; section (pink) and category (yellow) rows keep their own numbers.
    ''' </summary>
    Private Sub ToolStripMenuItem21_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem21.Click
        Try
            Dim setka As DataGridView = ContextMenuStrip9.SourceControl
            Dim n As Integer = 1
            For i = 0 To setka.RowCount - 1
                If setka(1, i).Style.BackColor <> Color.Yellow And setka(1, i).Style.BackColor <> Color.FromArgb(255, 192, 192) Then
                    setka(0, i).Value = CStr(n)
                    n += 1
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ToolStripMenuItem28_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem28.Click, ToolStripMenuItem29.Click
        For i = 0 To CheckedListBox1.Items.Count - 1
            CheckedListBox1.SetItemChecked(i, sender Is ToolStripMenuItem28)
        Next
    End Sub

    ''' <summary>
    ''' The general specification (PVidSPEC 1, DataGridView5) or the per-pole one (DataGridView500).
    ''' </summary>
    Private Function SetkaSPEC() As DataGridView
        Return If(PVidSPEC = 1, DataGridView5, DataGridView500)
    End Function

    ''' <summary>
    ''' Moves the current item row one place (shag −1 up, +1 down) inside its category, as the row
    ''' buttons of the other specifications do; the numbers in column 0 stay in place.
    ''' </summary>
    Private Sub SdvigSPEC(ByVal shag As Integer)
        Try
            Dim setka As DataGridView = SetkaSPEC()
            Dim i As Integer = setka.CurrentCell.RowIndex, j As Integer = i + shag
            Dim zag = Function(r As Integer) setka(1, r).Style.BackColor = Color.Yellow Or setka(1, r).Style.BackColor = Color.FromArgb(255, 192, 192)
            If zag(i) Then
                MsgBox("Данную строку нельзя переместить!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                Exit Sub
            End If
            If j < 0 Or j > setka.RowCount - 1 Then Exit Sub
            If zag(j) Then Exit Sub
            Dim col As Integer = setka.CurrentCell.ColumnIndex
            Dim nomer As Object = setka(0, i).Value
            setka(0, i).Value = setka(0, j).Value
            setka(0, j).Value = nomer
            Dim row As DataGridViewRow = setka.Rows(i)
            setka.Rows.Remove(row)
            setka.Rows.Insert(j, row)
            setka.ClearSelection()
            setka.CurrentCell = setka(col, j)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ToolStripButton12_Click(sender As Object, e As EventArgs) Handles ToolStripButton12.Click
        SdvigSPEC(1)
    End Sub

    Private Sub ToolStripButton14_Click(sender As Object, e As EventArgs) Handles ToolStripButton14.Click
        SdvigSPEC(-1)
    End Sub

    ''' <summary>
    ''' Deletes the current item row; the items below it in its category take over its number.
    ''' </summary>
    Private Sub ToolStripButton15_Click(sender As Object, e As EventArgs) Handles ToolStripButton15.Click
        Try
            Dim setka As DataGridView = SetkaSPEC()
            Dim i As Integer = setka.CurrentCell.RowIndex
            If setka(1, i).Style.BackColor = Color.Yellow Or setka(1, i).Style.BackColor = Color.FromArgb(255, 192, 192) Then
                MsgBox("Данную строку нельзя удалить!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                Exit Sub
            End If
            Dim nomer As Object = setka(0, i).Value
            setka.Rows.RemoveAt(i)
            For j = i To setka.RowCount - 1
                If setka(1, j).Style.BackColor = Color.Yellow Or setka(1, j).Style.BackColor = Color.FromArgb(255, 192, 192) Then Exit For
                Dim sled As Object = setka(0, j).Value
                setka(0, j).Value = nomer
                nomer = sled
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Opens the add form for the specification shown, as ToolStripButton25 does for the final one.
    ''' </summary>
    Private Sub ToolStripButton16_Click(sender As Object, e As EventArgs) Handles ToolStripButton16.Click
        Try
            Добавить.CheckBox1.Visible = 0
            Добавить.CheckBox2.Visible = True
            Добавить.Show()
            Добавить.dobavit = If(PVidSPEC = 1, 20, 500)
            Enabled = False
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' ПРИМЕНИТЬ writes the component list back into column 5 of the crossing row Nomerspec in the
    ''' layout DataGridView10k_CellClick reads it from; ВЕРНУТЬ reads it again from there.
    ''' </summary>
    Private Sub ToolStripButton52_Click(sender As Object, e As EventArgs) Handles ToolStripButton52.Click
        Try
            Dim cols() As Integer = If(DataGridView10K.Item(1, Nomerspec).Value = "Закрытый переход", {1, 2, 4, 5, 7, 8, 9, 13}, {1, 2, 3, 4, 5, 6, 7, 8, 13, 9})
            Dim zapisi As New List(Of String)
            For r = 0 To DataGridView30.RowCount - 1
                Dim polya As New List(Of String)
                For Each c In cols
                    Dim v As Object = DataGridView30.Item(c, r).Value
                    If TypeOf v Is Boolean Then polya.Add(If(v, "1", "0")) Else polya.Add(CStr(v).Replace("м²", "м2").Replace("м³", "м3"))
                Next
                zapisi.Add(String.Join("*", polya))
            Next
            DataGridView10K.Item(5, Nomerspec).Value = String.Join("^", zapisi)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ToolStripButton61_Click(sender As Object, e As EventArgs) Handles ToolStripButton61.Click
        DataGridView10k_CellClick(DataGridView10K, New DataGridViewCellEventArgs(3, Nomerspec))
    End Sub

    ''' <summary>
    ''' A change of the additional specifications' counts or of a wire voids the computed
    ''' specifications, as a change of the pole counts does; a wire chosen goes into the equipment
    ''' page's wire list ("Выбор провод"), as PROVODA lists the wires.
    ''' </summary>
    Private Sub DataGridView6_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView6.CellValueChanged, DataGridView3.CellValueChanged
        If e.RowIndex = -1 Or pred <> 0 Then Exit Sub
        SbrosSPEC()
        If sender IsNot DataGridView3 Then Exit Sub
        ToolStripComboBox2.Items.Clear()
        For i = 0 To DataGridView3.RowCount - 1
            If DataGridView3.Item(0, i).Value <> "" Then ToolStripComboBox2.Items.Add(DataGridView3.Item(0, i).Value)
        Next
    End Sub

    ''' <summary>
    ''' The final specification's wire margin, %, enters every wire length of the final
    ''' specifications, so they are voided, as a pole ticked or unticked voids them; the preliminary
    ''' ones keep theirs (their margin is TextBox106).
    ''' </summary>
    Private Sub TextBox19_TextChanged(sender As Object, e As EventArgs) Handles TextBox19.TextChanged
        If TextBox19.Text.Contains(".") Then
            TextBox19.Text = TextBox19.Text.Replace(".", ",")
            TextBox19.SelectionStart = TextBox19.TextLength
        End If
        RAZDEL = "" : RAZDELV = "" : SORT2 = "0" : SORTV2 = "0"
        For Each setka As DataGridView In {DataGridView13, DataGridView130, DataGridView33}
            setka.Rows.Clear() : setka.Visible = False
        Next
    End Sub

    ''' <summary>
    ''' The wire list: a click on the wire opens its list at once, as in DataGridView8; the picture in
    ''' column 1 shows the wire in the catalogue; the one in column 3 ("Удалить провод") removes it.
    ''' </summary>
    Private Sub DataGridView3_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView3.CellClick
        If e.RowIndex < 0 Or Control.MouseButtons = MouseButtons.Right Then Exit Sub
        Try
            If e.ColumnIndex = 0 Then
                DataGridView3.CurrentCell = DataGridView3(0, e.RowIndex)
                If Not DataGridView3.CurrentCell.IsInEditMode Then
                    DataGridView3.BeginEdit(True)
                    SendKeys.Send("{F4}")
                End If
            End If
            If e.ColumnIndex = 1 And DataGridView3(0, e.RowIndex).Value <> "" Then Form1.INFOKATALOGPR(DataGridView3(0, e.RowIndex).Value, "", 2, "", DataGridView3)
            If e.ColumnIndex = 3 Then UDALITPROVOD(e.RowIndex)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' A right click opens the menu of the cell's column ("Добавить цепь", "Удалить цепь"); the grid
    ''' under Mono doesn't show it itself, and its wire list, while edited, drops down on any button.
    ''' </summary>
    Private Sub DataGridView3_CellMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView3.CellMouseClick
        If e.Button <> MouseButtons.Right Or e.ColumnIndex < 0 Or Type.GetType("Mono.Runtime") Is Nothing Then Exit Sub
        DataGridView3.Columns(e.ColumnIndex).ContextMenuStrip?.Show(Cursor.Position)
    End Sub

    Private Sub DataGridView3_EditingControlShowing(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles DataGridView3.EditingControlShowing
        RemoveHandler e.Control.MouseDown, AddressOf SpisokProvoda_MouseDown
        AddHandler e.Control.MouseDown, AddressOf SpisokProvoda_MouseDown
    End Sub

    Private Sub SpisokProvoda_MouseDown(sender As Object, e As MouseEventArgs)
        If e.Button <> MouseButtons.Right Or Type.GetType("Mono.Runtime") Is Nothing Then Exit Sub
        CType(sender, ComboBox).DroppedDown = False
        rr1 = DataGridView3.CurrentCell.RowIndex
        DataGridView3.Columns(DataGridView3.CurrentCell.ColumnIndex).ContextMenuStrip?.Show(Cursor.Position)
    End Sub

    ''' <summary>"Удалить цепь": the wire of the row clicked last (rr1); "Добавить цепь" adds one with Button26.</summary>
    Private Sub ToolStripMenuItem14_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem14.Click
        UDALITPROVOD(rr1)
    End Sub

    ''' <summary>
    ''' Removes the wire of row stroka and rebuilds the poles for the wires left (PROVODA), as Button26
    ''' does after adding one; a ВЛН changes its wire count instead, and the last wire stays.
    ''' </summary>
    Private Sub UDALITPROVOD(ByVal stroka As Integer)
        If ComboBox37.Visible = True Then
            MsgBox("Для ВЛН меняем количество проводов!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Information, "Сообщение")
            Exit Sub
        End If
        If stroka < 0 Or stroka >= DataGridView3.RowCount Or DataGridView3.RowCount < 2 Then Exit Sub
        pred = 1
        DataGridView3.Rows.RemoveAt(stroka)
        DataGridView3.Columns(0).HeaderText = "Провод (" + CStr(DataGridView3.Rows.Count) + " шт.)"
        PROVODA()
        pred = 0
    End Sub

    ''' <summary>
    ''' "Показать": the circuit chosen in ComboBox8 ("Все" for all) becomes the one the table works on
    ''' (chep), as the table's creation sets it; the button turns green, as ComboBox8 shows it when
    ''' the two agree.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        If ComboBox8.Text = "" Then Exit Sub
        chep = ComboBox8.Text
        Button3.BackColor = Color.Green
    End Sub

    Private Sub SbrosSPEC()
        Try
            PRAZDEL = "" : PRAZDELV = ""
            PRAZDELgot = "" : PRAZDELVgot = ""
            PSORT2 = "0" : PSORTV2 = "0"
            For Each setka As DataGridView In {DataGridView5, DataGridView500, DataGridView330}
                If setka.RowCount <> 0 Then
                    setka.Rows.Clear() : setka.Visible = False
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub

    Private Sub DataGridView7_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles DataGridView7.CurrentCellDirtyStateChanged
        Try
            DataGridView7.ClearSelection()
            DataGridView7.CurrentCell = Nothing
        Catch ex As Exception
        End Try
    End Sub

    Private Sub DataGridView7_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView7.CellContentClick
        Try
            If e.ColumnIndex = 3 And e.RowIndex >= 0 Then DataGridView7.Rows.RemoveAt(e.RowIndex)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Fills the project submenus of the project list's menu each time it opens, as the main
    ''' window's project menu is filled: organisation (column 7), line type (column 3), country
    ''' (column 6), and the cable types whose DISTANCE flags mark the project.
    ''' </summary>
    Private Sub ContextMenuStrip50_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip50.Opening
        Try
            Dim menu() As ToolStripMenuItem = {ToolStripMenuItem300, ToolStripMenuItem310, ToolStripMenuItem320, ToolStripMenuItem330, ToolStripMenuItem340, ToolStripMenuItem350, ToolStripMenuItem360, ToolStripMenuItem370, ToolStripMenuItem380, ToolStripMenuItem390, ToolStripMenuItem400, ToolStripMenuItem410, ToolStripMenuItem420, ToolStripMenuItem490}
            Dim kol() As Integer = {7, 3, 3, 3, 3, 3, 3, 3, 3, -1, -1, -1, -1, 6}
            Dim znach() As String = {"НИЛЕД", "ВЛ 0,4кВ", "ВЛН 0,4кВ", "ВЛ 6-20кВ", "ВЛ 35кВ", "ВЛ 110кВ", "ВЛ 220кВ", "Совместная", "Освещение", "TELREVAN-2", "TELREVAN-3", "TELREVAN-4", "АС", "Казахстан"}
            For Each m In menu
                m.DropDown.Items.Clear()
            Next
            Dim baza As DataGridView = Первоначальная_База.DataGridView1
            For i = 0 To baza.Rows.Count - 1
                Dim proekt As String = baza.Item(1, i).Value.ToString
                If Not ComboBox100.Items.Contains(proekt) Then Continue For
                For k = 0 To menu.Length - 1
                    Dim est As Boolean = False
                    If kol(k) >= 0 Then
                        est = baza.Item(kol(k), i).Value.ToString = znach(k)
                    Else
                        For v = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                            Dim sect() As String = Первоначальная_База.DataGridView5(DISTANCE, v).Value.ToString.Split("^")
                            If i < sect.Length AndAlso sect(i) = "1" AndAlso Первоначальная_База.DataGridView5.Item(1, v).Value = znach(k) AndAlso
                                Not {"2х16", "2х25", "2х35", "4х16", "4х25", "4х35"}.Contains(Первоначальная_База.DataGridView5.Item(2, v).Value.ToString) Then est = True : Exit For
                        Next
                    End If
                    If est Then menu(k).DropDown.Items.Add(proekt)
                Next
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Picture cells of the specification grids hold DBNull where a row has no picture (the project
    ''' row of ComboBox100, the section rows); they show the style's null picture or none, as .NET
    ''' formats DBNull, which Mono's image cell cannot convert.
    ''' </summary>
    Private Sub DataGridView_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles DataGridView2.CellFormatting,
        DataGridView5.CellFormatting, DataGridView13.CellFormatting, DataGridView130.CellFormatting, DataGridView500.CellFormatting
        If e.Value Is DBNull.Value Then e.Value = TryCast(e.CellStyle.NullValue, Image) : e.FormattingApplied = True
    End Sub

    ''' <summary>
    ''' A wind region (ПУЭ) gives its wind speed and pressure (vetr), an ice region its ice wall
    ''' (gololed), a city both regions (gorod); "Особый" leaves them to be typed.
    ''' </summary>
    Private Sub ComboBox4_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox4.SelectedIndexChanged
        If ComboBox4.SelectedIndex < 0 Or ComboBox4.SelectedIndex > vetr.GetUpperBound(0) Then Exit Sub
        TextBox4.Text = vetr(ComboBox4.SelectedIndex, 1)
        TextBox5.Text = vetr(ComboBox4.SelectedIndex, 2)
    End Sub

    Private Sub ComboBox3_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox3.SelectedIndexChanged
        If ComboBox3.SelectedIndex >= 0 And ComboBox3.SelectedIndex <= gololed.GetUpperBound(0) Then TextBox6.Text = gololed(ComboBox3.SelectedIndex, 1)
    End Sub

    Private Sub ComboBox2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox2.SelectedIndexChanged
        For i = 0 To gorod.GetUpperBound(0)
            If gorod(i, 0) = ComboBox2.Text Then ComboBox4.SelectedIndex = gorod(i, 1) - 1 : ComboBox3.SelectedIndex = gorod(i, 2) - 1
        Next
    End Sub

    ''' <summary>
    ''' The old electric calculation's column groups: "Параметры сети" (load, cos φ, length, wire),
    ''' "Параметры провода" (Ro, Xo, Iдоп, as the Word report takes them) and "Результат" (Iрасч, Iкз,
    ''' Sэк, dU). A green button shows its columns and a pink one hides them, as "Свернуть таблицу"
    ''' keeps its state and as РАСЧЕТ turns "Результат" green when it shows columns 11 to 14.
    ''' </summary>
    Private Sub ToolStripButton6_Click(sender As Object, e As EventArgs) Handles ToolStripButton6.Click, ToolStripButton2.Click, ToolStripButton3.Click
        Dim b As ToolStripButton = sender
        Dim cols As Integer() = {11, 12, 13, 14}
        If b Is ToolStripButton6 Then cols = {1, 2, 3, 4}
        If b Is ToolStripButton2 Then cols = {5, 6, 7}
        Dim show As Boolean = b.BackColor <> Color.FromArgb(192, 255, 192)
        b.BackColor = If(show, Color.FromArgb(192, 255, 192), Color.FromArgb(255, 192, 192))
        For Each c As Integer In cols
            DataGridView1.Columns(c).Visible = show
        Next
    End Sub
End Class

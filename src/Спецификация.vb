''' <summary>
''' The specification of one pole or of the selected poles. Form1 (forma 2), Корректировка_новая
''' (forma 20) and Редактор (forma 1) fill its grids from the pole's properties and show it
''' modally; Сохранить writes the edited grids back in the same formats, and the caller calls
''' BAZADAN after the dialog closes.
''' </summary>
Public Class Спецификация
    ' Filled in by the callers before ShowDialog.
    Public otvetv As String = ""
    Public provod As String = ""
    Public faza As String = ""
    Public doplinia As String = ""
    Public magis As String = ""
    Public Abonent As String = ""
    Public BDspec1 As String = ""
    Public BDspec3 As String = ""
    Public KOFFizm As Integer = 0
    Public KofDOP As Integer = 0
    Public KofOB As Integer = 0
    Public forma As Integer = 0
    ' 0 while the branches are kept as a subscriber record ("Абоненты]*..."), else 1.
    Public VID As Integer = 1

    ''' <summary>
    ''' Readies the form for the next filling: empties the grids, drops the extra-line columns of
    ''' DataGridView4 (from 5 on) and the fields, so that edits left unsaved are gone. The pole
    ''' brand that the callers set to fill the grids ("mark maker") is dropped too, so that the next
    ''' SPEC takes the brand and maker from the specification it rewrites.
    ''' </summary>
    Public Sub BAZADAN()
        Try
            For Each g As DataGridView In New DataGridView() {DataGridView1, DataGridView2, DataGridView4, DataGridView5, DataGridView7, DataGridView22}
                g.Rows.Clear()
            Next
            For q = DataGridView4.ColumnCount - 1 To 5 Step -1
                DataGridView4.Columns.RemoveAt(q)
            Next
        Catch ex As Exception
        End Try
        otvetv = ""
        provod = ""
        faza = ""
        doplinia = ""
        magis = ""
        Abonent = ""
        KofDOP = 0
        KofOB = 0
        VID = 1
        Form1.marcaOPOR = ""
        ToolStripComboBox1.Text = ""
        ToolStripTextBox1.Text = ""
        ToolStrip5.Visible = False
        ToolStrip6.Visible = False
        ToolStripButton15.Visible = True
    End Sub

    Private Sub Спецификация_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Form1 only shows the strips; a shown strip means the property differs between the
        ' selected poles and is kept as it is unless the user replaces it.
        KofDOP = If(ToolStrip5.Visible, 1, 0)
        KofOB = If(ToolStrip6.Visible, 1, 0)
        ABONENTY()
    End Sub

    ''' <summary>
    ''' Fills DataGridView5 from a subscriber record in Abonent: the header "Абоненты]*index*count*
    ''' metering unit", then one "#"-joined subscriber a "^" item (columns 0, 1, 6, 7, 10, 11 and the
    ''' materials in the Tag of column 17). VID becomes 0 for such a record and 1 otherwise. The
    ''' metering unit is offered from the variants kept by Спецификация_абонент (My.Settings.Абонент).
    ''' </summary>
    Public Sub ABONENTY()
        DataGridView5.Rows.Clear()
        ToolStripComboBox4.Items.Clear()
        For Each vid As String In My.Settings.Абонент.Split("^"c)
            If vid <> "" Then ToolStripComboBox4.Items.Add(vid.Split("*"c)(0))
        Next
        VID = 1
        If Abonent Is Nothing OrElse Not Abonent.StartsWith("Абоненты]*") Then Exit Sub
        VID = 0
        Dim abon() As String = Abonent.Split("^")
        Dim head() As String = abon(0).Split("*")
        If head.Length > 1 AndAlso IsNumeric(head(1)) AndAlso CInt(head(1)) < ToolStripComboBox2.Items.Count Then ToolStripComboBox2.SelectedIndex = CInt(head(1))
        If head.Length > 2 Then ToolStripTextBox2.Text = head(2)
        If head.Length > 3 Then ToolStripComboBox4.Text = head(3)
        Dim cols() As Integer = {0, 1, 6, 7, 10, 11}
        For l = 1 To abon.Length - 1
            Dim binfo() As String = abon(l).Split("#")
            Dim r As Integer = DataGridView5.Rows.Add()
            For c = 0 To Math.Min(cols.Length, binfo.Length) - 1
                DataGridView5(cols(c), r).Value = binfo(c)
            Next
            If binfo.Length > 6 Then
                DataGridView5(17, r).Tag = binfo(6)
                DataGridView5(17, r).Value = binfo(6).Replace("*", " ")
            End If
        Next
    End Sub

    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        SOHRSPEC()
        Close()
    End Sub

    Private Sub ToolStripButton2_Click(sender As Object, e As EventArgs) Handles ToolStripButton2.Click
        Close()
    End Sub

    ' "Заменить у всех": the branches, or the extra lines, shown here are written to every pole.
    Private Sub ToolStripButton5_Click(sender As Object, e As EventArgs) Handles ToolStripButton5.Click
        KofDOP = 0
        ToolStrip5.Visible = False
    End Sub

    Private Sub ToolStripButton6_Click(sender As Object, e As EventArgs) Handles ToolStripButton6.Click
        KofOB = 0
        ToolStrip6.Visible = False
    End Sub

    ' A work picked from the base's list becomes a row of the volumes grid.
    Private Sub ToolStripSplitButton2_DropDownItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ToolStripSplitButton2.DropDownItemClicked
        Dim r As Integer = DataGridView7.Rows.Add()
        DataGridView7(0, r).Value = e.ClickedItem.Text
        DataGridView7(1, r).Value = "1"
        DataGridView7(2, r).Value = "шт."
        DataGridView7(3, r).Value = ""
    End Sub

    ' Combo cells may hold a value that the list lacks; the value is kept as it is.
    Private Sub Grid_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles DataGridView1.DataError, DataGridView2.DataError, DataGridView4.DataError, DataGridView7.DataError, DataGridView22.DataError
        e.ThrowException = False
    End Sub

    ''' <summary>
    ''' Редактор only: saves the pole, then lets the user pick the other poles of the route that
    ''' get the same specification (Редактор_Список_опор, the current pole ticked): the rows the
    ''' editor shows and works on (visible, ticked), each item named by its number and line (Mono ticks
    ''' every item of the same text) and mapped to its row by MASOP.
    ''' </summary>
    Private Sub ToolStripButton15_Click(sender As Object, e As EventArgs) Handles ToolStripButton15.Click
        SOHRSPEC()
        Редактор_Список_опор.CheckedListBox1.Items.Clear()
        For r = 0 To Редактор.DataGridView1.Rows.Count - 1
            If Not Редактор.DataGridView1.Rows(r).Visible Or Редактор.DataGridView1(1, r).Value <> True Then Continue For
            Редактор_Список_опор.MASOP(Редактор_Список_опор.CheckedListBox1.Items.Count) = r
            Редактор_Список_опор.CheckedListBox1.Items.Add(Редактор.DataGridView1(2, r).Value & Редактор.DataGridView1(3, r).Value & " (" & Редактор.DataGridView1(4, r).Value & ")", r = Редактор.stroka)
        Next
        Редактор_Список_опор.ShowDialog(Me)
        Close()
    End Sub

    ''' <summary>
    ''' Writes the grids back to the caller named by forma, in the formats the callers read:
    ''' wires "mark*section*qty*unit*mark*qty*unit…" with their signs joined by "*", volumes four
    ''' fields a row, branches "^"-joined (subscriber kinds apart from the rest, "0" when none),
    ''' extra lines one "^" group a column of DataGridView4. Branches and extra lines that differ
    ''' between the selected poles (KofDOP, KofOB) are left as they are.
    ''' </summary>
    Public Sub SOHRSPEC()
        Dim mp As String = ""
        Dim mpg As String = ""
        For he = 0 To DataGridView1.Rows.Count - 1
            Dim mark As String = DataGridView1(0, he).Value & ""
            If he = 0 Then
                ' The first mark is shown as "mark section" (a stand as "mark maker"); it is stored as "mark*section".
                Dim found As Boolean = False
                For she = 0 To Первоначальная_База.DataGridView4.Rows.Count - 1
                    If Первоначальная_База.DataGridView4(1, she).Value & " " & Первоначальная_База.DataGridView4(11, she).Value = mark Then
                        mark = Первоначальная_База.DataGridView4(1, she).Value & "*" & Первоначальная_База.DataGridView4(11, she).Value
                        found = True
                        Exit For
                    End If
                Next
                If Not found And mark.Contains(" ") Then mark = mark.Substring(0, mark.LastIndexOf(" ")) & "*" & mark.Substring(mark.LastIndexOf(" ") + 1)
                mpg = DataGridView1(3, he).Value & ""
            Else
                mp = mp & "*"
                mpg = mpg & "*" & DataGridView1(3, he).Value
            End If
            mp = mp & mark & "*" & DataGridView1(1, he).Value & "*" & DataGridView1(2, he).Value
        Next
        If mpg.Replace("*", "") = "" Then mpg = ""

        Dim mvn As String = ""
        For hi = 0 To DataGridView7.Rows.Count - 1
            If hi > 0 Then mvn = mvn & "*"
            mvn = mvn & DataGridView7(0, hi).Value & "*" & DataGridView7(1, hi).Value & "*" & DataGridView7(2, hi).Value & "*" & DataGridView7(3, hi).Value
        Next

        ' Row yy of DataGridView2 stands for item yy of otvetv.
        Dim otv As String = ""
        Dim oa As String = ""
        Dim otvetvot() As String = otvetv.Split("^")
        For yy = 0 To Math.Min(DataGridView2.Rows.Count, otvetvot.Length) - 1
            Dim oras() As String = otvetvot(yy).Split("*")
            Dim vid As String = DataGridView2(0, yy).Value & ""
            If (vid = "Абонентское ответвление (1-фазное)" Or vid = "Абонентское ответвление (3-фазное)" Or vid = "Магистральное ответвление") And oras.Length > 2 Then
                Dim prov As String = DataGridView2(1, yy).Value & ""
                Dim metka As String = ""
                If ToolStripComboBox1.Text = "1-фазное (фаза №1)" Then metka = " (1ф.№1)"
                If ToolStripComboBox1.Text = "1-фазное (фаза №2)" Then metka = " (1ф.№2)"
                If ToolStripComboBox1.Text = "1-фазное (фаза №3)" Then metka = " (1ф.№3)"
                If ToolStripComboBox1.Text = "3-фазное" Then metka = " (3ф.)"
                If metka <> "" Then prov = prov.Replace(" (3ф.)", "").Replace(" (1ф.№1)", "").Replace(" (1ф.№2)", "").Replace(" (1ф.№3)", "") & metka
                oras(1) = prov & ";" & DataGridView2(4, yy).Value
                oras(2) = DataGridView2(2, yy).Value & ""
                otv = If(otv = "", "", otv & "^") & String.Join("*", oras)
            Else
                oa = If(oa = "", "", oa & "^") & otvetvot(yy)
            End If
        Next
        If otv = "" Then otv = "0"
        If oa = "" Then oa = "0"
        If VID = 0 Then
            Dim mmas As String = ""
            For yyr = 0 To DataGridView5.Rows.Count - 1
                mmas = mmas & "^" & DataGridView5(0, yyr).Value & "#" & DataGridView5(1, yyr).Value & "#" & DataGridView5(6, yyr).Value & "#" & DataGridView5(7, yyr).Value & "#" & DataGridView5(10, yyr).Value & "#" & DataGridView5(11, yyr).Value & "#" & DataGridView5(17, yyr).Tag
            Next
            otv = "Абоненты]*" & CStr(ToolStripComboBox2.SelectedIndex) & "*" & ToolStripTextBox2.Text & "*" & ToolStripComboBox4.Text & mmas
        End If

        Dim pr As String = ""
        For ro = 5 To DataGridView4.ColumnCount - 1
            Dim prs As String = DataGridView4.Columns(ro).HeaderText
            For ro1 = 0 To DataGridView4.RowCount - 1
                Dim zn As String = DataGridView4(ro, ro1).Value & ""
                If zn = "" Then zn = "0"
                prs = prs & "*" & DataGridView4(0, ro1).Value & "*" & zn & "*" & DataGridView4(2, ro1).Value
            Next
            pr = If(pr = "", prs, pr & "^" & prs)
        Next

        Select Case forma
            Case 1
                Dim r As Integer = Редактор.stroka
                Редактор.DataGridView1(18, r).Value = mp
                Редактор.DataGridView1(11, r).Tag = mpg
                Редактор.DataGridView1(13, r).Tag = mvn
                Редактор.DataGridView1(19, r).Value = otv
                Редактор.DataGridView1(21, r).Value = oa
                Редактор.DataGridView1(19, r).Tag = pr
            Case 2, 20
                Form1.svoistva(11) = mp
                Form1.svoistva(30) = mpg
                Form1.svoistva(29) = mvn
                If KofDOP = 0 Then
                    Form1.svoistva(12) = otv
                    Form1.svoistva(15) = oa
                End If
                If KofOB = 0 Then Form1.svoistva(25) = pr
                If forma = 2 And Form1.koffBL = 5 Then
                    ' The main window's older poles (Obhandle, "^" between them) keep them in their attributes too.
                    For Each h As String In Form1.Obhandle.Split({"^"c}, StringSplitOptions.RemoveEmptyEntries)
                        Dim a = Form1.Activdoc.HandleToObject(h).GetAttributes
                        a(7).TextString = mp : a(17).TextString = mpg : a(16).TextString = mvn
                        If KofDOP = 0 Then a(8).TextString = otv : a(9).TextString = oa
                        ' A subscriber branch keeps its power, phase and line in attribute 10 and its cos φ in 12 too, which its editor and the route labels read.
                        Dim otvf() As String = otv.Split("*"c)
                        If KofDOP = 0 And a(1).TextString.Contains("Отв.") And (otvf(0) = "1ф" Or otvf(0) = "3ф") Then a(10).TextString = otvf(1) : a(12).TextString = otvf(2)
                        If KofOB = 0 Then a(13).TextString = pr
                    Next
                End If
                If forma = 20 Then
                    ' Each selected pole gets the specification, and its block keeps it.
                    Dim kn = Корректировка_новая
                    For k As Integer = 1 To kn.Kolvl
                        kn.masBLOCK2023(k, 7) = mp
                        kn.masBLOCK2023(k, 19) = mpg
                        kn.masBLOCK2023(k, 18) = mvn
                        If KofDOP = 0 Then
                            kn.masBLOCK2023(k, 40) = otv
                            kn.masBLOCK2023(k, 16) = oa
                        End If
                        If KofOB = 0 Then kn.masBLOCK2023(k, 17) = pr
                        If Form1.koffBL = 50 Then kn.SOHRAN2023(kn.Blok(k, 51), k)
                        If Form1.koffBL = 5 Then
                            ' The older pole keeps them in its attributes, where Form1 writes them.
                            Dim a = kn.Blok(k, 52)
                            a(7).TextString = mp : a(17).TextString = mpg : a(16).TextString = mvn
                            If KofDOP = 0 Then a(8).TextString = otv : a(9).TextString = oa
                            If KofOB = 0 Then a(13).TextString = pr
                        End If
                    Next
                End If
        End Select
    End Sub
End Class

' Menu handler that selects, in the active drawing, those references of the Блок_Опора_Нилед block
' on the layer shown in TextBox6 whose second attribute ends with the text in ComboBox4. After
' checks on the form fields and a Yes/No/Cancel prompt, it builds a filtered selection set over
' the whole drawing, tests each reference's attribute text, and collects the passing ones as
' AutoLISP handent expressions. Those are sent to the _SELECT command so the references end up
' selected in the editor. ToolStripTextBox5 and ToolStripTextBox6 give an optional lower and upper
' bound on the number at the start of the attribute, and ToolStripMenuItem59 switches between a
' simple match and the full filter.
Imports System.Text.RegularExpressions

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub ToolStripMenuItem28_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem28.Click
        Try

            ' TextBox6 becomes the layer filter below, so a single layer value is needed and the
            ' "*РАЗНЫЕ*" text is rejected literally.
            If TextBox6.Text = "*РАЗНЫЕ*" Then
                MsgBox("Только для одной линии!!!", vbCritical + vbSystemModal, "Ошибка")
                Exit Sub
            End If

            If ComboBox3.Text = "*РАЗНЫЕ*" Or ComboBox4.Text = "*РАЗНЫЕ*" Then
                MsgBox("Выделите однотипные опоры!!!", vbCritical + vbSystemModal, "Ошибка")
                Exit Sub
            End If

            Dim Prom As String = "Выбрать однотипные опоры одной марки???"
            Dim btn As MsgBoxStyle = vbYesNoCancel
            Dim header = "Сообщение"
            Dim result = MsgBox(Prom, btn + vbQuestion + TopMostMsg, header)
            ' Only Yes continues; every other answer returns.
            If result = vbNo Or result = vbCancel Or result = vbAbort Or result = vbIgnore Then Exit Sub

            Dim v

            v = Nothing

            ' AutoCAD's SelectionSets.Add raises an error when the name already exists, so an
            ' earlier "Sokol7" set is removed first.
            For Each s In Activdoc.SelectionSets
                If s.Name = "Sokol7" Then
                    s.Delete()
                    Exit For
                End If
            Next

            Dim Filter_Type(2) As Short
            Dim Filter_Data(2)

            Dim FilterType(2) As Short
            Dim FilterData(2)

            ' DXF group codes: 0 is entity type, 8 is layer, 2 is block name. The backquote in
            ' `*U* escapes the asterisk so names beginning *U also pass; dynamic block references
            ' carry such anonymous names, which is why the loop checks EffectiveName instead.
            FilterType(0) = 0
            FilterData(0) = "insert"
            FilterType(1) = 8
            FilterData(1) = TextBox6.Text
            FilterType(2) = 2
            FilterData(2) = "Блок_Опора_Нилед,`*U*"

            Dim newSelection = Activdoc.SelectionSets.Add("Sokol7")

            ' Mode 5 is acSelectionSetAll, so the whole drawing is scanned with the filter and the
            ' user picks nothing.
            newSelection.Select(5, , , FilterType, FilterData)

            Dim handl As String = ""

            ToolStrip4.Visible = False
            ProgressBar1.Visible = True
            ProgressBar1.Minimum = 0
            ' With N items the bar runs 0..N-1; each PerformStep adds one and clamps at Maximum,
            ' and after the loop it is forced full.
            If newSelection.count > 0 Then ProgressBar1.Maximum = newSelection.count - 1 Else ProgressBar1.Maximum = 0
            ProgressBar1.Value = 0
            ProgressBar1.Step = 1

            For Each inblock In newSelection
                ProgressBar1.PerformStep()

                If inblock.ObjectName = "AcDbBlockReference" Then
                    If inblock.EffectiveName = "Блок_Опора_Нилед" Then
                        v = inblock
                        Dim y = v.GetAttributes
                        ' Simple path: y(1) is the second attribute, and the part after its first
                        ' "\P" paragraph break is compared to ComboBox4.
                        If ToolStripMenuItem59.Checked And ToolStripTextBox5.Text = "" And ToolStripTextBox6.Text = "" Then
                            Dim N As String = y(1).TextString
                            If ComboBox4.Text = y(1).TextString.ToString.Remove(0, y(1).TextString.ToString.IndexOf("\P") + 2) Then handl = handl & "(handent """ & v.Handle & """)" & vbCr
                        Else

                            ' y1 is the reject flag: 0 keeps the reference, 1 drops it.
                            Dim y1 = 0

                            y = v.GetAttributes
                            Dim d As String = y(1).TextString

                            Try
                                Try
                                    ' Strips each \W width code up to its closing ";" or "}". If
                                    ' neither follows, b1 is -1, below a1, and the loop ends
                                    ' instead of repeating forever.
                                    While d.Contains("\W")
                                        Dim a1 = d.IndexOf("\W")
                                        Dim b1 As Integer
                                        If d.IndexOf(";", a1) >= 0 Then b1 = d.IndexOf(";", a1) Else b1 = d.IndexOf("}", a1)
                                        If b1 < a1 Then Exit While
                                        d = d.Remove(a1, b1 - a1 + 1)
                                    End While
                                Catch ex As Exception
                                End Try

                                ' Only when the menu item is unchecked does text containing "Отв."
                                ' reject the reference.
                                If ToolStripMenuItem59.Checked = False Then
                                    If d.Contains("Отв.") Then y1 = 1
                                End If

                                If ToolStripTextBox5.Text <> "" Or ToolStripTextBox6.Text <> "" Then

                                    Dim from As Integer = 0
                                    Dim too As Integer = 0

                                    Try
                                        Dim fr As String = ""

                                        ' An empty lower bound means 0 and an empty upper bound
                                        ' means 100000000, so either side can be left open.
                                        If ToolStripTextBox5.Text = "" Then
                                            from = 0
                                        Else
                                            fr = ToolStripTextBox5.Text
                                            ' Each digit run is one part. One part gives n*100000,
                                            ' two give a*100000+b*1000, and three give
                                            ' a*100000+b*1000+c. For example, "12/3" gives 1203000
                                            ' and "12/3/4" gives 1203004. A first part of 21475 or
                                            ' more overflows Integer, and the catch then keeps the
                                            ' bound's earlier value.
                                            Dim query = (From M As Match In Regex.Matches(fr, "[0-9]+(\[0-9]+)?") Select M.Groups(0).Value).ToArray
                                            If query.Length = 1 Then from = query(0) * 100000
                                            If query.Length = 2 Then from = query(0) * 100000 + query(1) * 1000
                                            If query.Length = 3 Then from = query(0) * 100000 + query(1) * 1000 + query(2)
                                        End If

                                        If ToolStripTextBox6.Text = "" Then
                                            too = 100000000
                                        Else
                                            fr = ToolStripTextBox6.Text
                                            Dim query = (From M As Match In Regex.Matches(fr, "[0-9]+(\[0-9]+)?") Select M.Groups(0).Value).ToArray
                                            If query.Length = 1 Then too = query(0) * 100000
                                            If query.Length = 2 Then too = query(0) * 100000 + query(1) * 1000
                                            If query.Length = 3 Then too = query(0) * 100000 + query(1) * 1000 + query(2)
                                        End If

                                    Catch ex As Exception
                                    End Try

                                    ' -1 stays when the text is empty or does not have one to
                                    ' three digit runs; since from is at least 0, such references
                                    ' fail the range test.
                                    Dim from1 As Integer = -1

                                    If d <> "" Then
                                        ' Keeps only the first paragraph and removes \L and %%U
                                        ' underline codes, so "{\L12/3}\P..." becomes "12/3" and
                                        ' encodes to 1203000 the same way as the bounds.
                                        If d.IndexOf("\P") >= 0 Then d = d.Remove(d.IndexOf("\P"), d.Length - d.IndexOf("\P"))
                                        d = d.Replace("{\L", "").Replace("}", "")
                                        d = d.Replace("%%U", "")
                                        Dim query1 = (From M As Match In Regex.Matches(d, "[0-9]+(\[0-9]+)?") Select M.Groups(0).Value).ToArray
                                        If query1.Length = 1 Then from1 = query1(0) * 100000
                                        If query1.Length = 2 Then from1 = query1(0) * 100000 + query1(1) * 1000
                                        If query1.Length = 3 Then from1 = query1(0) * 100000 + query1(1) * 1000 + query1(2)
                                    End If
                                    ' Both bounds are inclusive.
                                    If from <= from1 And from1 <= too Then
                                    Else
                                        y1 = 1
                                    End If
                                End If

                                ' Applies in the full path too. When TextString has no "\P",
                                ' IndexOf returns -1, so Remove(0, 1) drops only the first
                                ' character before comparing.
                                If ComboBox4.Text <> y(1).TextString.ToString.Remove(0, y(1).TextString.ToString.IndexOf("\P") + 2) Then y1 = 1
                            Catch ex As Exception
                            End Try

                            ' An exception inside the outer Try leaves y1 at the value it had
                            ' reached, and this test decides on that value.
                            If y1 = 0 Then handl = handl & "(handent """ & v.Handle & """)" & vbCr
                        End If
                    End If

                End If

            Next

            ProgressBar1.Value = ProgressBar1.Maximum

            If handl <> "" Then
                Try
                    ' PICKADD 2 makes each handle passed to SELECT add to the selection rather
                    ' than replace it.
                    Dim aa = Activdoc.GetVariable("PICKADD")
                    If aa <> 2S Then Activdoc.SetVariable("PICKADD", 2S)
                Catch ex As Exception

                End Try
                ' Each handent line is evaluated as AutoLISP and yields an entity for SELECT; the
                ' final extra return ends object selection.
                Activdoc.SendCommand("_SELECT" + vbCr + handl + vbCr)
            Else
                MsgBox("Нет таких опор!!!", vbCritical + vbSystemModal, "Ошибка")
            End If

            ProgressBar1.Visible = False
            ToolStrip4.Visible = True
            ProgressBar1.Value = 0

            Try
                ' Random.Next(2000, 2000) returns 2000 because min equals max, and likewise the
                ' Height is 100.
                Dim TastForm As New ToastForm(rng.Next(2000, 2000), "Команда выполнена УСПЕШНО!!!")
                TastForm.Height = rng.Next(100, 100)
                TastForm.Show()
            Catch ex As Exception

            End Try

        Catch ex As Exception
            ' On any failure the toolbar comes back and the bar is hidden and reset, as on the
            ' normal exit.
            ProgressBar1.Visible = False
            ToolStrip4.Visible = True
            ProgressBar1.Value = 0
        End Try
    End Sub


End Class

' Selects, in the active drawing, every "Блок_Опора_Нилед" block reference on the layer named in
' TextBox6 whose first attribute equals the first attribute of varAttributesBlPAM. When the range
' boxes are filled, it also requires the number in the second attribute to fall inside a packed
' numeric range. The matches are gathered as handent expressions and passed to the SELECT command
' in one SendCommand call. ToolStrip4 gives way to ProgressBar1 while the scan runs, and both are
' restored at the end or on any error. The three small handlers only reopen the
' ToolStripSplitButton5 drop-down.
Imports System.Text.RegularExpressions

Partial Public Class Form1
    Inherits System.Windows.Forms.Form


    Private Sub ToolStripMenuItem29_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem29.Click


        Try
            ' When kolBLOK equals 2 the command stops with an error and selects nothing.
            If kolBLOK = 2 Then
                MsgBox("Выберите одну опору!!!", vbCritical + vbSystemModal, "Ошибка")
                Exit Sub
            End If
            Dim msg1 As String = "Выбрать опоры одной марки провода???"
            Dim style1 = MsgBoxStyle.YesNoCancel
            Dim title1 = "Сообщение"
            Dim response1 = MsgBox(msg1, style1 + vbQuestion + TopMostMsg, title1)
            ' Only a Yes answer lets the selection go ahead.
            If response1 = vbNo Or response1 = vbCancel Or response1 = vbAbort Or response1 = vbIgnore Then Exit Sub
            Dim znachblPAM As String = ""
            Try
                ' The reference mark is the first attribute of the chosen block; if reading it
                ' throws, the mark stays empty.
                znachblPAM = varAttributesBlPAM(0).TextString
            Catch ex As Exception
            End Try
            Dim SelectionSet As Object = Nothing
            Dim Set1 = Activdoc.SelectionSets
            ' Any set left over under this name is deleted first, because SelectionSets.Add raises
            ' an error on a name that already exists.
            For Each Set1_in In Set1
                If Set1_in.Name = "Brirolio7" Then
                    Set1_in.Delete()
                    Exit For
                End If
            Next Set1_in


            ' DXF filter: code 0 limits the set to inserts, 8 to the layer typed in TextBox6, and
            ' 2 to the named block or, through the escaped pattern "`*U*", to anonymous block
            ' names. That is why EffectiveName is checked again inside the loop.
            Dim intCodes(2) As Short
            Dim varValues(2) As Object

            ReDim intCodes(2)
            ReDim varValues(2)
            intCodes(0) = 0
            varValues(0) = "insert"
            intCodes(1) = 8
            varValues(1) = TextBox6.Text
            intCodes(2) = 2
            varValues(2) = "Блок_Опора_Нилед,`*U*"
            SelectionSet = Activdoc.SelectionSets.Add("Brirolio7")
            ' Mode 5 selects the whole drawing through the filter, with no user picking.
            SelectionSet.Select(5, , , intCodes, varValues)

            Dim MySelectionSet11 As Object
            Dim MySelectionSet1 As Object
            Dim prom5 As String = ""

            ToolStrip4.Visible = False
            ProgressBar1.Visible = True
            ProgressBar1.Minimum = 0
            ' Math.Max keeps Maximum at 0 when the set is empty, instead of -1.
            ProgressBar1.Maximum = Math.Max(0, SelectionSet.count - 1)
            ProgressBar1.Value = 0
            ProgressBar1.Step = 1
            For Each iEntity In SelectionSet
                ProgressBar1.PerformStep()
                ' Check to see if the entity is a BlockReference
                If iEntity.ObjectName = "AcDbBlockReference" Then
                    ' Check to see that your block is what you think it is
                    If iEntity.EffectiveName = "Блок_Опора_Нилед" Then
                        MySelectionSet11 = iEntity

                        MySelectionSet1 = MySelectionSet11.GetAttributes
                        ' With ToolStripMenuItem59 checked and both range boxes empty, only the
                        ' first-attribute match decides. No "Отв." check or range check is made.
                        If ToolStripMenuItem59.Checked = True And ToolStripTextBox5.Text = "" And ToolStripTextBox6.Text = "" Then
                            Dim str1 As String = MySelectionSet1(1).TextString
                            If MySelectionSet1(0).TextString = znachblPAM Then
                                ' Each hit becomes an AutoLISP (handent "handle") expression on
                                ' its own line, ready to answer the SELECT prompt.
                                prom5 = prom5 & "(handent """ & MySelectionSet11.Handle & """)" & vbCr
                            End If
                        Else
                            ' flag1 set to 1 rejects the block. Any exception in the checks below
                            ' leaves it at whatever value it had reached.
                            Dim flag1 As Integer = 0
                            MySelectionSet1 = MySelectionSet11.GetAttributes
                            Dim str1 As String = MySelectionSet1(1).TextString
                            Try
                                Try

                                    ' Strips each \W width code up to the next ";" after it, or
                                    ' the next "}" if there is none. If neither exists, stripping
                                    ' stops with what is left.
                                    While (str1.Contains("\W"))
                                        Dim k123 = str1.IndexOf("\W")
                                        Dim h123 As Integer
                                        If str1.IndexOf(";", k123) >= 0 Then
                                            h123 = str1.IndexOf(";", k123)
                                        Else
                                            h123 = str1.IndexOf("}", k123)
                                        End If
                                        If h123 < 0 Then Exit While
                                        str1 = str1.Remove(k123, h123 - k123 + 1)

                                    End While
                                Catch ex As Exception
                                End Try

                                If ToolStripMenuItem59.Checked = False Then
                                    ' With ToolStripMenuItem59 unchecked, texts containing "Отв."
                                    ' are always rejected.
                                    If str1.Contains("Отв.") Then flag1 = 1
                                End If
                                If ToolStripTextBox5.Text <> "" Or ToolStripTextBox6.Text <> "" Then

                                    Dim f1 As Integer = 0
                                    Dim f2 As Integer = 0
                                    Dim f3 As Integer
                                    Try
                                        Dim StringFreq As String = ""
                                        ' An empty lower box gives f1 = 0, so the range is open
                                        ' below.
                                        If ToolStripTextBox5.Text = "" Then
                                            f1 = 0
                                        Else
                                            StringFreq = ToolStripTextBox5.Text

                                            ' Every run of digits is one match. Up to three
                                            ' numbers are packed into one integer, e.g. "12.3.5"
                                            ' gives 12*100000 + 3*1000 + 5 = 1203005, and "12.3"
                                            ' gives 1203000.
                                            Dim d = From M As Match In Regex.Matches(StringFreq, "[0-9]+(\[0-9]+)?") Select M.Groups(0).Value

                                            Dim arr() As String = d.ToArray()

                                            ' Two or three numbers pack as the comment above
                                            ' shows. With more than three numbers, f1 keeps its
                                            ' previous value.
                                            If arr.Length = 1 Then f1 = CDbl(arr(0)) * 100000
                                            If arr.Length = 2 Then f1 = CDbl(arr(0)) * 100000 + CDbl(arr(1)) * 1000
                                            If arr.Length = 3 Then f1 = CDbl(arr(0)) * 100000 + CDbl(arr(1)) * 1000 + CDbl(arr(2))

                                        End If

                                        If ToolStripTextBox6.Text = "" Then
                                            ' An empty upper box gives f2 = 100000000, which is
                                            ' above 999 * 100000, so the range is open above.
                                            f2 = 100000000
                                        Else
                                            StringFreq = ToolStripTextBox6.Text

                                            Dim d = From M As Match In Regex.Matches(StringFreq, "[0-9]+(\[0-9]+)?") Select M.Groups(0).Value

                                            Dim arr() As String = d.ToArray()

                                            If arr.Length = 1 Then f2 = CDbl(arr(0)) * 100000
                                            If arr.Length = 2 Then f2 = CDbl(arr(0)) * 100000 + CDbl(arr(1)) * 1000
                                            If arr.Length = 3 Then f2 = CDbl(arr(0)) * 100000 + CDbl(arr(1)) * 1000 + CDbl(arr(2))
                                        End If
                                    Catch ex As Exception
                                    End Try


                                    ' f3 stays -1 when the text is empty or holds no number, or
                                    ' more than three. Since f1 is at least 0, such blocks fail
                                    ' the range test.
                                    f3 = -1
                                    If str1 <> "" Then
                                        ' Only the text before the first "\P" paragraph break is
                                        ' kept.
                                        If str1.Contains("\P") Then str1 = str1.Remove(str1.IndexOf("\P"), str1.Length - str1.IndexOf("\P"))
                                        ' "{\L" and "%%U" underline codes and closing braces are
                                        ' stripped so they do not affect the number matching.
                                        str1 = str1.Replace("{\L", "").Replace("}", "")
                                        str1 = str1.Replace("%%U", "")

                                        Dim StringFreq As String = str1
                                        Dim d = From M As Match In Regex.Matches(StringFreq, "[0-9]+(\[0-9]+)?") Select M.Groups(0).Value
                                        Dim arr() As String = d.ToArray()
                                        If arr.Length = 1 Then f3 = CDbl(arr(0)) * 100000
                                        If arr.Length = 2 Then f3 = CDbl(arr(0)) * 100000 + CDbl(arr(1)) * 1000
                                        If arr.Length = 3 Then f3 = CDbl(arr(0)) * 100000 + CDbl(arr(1)) * 1000 + CDbl(arr(2))
                                    End If

                                    ' Inclusive range test. Example: lower "10" gives f1 = 1000000
                                    ' and upper "12.5" gives f2 = 1205000. A text "11.2" gives f3
                                    ' = 1102000 and is kept; "12.6" gives 1206000 and is rejected.
                                    If (f1 <= f3) And (f3 <= f2) Then
                                    Else
                                        flag1 = 1
                                    End If

                                End If

                                ' The first attribute must still equal the reference mark,
                                ' whatever the range result.
                                If MySelectionSet1(0).TextString <> znachblPAM Then flag1 = 1
                            Catch ex As Exception
                            End Try
                            If flag1 = 0 Then prom5 = prom5 & "(handent """ & MySelectionSet11.Handle & """)" & vbCr

                        End If

                    End If
                End If
            Next

            ' The bar is filled to the end after the scan finishes.
            ProgressBar1.Value = ProgressBar1.Maximum
            If prom5 <> "" Then
                Try


                    Dim GV = Activdoc.GetVariable("PICKADD")
                    ' PICKADD 2 makes each handent entry add to the current selection rather than
                    ' replace it.
                    If GV <> CShort(2) Then Activdoc.SetVariable("PICKADD", CShort(2))
                Catch ex As Exception

                End Try


                ' A single SELECT call feeds all the handent lines. The final carriage return ends
                ' the object prompt.
                Activdoc.SendCommand("_SELECT" & vbCr & prom5 & vbCr)
            Else
                ' An empty prom5 means no block passed, so a message is shown instead of running
                ' SELECT.
                MsgBox("Нет таких опор!!!", vbCritical + vbSystemModal, "Ошибка")
            End If

            ProgressBar1.Visible = False
            ToolStrip4.Visible = True
            ProgressBar1.Value = 0
            Try
                ' Random.Next with equal bounds returns that bound, so the toast always gets 2000
                ' and a height of 100.
                Dim toast As ToastForm = New ToastForm(rng.Next(2000, 2000), "Команда выполнена УСПЕШНО!!!")
                toast.Height = rng.Next(100, 100)
                toast.Show()
            Catch ex As Exception
            End Try
        Catch ex As Exception
            ' On any failure the toolbar and progress bar are put back as they were before the
            ' scan.
            ProgressBar1.Visible = False
            ToolStrip4.Visible = True
            ProgressBar1.Value = 0
        End Try


    End Sub

    ''' <summary>
    ''' Clicking this option reopens the ToolStripSplitButton5 drop-down, so more settings can be
    ''' changed without opening it again.
    ''' </summary>
    Private Sub ToolStripMenuItem59_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem59.Click
        Try
            ToolStripSplitButton5.ShowDropDown()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same as for ToolStripMenuItem59: the drop-down is shown again after the click.
    ''' </summary>
    Private Sub ToolStripMenuItem60_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem60.Click
        Try
            ToolStripSplitButton5.ShowDropDown()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same as for ToolStripMenuItem59: the drop-down is shown again after the click.
    ''' </summary>
    Private Sub ToolStripMenuItem61_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem61.Click
        Try
            ToolStripSplitButton5.ShowDropDown()
        Catch ex As Exception

        End Try
    End Sub
End Class

' Handles a menu command that finds the pole blocks on one layer of the active drawing and passes
' the matching ones to the drawing's SELECT command. It rebuilds a named selection set, filtered
' by entity type, layer and block name, then walks it. It keeps block references whose effective
' name is the pole block and, unless one menu option is checked with no height bounds, filters
' them by the text of their second attribute. Kept poles become handent expressions joined into
' one string sent with the command, while a progress bar replaces the toolbar during the walk.
Imports System.Text.RegularExpressions
Imports System.Data.SqlServerCe
Imports System.Data.SqlClient
Imports System.Data.SQLite
Imports Newtonsoft.Json

Partial Public Class Form1
    Inherits Form


    Private Sub ToolStripMenuItem27_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem27.Click
        Try
            ' TextBox6 supplies the layer used in the selection filter; the marker value stands
            ' for several layers, which this command refuses.
            If TextBox6.Text = "*РАЗНЫЕ*" Then
                MsgBox("Только для одной линии!!!", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly + MsgBoxStyle.SystemModal, "Ошибка")
                Exit Sub
            End If
            Dim st = MsgBox("Выбрать всю линию???", MsgBoxStyle.Question + vbYesNoCancel + TopMostMsg, "Сообщение")
            ' Only Yes, or a result not listed here, lets the command continue.
            If st = vbNo Or st = vbCancel Or st = vbAbort Or st = vbIgnore Then
                Exit Sub
            End If

            Dim acSSet As Object

            Dim p As Object

            Dim selectionSet
            selectionSet = Activdoc.SelectionSets
            ' AutoCAD raises an error when a selection set is added under a name that already
            ' exists, so any earlier "Sokol7" set is deleted first.
            For Each obj In selectionSet
                If obj.Name = "Sokol7" Then
                    obj.Delete()
                    Exit For
                End If
            Next

            Dim acFilterType(2) As Short
            Dim acFilterData(2) As Object

            'Помещаем в массивы acFilterType и acFilterData
            'код принадлежащий объекту DXF и его значение, которые  
            'необходимо отфильтровать
            'Очевидно, что оба массива должны быть синхронизированы - 
            'должны описывать одно и то же условие
            ReDim acFilterType(2)
            ReDim acFilterData(2)
            acFilterType(0) = 0
            acFilterData(0) = "insert"
            acFilterType(1) = 8    ' код слоя
            acFilterData(1) = TextBox6.Text   ' ил: "_MP*"
            acFilterType(2) = 2    ' код блока
            ' Block names form a comma-separated wildcard list; the backquote makes the first
            ' asterisk literal, so `*U* also matches anonymous block names, and EffectiveName is
            ' checked below to keep only the pole block among them.
            acFilterData(2) = "Блок_Опора_Нилед,`*U*"


            'Добавляем выбираемое множество в коллекцию выбираемых множеств
            acSSet = Activdoc.SelectionSets.Add("Sokol7")

            ' Mode 5 selects across the whole drawing with the filter, so no points are passed.
            acSSet.Select(5, , , acFilterType, acFilterData)

            Dim txt = ""
            ToolStrip4.Visible = False
            ProgressBar1.Visible = True
            ProgressBar1.Minimum = 0
            ' Math.Max keeps the maximum valid for an empty set, and PerformStep stops at Maximum
            ' rather than overflowing.
            ProgressBar1.Maximum = Math.Max(acSSet.count - 1, 0)
            ProgressBar1.Value = 0
            ProgressBar1.Step = 1

            For Each ent In acSSet
                ProgressBar1.PerformStep()
                If ent.ObjectName = "AcDbBlockReference" Then
                    If ent.EffectiveName = "Блок_Опора_Нилед" Then
                        p = ent
                        ' With the option checked and both height boxes empty, every pole is taken
                        ' without reading its attributes.
                        If ToolStripMenuItem59.Checked = True And ToolStripTextBox5.Text = "" And ToolStripTextBox6.Text = "" Then
                            txt = txt & "(handent " & Chr(34) & p.Handle & Chr(34) & ")" & vbCr
                        Else
                            Dim kol As Integer = 0
                            Dim Attr = p.GetAttributes
                            ' Attr(1) is the second attribute, whose text holds the description
                            ' parsed below; this line sits outside the inner Try, so a failure
                            ' here reaches the outer handler and ends the whole walk.
                            Dim text1 As String = Attr(1).TextString

                            ' Any exception in this block leaves kol at 0, so the pole is still
                            ' selected.
                            Try
                                Try
                                    ' Strips each run from "\W" to the next ";" after it, or to "}" when
                                    ' there is no such ";". When neither follows, the stripping ends and
                                    ' keeps what is left.
                                    While text1.Contains("\W") = True
                                        Dim i1 As Integer = text1.IndexOf("\W")
                                        Dim i2 As Integer
                                        If text1.IndexOf(";", i1) >= 0 Then
                                            i2 = text1.IndexOf(";", i1)
                                        Else
                                            i2 = text1.IndexOf("}", i1)
                                        End If
                                        If i2 < 0 Then Exit While
                                        text1 = text1.Remove(i1, i2 - i1 + 1)
                                    End While
                                Catch ex As Exception
                                End Try


                                ' Если Галка не нажата, проверяем на наличие "Отв." в описании опоры
                                If ToolStripMenuItem59.Checked = False Then
                                    ' With the option unchecked, poles whose description contains
                                    ' "Отв." are dropped.
                                    If text1.Contains("Отв.") = True Then
                                        kol = 1
                                    End If
                                End If
                                ' Проверяем, нужна ли селекция по Высоте стойки
                                If ToolStripTextBox5.Text <> "" Or ToolStripTextBox6.Text <> "" Then
                                    ' Oh2 stays 0 when the upper box has text but not one to three
                                    ' numbers, so any positive height then fails the range.
                                    Dim Oh1 As Integer = 0
                                    Dim Oh2 As Integer = 0
                                    Try
                                        Dim ss = ""
                                        ' От
                                        If ToolStripTextBox5.Text = "" Then
                                            Oh1 = 0
                                        Else
                                            ss = ToolStripTextBox5.Text
                                            Dim matchesVariable As MatchCollection = Regex.Matches(ss, "[0-9]+(\[0-9]+)?")
                                            Dim ArrayVariable() As String = (From M In matchesVariable Select CType(M, Match).Groups(0).Value).ToArray()
                                            ' Numbers found in the text are packed into one value
                                            ' as first*100000 + second*1000 + third. For example,
                                            ' "12 3 5" gives 1203005 and "10 5" gives 1005000.
                                            If ArrayVariable.Length = 1 Then Oh1 = CDbl(ArrayVariable(0)) * 100000
                                            If ArrayVariable.Length = 2 Then Oh1 = CDbl(ArrayVariable(0)) * 100000 + CDbl(ArrayVariable(1)) * 1000
                                            If ArrayVariable.Length = 3 Then Oh1 = CDbl(ArrayVariable(0)) * 100000 + CDbl(ArrayVariable(1)) * 1000 + CDbl(ArrayVariable(2))
                                        End If
                                        ' До
                                        If ToolStripTextBox6.Text = "" Then
                                            ' An empty upper bound becomes 100000000, which leaves
                                            ' the range open above.
                                            Oh2 = 100000000
                                        Else
                                            ss = ToolStripTextBox6.Text
                                            Dim matchesVariable As MatchCollection = Regex.Matches(ss, "[0-9]+(\[0-9]+)?")
                                            Dim ArrayVariable() As String = (From M In matchesVariable Select CType(M, Match).Groups(0).Value).ToArray()
                                            If ArrayVariable.Length = 1 Then Oh2 = CDbl(ArrayVariable(0)) * 100000
                                            If ArrayVariable.Length = 2 Then Oh2 = CDbl(ArrayVariable(0)) * 100000 + CDbl(ArrayVariable(1)) * 1000
                                            If ArrayVariable.Length = 3 Then Oh2 = CDbl(ArrayVariable(0)) * 100000 + CDbl(ArrayVariable(1)) * 1000 + CDbl(ArrayVariable(2))

                                        End If
                                    Catch ex As Exception

                                    End Try

                                    ' -1 marks a missing height; because the lower bound is at
                                    ' least 0, such poles fail the range check and are dropped.
                                    Dim hei = -1
                                    If text1 <> "" Then
                                        ' Everything from the first \P on is cut, then the {\L, }
                                        ' and %%U codes are removed, so only numbers from the
                                        ' first line of the description are read.
                                        If text1.Contains("\P") Then text1 = text1.Remove(text1.IndexOf("\P"), text1.Length - text1.IndexOf("\P"))
                                        text1 = text1.Replace("{\L", "").Replace("}", "")
                                        text1 = text1.Replace("%%U", "")
                                        Dim ss As String = text1
                                        Dim matchesVariable As MatchCollection = Regex.Matches(ss, "[0-9]+(\[0-9]+)?")
                                        ' Тут у нас набор из 1-3-х элементов, в зависимости от того сколько числовых групп найдено в строке ss
                                        Dim ArrayVariable() As String = (From M In matchesVariable Select CType(M, Match).Groups(0).Value).ToArray()
                                        If ArrayVariable.Length = 1 Then hei = CDbl(ArrayVariable(0)) * 100000
                                        If ArrayVariable.Length = 2 Then hei = CDbl(ArrayVariable(0)) * 100000 + CDbl(ArrayVariable(1)) * 1000
                                        If ArrayVariable.Length = 3 Then hei = CDbl(ArrayVariable(0)) * 100000 + CDbl(ArrayVariable(1)) * 1000 + CDbl(ArrayVariable(2))
                                    End If

                                    ' For example, bounds "10" and "12 5" give 1000000 and
                                    ' 1205000; a description "11 2" gives 1102000, which lies
                                    ' inside, so kol stays 0 and the pole is kept.
                                    If Oh1 <= hei And hei <= Oh2 Then
                                    Else
                                        kol = 1
                                    End If
                                End If
                            Catch ex As Exception
                            End Try
                            ' kol = 0 means no rule excluded the pole, so its handle is added.
                            If kol = 0 Then
                                txt = txt & "(handent " & Chr(34) & p.Handle & Chr(34) & ")" & vbCr
                            End If

                        End If
                    End If

                End If
            Next
            If txt <> "" Then
                Try
                    ' PICKADD is set to 2 so each handent pick adds to the selection instead of
                    ' replacing it; a failure to read or set it is ignored and the command is
                    ' still sent.
                    Dim value = Activdoc.GetVariable("PICKADD")
                    If value <> CShort(2) Then
                        Activdoc.SetVariable("PICKADD", CShort(2))
                    End If
                Catch ex As Exception

                End Try

                ' Each handent line answers one object prompt of SELECT, and the trailing carriage
                ' return ends the prompt.
                Activdoc.SendCommand("_SELECT" & vbCr & txt & vbCr)
            Else
                MsgBox("Нет таких опор!!!", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly + MsgBoxStyle.SystemModal, "Ошибка")
            End If

            ProgressBar1.Visible = False
            ToolStrip4.Visible = True
            ProgressBar1.Value = 0
            Try
                ' Random.Next with equal bounds returns that bound, so the toast always gets 2000
                ' and a height of 100.
                Dim toast = New ToastForm(rng.Next(2000, 2000), "Команда выполнена УСПЕШНО!!!") With {.Height = rng.Next(100, 100)}
                toast.Show()
            Catch ex As Exception

            End Try

        Catch ex As Exception
            ' Any error restores the toolbar and hides the progress bar without showing a message.
            ProgressBar1.Visible = False
            ToolStrip4.Visible = True
            ProgressBar1.Value = 0
        End Try
    End Sub

End Class

' Checks the loaded cable data for problems when the button is pressed and reports them all in one
' message box, or closes the results panel on the next press. The button caption holds the state
' between clicks. In the run state the handler reads row types in DataGridView4, then scans the
' ticked, visible rows of DataGridView1 for an empty column 10 and for column 3/column 4 pairs
' that occur more than once, and joins every finding into one report string.
Imports System.IO.Directory
Imports System.Runtime.InteropServices
Imports DocumentFormat.OpenXml.Drawing.Diagrams
Imports DocumentFormat.OpenXml.Packaging
Imports DocumentFormat.OpenXml.Bibliography
Imports DocumentFormat.OpenXml.Drawing.Charts
Imports DocumentFormat.OpenXml.Wordprocessing
Imports DocumentFormat.OpenXml
Imports System.Drawing
Partial Public Class Кабель_редактор
    Inherits System.Windows.Forms.Form

    Public MASSIVPAM$

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Try
            ' Nothing is checked while the grid has no rows, and the handler stops here.
            If DataGridView1.Rows.Count = 0 Then
                MsgBox("Файл НЕ ЗАГРУЖЕН!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                Exit Sub
            End If
        Catch ex As Exception

        End Try


        Try
            ' The caption picks the branch; any other caption closes the results panel.
            If Button6.Text = "ЗАПУСТИТЬ" Then
                SplitContainer2.Panel2Collapsed = True
                ToolStripButton19.Text = "Редактор выноски МУФТЫ"
                ToolStripButton19.Image = My.Resources.Редактировать.ToBitmap
                DataGridView4.ClearSelection()
                DataGridView4.CurrentCell = Nothing
                Try
                    Dim pr_oh = 0
                    Dim pr_baz = 0
                    Dim pr_Z = 0
                    Dim str1$ = ""
                    Dim str4$ = ""
                    ' Each DataGridView4 row sets one of two flags: the first when its column 6 is
                    ' one of the three listed types, the second for any other value. Once set, a
                    ' flag stays set.
                    For i = 0 To DataGridView4.RowCount - 1
                        If DataGridView4.Item(6, i).Value = "Кабельная линия" _
                        Or DataGridView4.Item(6, i).Value = "Закрытый переход" _
                        Or DataGridView4.Item(6, i).Value = "Муфта" Then
                            pr_oh = 1
                        Else
                            pr_baz = 1
                        End If
                    Next

                    ' Each row holds a column 3 value, a column 4 value and how many times that
                    ' pair occurred, as a string. There is room for 10001 distinct pairs; past
                    ' that the index error goes to the Catch below, which shows its message.
                    Dim massiv_noumeratsiy_6(10000, 2) As String
                    Dim Gamma = 0
                    Dim Alfa As Integer
                    Dim Beta As String

                    For i = 0 To DataGridView1.RowCount - 1
                        ' Only ticked rows (column 1 True) that are not hidden by a filter are
                        ' counted.
                        If DataGridView1.Item(1, i).Value = True And DataGridView1.Rows(i).Visible = True Then
                            If DataGridView1.Item(6, i).Value = "Кабельная линия" _
                            Or DataGridView1.Item(6, i).Value = "Закрытый переход" _
                            Or DataGridView1.Item(6, i).Value = "Муфта" Then
                                If DataGridView1.Item(10, i).Value = "" Then pr_Z = 1
                                ' This is a linear search over the pairs stored so far. The upper
                                ' bound Gamma is read once when the loop starts, so adding a pair
                                ' on the last pass ends the loop.
                                For j = 0 To Gamma
                                    ' This branch runs only for the first qualifying row. Unset
                                    ' array slots are Nothing, and VB treats Nothing as equal to
                                    ' "" here.
                                    If Gamma = 0 And massiv_noumeratsiy_6(Gamma, 2) = "" Then
                                        massiv_noumeratsiy_6(Gamma, 0) = DataGridView1.Item(3, i).Value
                                        massiv_noumeratsiy_6(Gamma, 1) = DataGridView1.Item(4, i).Value
                                        massiv_noumeratsiy_6(Gamma, 2) = "1"
                                    Else
                                        ' Example: the pairs (5,A), (5,A), (7,B) give slot 0 =
                                        ' (5,A,"2") and slot 1 = (7,B,"1"), with Gamma = 1.
                                        If massiv_noumeratsiy_6(j, 0) = DataGridView1.Item(3, i).Value And massiv_noumeratsiy_6(j, 1) = DataGridView1.Item(4, i).Value Then
                                            ' The count is stored as text, so it is turned into an
                                            ' integer, incremented and turned back into a string.
                                            massiv_noumeratsiy_6(j, 2) = CInt(massiv_noumeratsiy_6(j, 2)) + 1
                                            Exit For
                                        Else
                                            If j = Gamma Then
                                                Gamma = Gamma + 1
                                                massiv_noumeratsiy_6(Gamma, 0) = DataGridView1.Item(3, i).Value
                                                massiv_noumeratsiy_6(Gamma, 1) = DataGridView1.Item(4, i).Value
                                                massiv_noumeratsiy_6(Gamma, 2) = "1"
                                            End If
                                        End If
                                    End If
                                Next
                            End If

                            Try
                                If MASSIVPAM <> "" Then
                                    If DataGridView1.Item(6, i).Value = "Кабельная линия" Then

                                    End If
                                End If
                            Catch ex As Exception

                            End Try

                        End If
                    Next

                    For j = 0 To Gamma
                        ' A count of "1" means the pair occurred once, and "" means the slot is
                        ' unused, so only repeated pairs are listed. For example, (5,A) seen 3
                        ' times gives the line "A т.№5-3шт.".
                        If massiv_noumeratsiy_6(j, 2) <> "1" And massiv_noumeratsiy_6(j, 2) <> "" Then
                            str1 = str1 & massiv_noumeratsiy_6(j, 1) & " т.№" & massiv_noumeratsiy_6(j, 0) & "-" & massiv_noumeratsiy_6(j, 2) & "шт." & Chr(13)
                        End If
                    Next

                    Dim str5$ = ""

                    ' Only the two DataGridView4 flags open the panel and switch the caption. The
                    ' empty-column-10 flag and repeated pairs only add text to the message.
                    If pr_oh = 1 Then
                        str5 = str5 & "В файле есть непронумерованые участки" & Chr(13)
                        SplitContainer3.Panel2Collapsed = False
                        Button6.Text = "ЗАКРЫТЬ"
                    End If

                    If pr_baz = 1 Then
                        str5 = str5 & "В файле есть трубы, не лежащие на КЛ" & Chr(13)
                        SplitContainer3.Panel2Collapsed = False
                        Button6.Text = "ЗАКРЫТЬ"
                    End If

                    If pr_Z = 1 Then
                        str5 = str5 & "В файле есть участки с незаполненноой отметкой Z" & Chr(13)
                    End If

                    If str1 <> "" Then str5 = str5 & "Участки с одинаковыми номерами точек:" & Chr(13) & str1

                    ' If no check found anything, a single message says the file has no errors.
                    If str5 = "" Then
                        MsgBox("В файле НЕТ ОШИБОК!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Information, "Сообщение")
                    Else
                        MsgBox(str5, MsgBoxStyle.SystemModal + MsgBoxStyle.Information, "Сообщение")
                    End If

                Catch ex As Exception
                    ' Any error is shown here, including running past the 10001 pair slots.
                    MsgBox(ex.Message, MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                End Try
            Else
                ' This restores the run caption, so the next click runs the checks again.
                Button6.Text = "ЗАПУСТИТЬ"
                SplitContainer3.Panel2Collapsed = True
            End If
        Catch ex As Exception

        End Try
    End Sub

End Class

' Renumbers and edits block attributes in the active drawing from rows of DataGridView5, where
' column 1 holds a row type, column 2 an object handle and column 3 a number label. Button14_Click
' numbers every "Абонент" row in order, writes that number into each block resolved through
' Activdoc.HandleToObject, and drops rows whose handle failed. The two grid handlers open the
' column 0 editor on one click and commit its value at once. The commit raises CellValueChanged,
' which, while koff is 0, rewrites that row's attribute strings from a matching row of
' Первоначальная_База.DataGridView3 and passes them to SPECotv or SPECmag.
Imports System.Data.SqlClient
Imports System.Data.SqlServerCe
Imports Newtonsoft
Imports System.Text.RegularExpressions
Imports System.Net.Mail
Imports System.Security
Imports System.Runtime.InteropServices


Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub Button14_Click(sender As Object, e As EventArgs) Handles Button14.Click
        Try
            Dim msgText As String = "Вы уверены, что хотите пронумеровать абонентские ответвления???"
            Dim msgTitle As String
            Dim msgStyle As MsgBoxStyle = MsgBoxStyle.YesNoCancel
            msgTitle = "Сообщение"
            ' Adding 32 sets the Question icon on top of the Yes/No/Cancel buttons, and TopMostMsg
            ' is added to that style as well.
            Dim Result As MsgBoxResult = MsgBox(msgText, msgStyle + 32 + TopMostMsg, msgTitle)
            ' Only Yes carries on; every other answer leaves the drawing and grid untouched.
            If Result = MsgBoxResult.No Or Result = MsgBoxResult.Cancel Or Result = MsgBoxResult.Abort Or Result = MsgBoxResult.Ignore Then
                Exit Sub
            End If
            Dim dsds As String = TextBox2.Text
            ' Each digit run in TextBox2.Text is one match, and the last of up to three becomes
            ' the prefix: "ТП-5 Ф-2" gives {"5","2"}, so qqq is "2". With no match or more than
            ' three, qqq stays empty and labels come out as "-1", "-2".
            Dim bff() As String = (From M As Match In System.Text.RegularExpressions.Regex.Matches(dsds, "[0-9]+(\[0-9]+)?") Select M.Groups(0).Value).ToArray()
            Dim qqq As String = ""
            If bff.Length = 1 Then
                qqq = bff(0)
            End If
            If bff.Length = 2 Then
                qqq = bff(1)
            End If
            If bff.Length = 3 Then
                qqq = bff(2)
            End If
            ' zz1 records that some row failed, zz that at least one subscriber was processed, and
            ' asd is the running number from 1.
            Dim zz1 As Integer = 0
            Dim zz As Integer = 0
            Dim asd As Integer = 1
            For i = 0 To DataGridView5.RowCount - 1
                If DataGridView5.Item(1, i).Value = "Абонент" Then
                    Try
                        If DataGridView5.Item(2, i).Value <> "" Then
                            ' A stale or invalid handle throws here and sends the row to the catch
                            ' below.
                            Dim ins1ct_data_2 = Activdoc.HandleToObject(DataGridView5.Item(2, i).Value)
                            Dim attributes1 = ins1ct_data_2.GetAttributes
                            ' The label goes into column 3 before the marker test, so a row gets
                            ' its number even when attribute 1 lacks "Отв. №".
                            DataGridView5.Item(3, i).Value = qqq & "-" & asd
                            If attributes1(1).TextString.ToString.Contains("Отв. №") Then
                                ' MText codes: \L underlines the "Отв. №" number and \P starts a
                                ' new line holding ComboBox4.Text.
                                attributes1(1).TextString = "{\LОтв. №" + DataGridView5.Item(3, i).Value + "}\P" + ComboBox4.Text
                                If progIDstr = "AutoCAD.Application" Then
                                    If CheckBox11.Checked = True Then
                                        ' Keeps attribute 5 from its first "=" on and puts "L"
                                        ' plus the counter in front: "L7=25" with asd 3 becomes
                                        ' "L3=25". With no "=", IndexOf gives -1, Remove throws,
                                        ' and the row is handled as failed.
                                        Dim asd2 As Integer = attributes1(5).TextString.ToString.IndexOf("=")
                                        attributes1(5).TextString = "L" & asd & attributes1(5).TextString.ToString.Remove(0, asd2)
                                    End If
                                End If
                            End If
                            ' The counter advances only after the attribute writes succeed, so a
                            ' failed row does not use up a number.
                            asd = asd + 1
                            zz = 1
                            ' Update pushes the changed attributes back into the drawing object.
                            ins1ct_data_2.Update()
                        End If
                    Catch es As Exception
                        zz1 = 1
                        ' An emptied handle marks the row for removal in the pass below.
                        DataGridView5.Item(2, i).Value = ""
                    End Try
                End If
            Next
            If zz1 = 1 Then
                ' Walking backwards keeps the indices of unvisited rows valid as rows are removed;
                ' every row with an empty handle goes, not only the rows that failed just now.
                For i = DataGridView5.RowCount - 1 To 0 Step -1
                    If DataGridView5.Item(2, i).Value = "" Then
                        DataGridView5.Rows.RemoveAt(i)
                    End If
                Next
            End If
            If zz = 1 Then
                Try
                    ' Random.Next returns the lower bound when both bounds are equal, so this
                    ' always passes 2000 and sets a height of 100.
                    Dim toastForm = New ToastForm(rng.Next(2000, 2000), "Команда выполнена успешно!!!") With {.Height = rng.Next(100, 100)}
                    toastForm.Show()
                Catch q As Exception
                End Try
            Else
                Try
                    ' Shown when no subscriber row with a handle got through the loop.
                    Dim toastForm = New ToastForm(rng.Next(2000, 2000), "Абонентов нет!!!") With {.Height = rng.Next(100, 100)}
                    toastForm.Show()
                Catch ErLoop As Exception
                End Try
            End If

        Catch ex1 As Exception
        End Try
    End Sub
    ''' <summary>
    ''' A single click on column 0 enters edit mode, and the F4 key sent then opens the drop-down
    ''' list of a combo-box editor.
    ''' </summary>
    Private Sub DataGridView5_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView5.CellClick
        Try
            If e.ColumnIndex = 0 Then
                DataGridView5.CurrentCell = DataGridView5.Item(e.ColumnIndex, e.RowIndex)
                If DataGridView5.CurrentCell.IsInEditMode = False Then
                    DataGridView5.BeginEdit(True)
                    System.Windows.Forms.SendKeys.Send("{F4}")
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Clearing the current cell ends the edit and commits the column 0 value, so CellValueChanged
    ''' fires at once instead of when the user leaves the cell.
    ''' </summary>
    Private Sub DataGridView5_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles DataGridView5.CurrentCellDirtyStateChanged
        Try
            If DataGridView5.CurrentCell.ColumnIndex = 0 Then
                DataGridView5.ClearSelection()
                DataGridView5.CurrentCell = Nothing
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Runs for a change in any column, including the column 3 labels written by Button14_Click,
    ''' but only while koff is 0. Every failure is swallowed, leaving the attributes as they were.
    ''' </summary>
    Private Sub DataGridView5_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView5.CellValueChanged
        Try
            If koff = 0 Then
                Try
                    If DataGridView5.Item(2, e.RowIndex).Value <> "" Then
                        Dim ins1ct_data_2 = Activdoc.HandleToObject(DataGridView5.Item(2, e.RowIndex).Value)
                        Dim attributes1 = ins1ct_data_2.GetAttributes
                        Try
                            ' Looks for a DataGridView3 row whose column 11 equals ComboBox3 and
                            ' column 1 equals ComboBox4; Exit For below stops at the first one.
                            For k = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1
                                If Первоначальная_База.DataGridView3.Item(11, k).Value = ComboBox3.Text Then
                                    If Первоначальная_База.DataGridView3.Item(1, k).Value = ComboBox4.Text Then
                                        If DataGridView5.Item(1, e.RowIndex).Value = "Абонент" Then
                                            ' Keeps the DISTANCE text before the first ";" and
                                            ' replaces the rest with the new column 0 value:
                                            ' "1ф;2" with value 4 becomes "1ф;4".
                                            Dim kvt() As String = attributes1(DISTANCE).TextString.ToString.Split(";")
                                            attributes1(DISTANCE).TextString = kvt(0) + ";" + DataGridView5.Item(0, e.RowIndex).Value
                                            Try
                                                ' Attribute 8 is read as "*" fields. The text before
                                                ' ";" in field 1 is kept, the new value is appended,
                                                ' and the last field becomes a section from
                                                ' DataGridView3 column 12: part 1 for "1ф", part 2
                                                ' for "3ф", and 3ф wins if both match. Example:
                                                ' "a*b;2*c*old", column 12 "x^s1^s3^m", kvt(0) "1ф"
                                                ' and value 5 give "a*b;5*c*s1". Fields after the
                                                ' third are dropped.
                                                If attributes1(8).TextString <> "" And attributes1(8).TextString <> "0" Then
                                                    Dim abi() As String = attributes1(8).TextString.ToString.Split("*")
                                                    Dim kc1() As String = Первоначальная_База.DataGridView3.Item(12, k).Value.ToString.Split("^")
                                                    Dim SECHENIE As String = ""
                                                    If kvt(0).Contains("1ф") Then
                                                        SECHENIE = kc1(1)
                                                    End If
                                                    If kvt(0).Contains("3ф") Then
                                                        SECHENIE = kc1(2)
                                                    End If
                                                    ' Column 0 is read as a 1-based row of
                                                    ' DataGridView1; a non-numeric value makes CInt
                                                    ' throw, and attribute 8 stays unchanged.
                                                    Dim Prov As Integer = CInt(DataGridView5.Item(0, e.RowIndex).Value) - 1
                                                    Dim KOPT As String = ""
                                                    If DataGridView1.Columns(1).Visible = True Then
                                                        KOPT = DataGridView1.Item(0, 0).Value
                                                    Else
                                                        KOPT = DataGridView1.Item(0, Prov).Value
                                                    End If
                                                    Dim Nspec As String = attributes1(0).TextString
                                                    Dim abi1() As String = abi(1).Split(";")
                                                    abi(1) = abi1(0) + ";" + DataGridView5.Item(0, e.RowIndex).Value
                                                    SECHENIE = abi(0) + "*" + abi(1) + "*" + abi(2) + "*" + SECHENIE
                                                    ' SPECotv is called before the attribute is
                                                    ' overwritten, so if it throws, attribute 8 keeps
                                                    ' its old text.
                                                    SPECotv(SECHENIE, KOPT, Nspec)
                                                    attributes1(8).TextString = SECHENIE
                                                End If
                                            Catch ee As Exception
                                            End Try

                                            Try
                                                ' Attribute 9 holds "^"-separated entries. In each
                                                ' one, the text before ";" in the first "*" field is
                                                ' kept and the new value is appended, then all
                                                ' entries are joined again: "p;1*q^r;1*s" with value
                                                ' 3 becomes "p;3*q^r;3*s".
                                                If attributes1(9).TextString <> "" And attributes1(9).TextString <> "0" Then
                                                    Dim abi10 As String = ""
                                                    Dim abi() As String = attributes1(9).TextString.ToString.Split("^")

                                                    For gt = 0 To abi.Length - 1
                                                        Dim abi1() As String = abi(gt).Split("*")
                                                        Dim pri() As String = abi1(0).Split(";")
                                                        abi1(0) = pri(0) + ";" + DataGridView5.Item(0, e.RowIndex).Value
                                                        Dim abi2 As String = ""
                                                        For gt1 = 0 To abi1.Length - 1
                                                            If gt1 <> abi1.Length - 1 Then
                                                                abi2 = abi2 + abi1(gt1) + "*"
                                                            Else
                                                                abi2 = abi2 + abi1(gt1)
                                                            End If
                                                        Next
                                                        If abi10 = "" Then
                                                            abi10 = abi2
                                                        Else
                                                            abi10 = abi10 + "^" + abi2
                                                        End If
                                                    Next
                                                    attributes1(9).TextString = abi10
                                                End If
                                            Catch ee As Exception
                                            End Try

                                        Else
                                            'Magistral
                                            Try
                                                ' For rows other than subscribers, attribute 8 holds
                                                ' "^"-separated segments, and only the one whose
                                                ' 1-based position matches the "(n)" ending of the
                                                ' column 3 label is rebuilt. A label ending "(2)"
                                                ' rebuilds the second segment; the others are copied
                                                ' unchanged.
                                                If attributes1(8).TextString <> "" And attributes1(8).TextString <> "0" Then
                                                    Dim abi10 As String = ""
                                                    Dim abi() As String = attributes1(8).TextString.ToString.Split("^")

                                                    For gt = 0 To abi.Length - 1
                                                        Dim abi1() As String = abi(gt).Split("*")
                                                        ' This split runs for every segment, so any segment
                                                        ' with fewer than two "*" fields throws and leaves
                                                        ' attribute 8 untouched.
                                                        Dim pri() As String = abi1(1).Split(";")

                                                        If DataGridView5.Item(3, e.RowIndex).Value.ToString.EndsWith("(" + (gt + 1).ToString + ")") Then
                                                            Dim kc1() As String = Первоначальная_База.DataGridView3.Item(12, k).Value.ToString.Split("^")
                                                            Dim SECHENIE As String = ""
                                                            ' Segments here always take part 3 of column 12,
                                                            ' with no phase check.
                                                            SECHENIE = kc1(3)
                                                            Dim Prov As Integer = CInt(DataGridView5.Item(0, e.RowIndex).Value) - 1
                                                            ' When column 1 is visible, row 0 is used instead of
                                                            ' row Prov.
                                                            Dim KOPT As String = ""
                                                            If DataGridView1.Columns(1).Visible = True Then
                                                                KOPT = DataGridView1.Item(0, 0).Value
                                                            Else
                                                                KOPT = DataGridView1.Item(0, Prov).Value
                                                            End If
                                                            Dim Nspec As String = attributes1(0).TextString
                                                            Dim Prov12 As String = ""
                                                            ' After OBRVIN is called with attribute 2 and
                                                            ' Prov12, Prov12 is split on ";". Its gt-th item,
                                                            ' minus one leading space, replaces attribute 0 as
                                                            ' Nspec.
                                                            OBRVIN(attributes1, attributes1(2).TextString, Prov12)
                                                            Dim abi11() As String = Prov12.Split(";")
                                                            Nspec = abi11(gt)
                                                            If Nspec.StartsWith(" ") Then
                                                                Nspec = Nspec.Remove(0, 1)
                                                            End If
                                                            abi1(1) = pri(0) + ";" + DataGridView5.Item(0, e.RowIndex).Value
                                                            ' The rebuilt segment keeps fields 0 and 2, carries
                                                            ' the updated field 1, and ends with the section;
                                                            ' any later fields are dropped.
                                                            SECHENIE = abi1(0) + "*" + abi1(1) + "*" + abi1(2) + "*" + SECHENIE
                                                            SPECmag(SECHENIE, KOPT, Nspec)

                                                            abi(gt) = SECHENIE
                                                        End If
                                                        If abi10 = "" Then
                                                            abi10 = abi(gt)
                                                        Else
                                                            abi10 = abi10 + "^" + abi(gt)
                                                        End If
                                                    Next
                                                    ' Written once after all segments are rejoined, so a
                                                    ' failure midway changes nothing.
                                                    attributes1(8).TextString = abi10
                                                End If
                                            Catch ee As Exception
                                            End Try
                                        End If
                                        ' Stops after the first matching DataGridView3 row,
                                        ' whichever branch ran.
                                        Exit For
                                    End If
                                End If
                            Next
                        Catch ee As Exception
                        End Try
                    End If
                Catch es As Exception
                End Try
            End If
        Catch ex As Exception
        End Try
    End Sub
End Class

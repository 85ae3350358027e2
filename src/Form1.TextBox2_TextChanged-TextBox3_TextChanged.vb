' Keeps the attributes of drawing blocks, reached through Activdoc, BlockPAM and
' varAttributesBlPAM, in step with two text boxes, and writes nothing unless koff is 0. When
' kolBLOK is 1, each edit of TextBox2 rewrites attribute 1 of the current block as "{\L" + label +
' "}\P" + the ComboBox4 text, then renumbers the "Абонент" rows of DataGridView5. With any other
' kolBLOK value the change waits for Enter, which applies TextBox2 as a prefix to every block
' whose handle is listed in Obhandle. TextBox3 accepts only numeric keys and is copied into
' attribute 3 of the current block.
Imports System.Data.OleDb
Imports System.Runtime.InteropServices
Imports System.Security.Cryptography
Imports System.Text.RegularExpressions

Imports System.Math
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports iTextSharp.text.xml

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub TextBox2_TextChanged(sender As Object, e As EventArgs) Handles TextBox2.TextChanged

        If koff = 0 Then

            Try


                    ' Live updating touches only the single current block; with any other kolBLOK
                    ' value the edit is applied on Enter in TextBox2_KeyDown.
                    If kolBLOK = 1 Then
                        ' The "Отв. №" prefix is kept when the attribute already has it, so typing
                        ' "3-2" gives "{\LОтв. №3-2}\P" followed by the ComboBox4 text.
                        If varAttributesBlPAM(1).TextString.ToString.Contains("Отв. №") Then
                            varAttributesBlPAM(1).TextString = "{\L" & "Отв. №" & TextBox2.Text & "}\P" & ComboBox4.Text
                        Else
                            varAttributesBlPAM(1).TextString = "{\L" & TextBox2.Text & "}\P" & ComboBox4.Text
                        End If

                        If progIDstr = "AutoCAD.Application" Then
                            If CheckBox11.Checked = True Then
                                If ComboBox9.Text = "Ответвительная линия" Then
                                    Dim st() As String
                                    st = TextBox2.Text.Split("-")
                                    ' Only a label with exactly one "-" is used. For "3-2" and
                                    ' attribute 5 "L1=15", IndexOf("=") is 2, Remove keeps "=15"
                                    ' and the result is "L2=15". Without "=" the index is -1, so
                                    ' Remove throws and the outer Catch ends the handler before
                                    ' the grid is renumbered.
                                    If st.Length = 2 Then
                                        Dim index As Integer = varAttributesBlPAM(5).TextString.ToString.IndexOf("=")
                                        varAttributesBlPAM(5).TextString = "L" & st(1) & varAttributesBlPAM(5).TextString.ToString.Remove(0, index)

                                    End If
                                End If

                            End If
                        End If


                        BlockPAM.Update()


                        Try
                            If DataGridView5.RowCount <> 0 Then
                                Dim txt As String = TextBox2.Text
                                ' Collects the runs of digits in the label and takes the last of
                                ' up to three, so "12-3" yields "3". Four or more runs leave
                                ' stlocal empty.
                                Dim arr As String() = (From M As Match In Regex.Matches(txt, "[0-9]+(\[0-9]+)?") Select M.Groups(0).Value).ToArray
                                Dim stlocal As String = ""
                                If arr.Length = 1 Then stlocal = arr(0)
                                If arr.Length = 2 Then stlocal = arr(1)
                                If arr.Length = 3 Then stlocal = arr(2)
                                Dim kolpomech = 0
                                ' sch numbers the subscriber rows from 1 in grid order. Rows whose
                                ' handle in column 2 is empty are skipped and do not advance it.
                                Dim sch As Integer = 1
                                For ii As Integer = 0 To DataGridView5.RowCount - 1
                                    If DataGridView5(1, ii).Value = "Абонент" Then
                                        Try
                                            If DataGridView5(2, ii).Value <> "" Then
                                                Dim ATObject = Activdoc.HandleToObject(DataGridView5(2, ii).Value)

                                                Dim VarAttributes = ATObject.GetAttributes

                                                ' Column 3 gets stlocal-sch, for example "3-1" and
                                                ' then "3-2". The subscriber's attribute 1 is
                                                ' rewritten only if it already carries "Отв. №".
                                                DataGridView5(3, ii).Value = stlocal & "-" & sch


                                                If VarAttributes(1).TextString.ToString.Contains("Отв. №") Then
                                                    VarAttributes(1).TextString = "{\L" + "Отв. №" + DataGridView5(3, ii).Value + "}\P" + ComboBox4.Text
                                                End If

                                                sch = sch + 1

                                            End If
                                        Catch ex As Exception
                                            ' A handle that fails to resolve or read has its cell
                                            ' cleared, which marks the row for removal after the
                                            ' loop.
                                            kolpomech = 1
                                            DataGridView5(2, ii).Value = ""
                                        End Try
                                    End If
                                Next
                                If kolpomech = 1 Then
                                    ' Walks backwards so that removing a row does not shift the
                                    ' indices still to be visited. Every row with an empty handle
                                    ' is removed, including rows that were empty before this pass.
                                    For add As Integer = DataGridView5.RowCount - 1 To 0 Step -1
                                        If DataGridView5(2, add).Value = "" Then
                                            DataGridView5.Rows.RemoveAt(add)
                                        End If
                                    Next
                                End If

                            End If

                        Catch ex As Exception
                        End Try

                    End If




            Catch ex As Exception
                ' Restores the toolbar in case an exception left the progress bar showing.
                ProgressBar1.Visible = False
                ToolStrip4.Visible = True
                ProgressBar1.Value = 0
            End Try

        End If
    End Sub
    ''' <summary>
    ''' On Enter, writes TextBox2 as the new leading label of every block in the "^"-separated
    ''' handle list Obhandle, keeping each block's own number and the text after \P. With kolBLOK =
    ''' 1 it does nothing, since TextChanged has already written the single block.
    ''' </summary>
    Private Sub TextBox2_KeyDown(sender As Object, e As KeyEventArgs) Handles TextBox2.KeyDown
        If e.KeyCode = Keys.Enter Then
            If koff = 0 Then


                Try

                    If kolBLOK = 1 Then


                    Else

                        Dim ywx() As String = Obhandle.Split("^")
                        If ywx.Length > 0 Then
                            ToolStrip4.Visible = False
                            ProgressBar1.Visible = True
                            ProgressBar1.Minimum = 0
                            ProgressBar1.Maximum = ywx.Length - 1 'указываем максимальное значение
                            ProgressBar1.Value = 0 'указываем текущее значение
                            ProgressBar1.Step = 1

                            For i As Integer = 0 To ywx.Length - 1
                                ProgressBar1.PerformStep()

                                BlockPAM = Activdoc.HandleToObject(ywx(i))
                                varAttributesBlPAM = BlockPAM.GetAttributes

                                Dim instr As String = varAttributesBlPAM(1).TextString
                                ' ost is the text after the first "\P" and is carried over
                                ' unchanged as the second line of the attribute.
                                Dim ost = instr.Remove(0, instr.IndexOf("\P") + 2)
                                Dim Line = instr

                                Try
                                    ' Strips \W width codes up to the next ";" or else "}". Without
                                    ' either, Line keeps whatever was already stripped.
                                    While Line.Contains("\W")
                                        ' Each pass removes one width code, from "\W" through the
                                        ' following ";" (or "}" if there is no ";"). Removing the
                                        ' code means the next IndexOf finds the next one.
                                        Dim indkhh = Line.IndexOf("\W")
                                        Dim ifchast = Line.IndexOf(";", indkhh) >= 0
                                        Dim indsign As Integer
                                        If ifchast = True Then
                                            indsign = Line.IndexOf(";", indkhh)
                                        Else
                                            indsign = Line.IndexOf("}", indkhh)
                                        End If
                                        If indsign < 0 Then Exit While
                                        Line = Line.Remove(indkhh, indsign - indkhh + 1)
                                    End While
                                Catch ex As Exception

                                End Try

                                ' Cuts the first line at "\P" and removes "{\L", "}" and "%%U", so
                                ' "{\LОтв. №3-2}\PXYZ" leaves "Отв. №3-2". When there is no "\P",
                                ' IndexOf returns -1 and Remove throws. The outer Catch then stops
                                ' the loop, and blocks already processed stay changed.
                                Line = Line.Remove(Line.IndexOf("\P"), Line.Length - Line.IndexOf("\P")).Replace("{\L", "").Replace("}", "").Replace("%%U", "")

                                Dim txt As String = Line
                                Dim arr As String() = (From M As Match In Regex.Matches(txt, "[0-9]+(\[0-9]+)?") Select M.Groups(0).Value).ToArray
                                ' With no digits the old label is dropped, and a single number is
                                ' kept alone. With several numbers, the text before the first
                                ' number is removed, so "Отв. №3-2" becomes "3-2". Replace removes
                                ' every occurrence of that leading text, not only the first one.
                                If arr.Length = 0 Then
                                    Line = ""
                                ElseIf arr.Length = 1 Then
                                    Line = arr(0)
                                Else
                                    If Not txt.Contains("/") Then
                                        If txt.IndexOf(arr(0)) <> 0 Then
                                            Line = txt.Replace(txt.Substring(0, txt.IndexOf(arr(0))), "")
                                        Else
                                            Line = txt
                                        End If

                                    Else
                                        If txt.IndexOf(arr(0)) <> 0 Then
                                            Line = txt.Replace(txt.Substring(0, txt.IndexOf(arr(0))), "")
                                        Else
                                            Line = txt
                                        End If
                                    End If


                                End If

                                ' The result is "{\L" + the new prefix + the old number + "}\P" +
                                ' ost, so typing "Отв. №" gives "{\LОтв. №3-2}\PXYZ".
                                varAttributesBlPAM(1).TextString = "{\L" & TextBox2.Text & Line & "}\P" & ost
                                BlockPAM.Update()


                            Next
                            ProgressBar1.Value = ProgressBar1.Maximum
                            Try
                                ' rng.Next with equal bounds returns that bound, so the toast
                                ' always gets 2000 and a height of 100.
                                Dim tstM As New ToastForm(rng.Next(2000, 2000), "Команда выполнена успешно!!!")
                                tstM.Height = rng.Next(100, 100)
                                tstM.Show()
                            Catch ex As Exception

                            End Try
                        End If

                        ProgressBar1.Visible = False
                        ToolStrip4.Visible = True
                        ProgressBar1.Value = 0
                    End If


                Catch ex As Exception

                    ProgressBar1.Visible = False
                    ToolStrip4.Visible = True
                    ProgressBar1.Value = 0
                End Try

            End If
        End If
    End Sub

    ''' <summary>
    ''' Suppresses every key except digits, ",", ".", "-" and Backspace. Char.IsDigit also accepts
    ''' decimal digits from other Unicode scripts.
    ''' </summary>
    Private Sub TextBox3_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox3.KeyPress
        If Not Char.IsDigit(e.KeyChar) Then
            If e.KeyChar <> "," Then
                If e.KeyChar <> "." Then
                    If e.KeyChar <> "-" Then
                        If Not e.KeyChar = ControlChars.Back Then
                            e.Handled = True
                        End If
                    End If

                End If
            End If
        End If
    End Sub

    Private Sub TextBox3_TextChanged(sender As Object, e As EventArgs) Handles TextBox3.TextChanged
        Try
            ' CSIFRA runs on every change, before the koff test. Attribute 3 is then written only
            ' when koff is 0. Any exception, including one from CSIFRA, is ignored, and the text
            ' box keeps its text.
            CSIFRA(TextBox3)
            If koff = 0 Then


                varAttributesBlPAM(3).TextString = TextBox3.Text
                BlockPAM.Update()


            End If
        Catch ex As Exception

        End Try

    End Sub

End Class

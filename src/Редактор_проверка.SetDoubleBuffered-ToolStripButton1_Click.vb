' Pushes values from this dialog's grid into rows of the main Редактор grid and into the matching
' block objects of the active drawing. The Tag of column 0 in each row here is an index into
' Редактор.DataGridView1. That main row's column 0 Value is the handle passed to
' Редактор.Activdoc.HandleToObject, and its column 0 Tag is the block name that decides how
' attributes are written. A click in column 3 applies one row, and ToolStripButton1 applies all
' rows after a confirmation. Both paths run the same copy-and-write sequence and end with
' Objekt.Update.
Imports System.Reflection

Public Class Редактор_проверка
    ''' <summary>
    ''' Used only for the toast. Next(2000, 2000) and Next(100, 100) return the lower bound when
    ''' both bounds are equal, so the values are always 2000 and 100.
    ''' </summary>
    Dim rng As New Random
    ''' <summary>
    ''' OR'ed into the style of every MsgBox on this form, together with the icon and button flags.
    ''' </summary>
    Private Const TopMostMsg As Integer = &H1000&

    ''' <summary>
    ''' DoubleBuffered is a protected property of Control, so it is set through reflection.
    ''' NonPublic with Instance and SetProperty lets InvokeMember find it and assign True on the
    ''' given control.
    ''' </summary>
    Public Shared Sub SetDoubleBuffered(ByVal control As Control)
        GetType(Control).InvokeMember("DoubleBuffered", BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.SetProperty, Nothing, control, New Object() {True})
    End Sub

    ''' <summary>
    ''' Applies the color scheme chosen by Первоначальная.STILLEPRPO. A value of 1 paints the form,
    ''' grid header, toolstrip, label and button dark gray (64, 64, 64), and 2 paints them maroon. A
    ''' value of 0, or any other value, keeps the designer colors. Each of the three steps has its
    ''' own Try, so a failure in one does not skip the others.
    ''' </summary>
    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Try
            ''''''''''''''''''''''''''''''''''''''''''''''''''''
            'Цвет Обычный

            If Первоначальная.STILLEPRPO = 0 Then

            End If

            ''''''''''''''''''''''''''''''''''''''''''''''''''''
            'Цвет Drak

            If Первоначальная.STILLEPRPO = 1 Then
                Me.BackColor = Color.FromArgb(64, 64, 64)
                DataGridView1.ColumnHeadersDefaultCellStyle.BackColor = Color.FromArgb(64, 64, 64)
                ToolStrip8.BackColor = Color.FromArgb(64, 64, 64)
                ToolStripLabel1.BackColor = Color.FromArgb(64, 64, 64)
                ToolStripButton1.BackColor = Color.FromArgb(64, 64, 64)
            End If

            ''''''''''''''''''''''''''''''''''''''''''''''''''''
            'Цвет бордовый

            If Первоначальная.STILLEPRPO = 2 Then
                Me.BackColor = Color.Maroon
                DataGridView1.ColumnHeadersDefaultCellStyle.BackColor = Color.Maroon
                ToolStrip8.BackColor = Color.Maroon
                ToolStripLabel1.BackColor = Color.Maroon
                ToolStripButton1.BackColor = Color.Maroon
            End If

            ''''''''''''''''''''''''''''''''''''''''''''''''''''

        Catch ex As System.Exception

        End Try

        ' If the reflection call throws, the grid still works without double buffering.
        Try
            SetDoubleBuffered(DataGridView1)
        Catch ex As System.Exception

        End Try

        Try
            ' Clearing the current cell and the selection opens the grid with no row highlighted.
            DataGridView1.CurrentCell = Nothing
            DataGridView1.ClearSelection()
        Catch ex As System.Exception

        End Try

    End Sub

    ''' <summary>
    ''' Applies one row when content in column 3 is clicked, then removes that row. A header click
    ''' has RowIndex -1, so the first cell access throws and the outer empty Catch ends the handler
    ''' silently.
    ''' </summary>
    Private Sub DataGridView1_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick

        Try
            ' The main row indexed by the column 0 Tag receives these values: column 4 goes to the
            ' Value of cell 18, 5 to cell 21, 6 to cell 19, 7 to the Tag of cell 11 and 8 to the
            ' Tag of cell 13. These writes sit outside the inner Try, so an invalid Tag is
            ' swallowed by the outer Catch with no message.
            If e.ColumnIndex = 3 Then

                Редактор.DataGridView1.Rows(DataGridView1(0, e.RowIndex).Tag).Cells(18).Value = DataGridView1(4, e.RowIndex).Value
                Редактор.DataGridView1.Rows(DataGridView1(0, e.RowIndex).Tag).Cells(21).Value = DataGridView1(5, e.RowIndex).Value

                Редактор.DataGridView1.Rows(DataGridView1(0, e.RowIndex).Tag).Cells(19).Value = DataGridView1(6, e.RowIndex).Value

                Редактор.DataGridView1.Rows(DataGridView1(0, e.RowIndex).Tag).Cells(11).Tag = DataGridView1(7, e.RowIndex).Value
                Редактор.DataGridView1.Rows(DataGridView1(0, e.RowIndex).Tag).Cells(13).Tag = DataGridView1(8, e.RowIndex).Value

                Try
                    ' Every read below uses this main-table row, which now holds the values just
                    ' copied.
                    Dim Tagik As Integer = DataGridView1(0, e.RowIndex).Tag

                    Dim Objekt = Редактор.Activdoc.HandleToObject(Редактор.DataGridView1(0, Tagik).Value)

                    'Редактирует малый блок опоры!!!
                    If Редактор.DataGridView1(0, Tagik).Tag = "Блок_Опора_Нилед" Then

                        Dim oAttributeCollection3 As Object = Objekt.GetAttributes()

                        ' Attributes are addressed by position. Attributes 6 to 9 take the Values
                        ' of main columns 7, 18, 19 and 21, and attributes 13, 17 and 16 take the
                        ' Tags of columns 19, 11 and 13. This dialog never sets the Tag of column
                        ' 19, so attribute 13 gets whatever the main table already held.
                        oAttributeCollection3(6).TextString = Редактор.DataGridView1(7, Tagik).Value
                        oAttributeCollection3(7).TextString = Редактор.DataGridView1(18, Tagik).Value
                        oAttributeCollection3(8).TextString = Редактор.DataGridView1(19, Tagik).Value
                        oAttributeCollection3(9).TextString = Редактор.DataGridView1(21, Tagik).Value

                        oAttributeCollection3(13).TextString = Редактор.DataGridView1(19, Tagik).Tag
                        oAttributeCollection3(17).TextString = Редактор.DataGridView1(11, Tagik).Tag
                        oAttributeCollection3(16).TextString = Редактор.DataGridView1(13, Tagik).Tag

                        Try
                            ' Column 19 is read as entries separated by ^, and each entry is split
                            ' on *. For example, "1ф*A*B^X*Y" gives reps {"1ф", "A", "B"} for the
                            ' first entry, which matches. Exit For then skips the later entries.
                            Dim abra = Редактор.DataGridView1(19, Tagik).Value.ToString().Split("^")

                            For ik = 0 To abra.Length - 1
                                Dim reps = abra(ik).ToString().Split("*")
                                If reps(0) = "1ф" Or reps(0) = "3ф" Or reps(0) = "3м" Then
                                    ' Редактор.progIDstr decides the target of reps(2): attribute
                                    ' 12 for the first two names and attribute 5 for the third.
                                    ' Any other value writes neither. An entry with fewer than
                                    ' three parts, or an empty column 19, throws into the empty
                                    ' Catch, and the attributes set earlier stay in place.
                                    If Редактор.progIDstr = "AutoCAD.Application" Or Редактор.progIDstr = "NanoCAD.Application" Then
                                        oAttributeCollection3(10).TextString = reps(1)
                                        oAttributeCollection3(12).TextString = reps(2)
                                    End If
                                    If Редактор.progIDstr = "BricscadApp.AcadApplication" Then
                                        oAttributeCollection3(10).TextString = reps(1)
                                        oAttributeCollection3(5).TextString = reps(2)
                                    End If
                                    Exit For
                                End If
                            Next
                        Catch
                        End Try

                    End If

                    If Редактор.DataGridView1(0, Tagik).Tag = "Блок_ЛЭП_ПРО_Опора2023" Then

                        ' Objekt and index 501 are passed to both InfoBLOCK2023 and SOHRAN2023.
                        ' The six assignments between the two calls fill row 501 of
                        ' Form1.masBLOCK2023 from the main table.
                        Call Form1.InfoBLOCK2023(Objekt, 501)

                        Form1.masBLOCK2023(501, 7) = Редактор.DataGridView1(18, Tagik).Value
                        Form1.masBLOCK2023(501, 19) = Редактор.DataGridView1(11, Tagik).Tag
                        Form1.masBLOCK2023(501, 18) = Редактор.DataGridView1(13, Tagik).Tag

                        Form1.masBLOCK2023(501, 16) = Редактор.DataGridView1(21, Tagik).Value
                        Form1.masBLOCK2023(501, 40) = Редактор.DataGridView1(19, Tagik).Value

                        Form1.masBLOCK2023(501, 17) = Редактор.DataGridView1(19, Tagik).Tag
                        Call Form1.SOHRAN2023(Objekt, 501)

                    End If

                    ' A failure in the drawing update is reported and the row stays in the list.
                    ' The main table was already changed above, so it and the drawing can disagree.
                    Objekt.Update()

                Catch ex As System.Exception
                    ' Exit Sub returns before the row removal, the toast and the close check.
                    MsgBox("Не удалось обновить опору в чертеже: " & ex.Message, MsgBoxStyle.Exclamation Or TopMostMsg, "Сообщение")
                    Exit Sub
                End Try

                ''''''''''''''''''''''''''''
                'Отображение достигнутых результатов
                DataGridView1.Rows.RemoveAt(e.RowIndex)

                ' Removing a row can move the current cell to a neighbouring row, so it is cleared
                ' again to keep nothing highlighted.
                DataGridView1.CurrentCell = Nothing
                DataGridView1.ClearSelection()

                'Создаем экземпляр класса ToastForm 
                Dim toast As ToastForm
                Try
                    ' A toast failure is ignored, because the drawing has already been updated at
                    ' this point.
                    toast = New ToastForm(rng.[Next](2000, 2000), "Спецификация опоры обновлена!!!")

                    toast.Height = rng.[Next](100, 100)

                    'Отображаем наше сообщение 
                    toast.Show()
                Catch ex As System.Exception

                End Try

                ' The dialog closes itself once the last row has been applied.
                If DataGridView1.RowCount = 0 Then Close()

            End If

        Catch ex As System.Exception

        End Try

    End Sub


    ''' <summary>
    ''' Applies every row, but only after Yes on the confirmation. No, Cancel or closing the box
    ''' exits with nothing changed. Unlike the column 3 click, rows are not removed here.
    ''' </summary>
    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click

        Try
            Dim messageText = "Заменить спецификацию во всех опорах???"
            Dim messageTitle = "Сообщение"
            Dim result = MsgBox(messageText, MsgBoxStyle.Question Or MsgBoxStyle.YesNoCancel Or TopMostMsg, messageTitle)
            Select Case result
                Case vbCancel, vbAbort, vbIgnore, vbNo : Exit Sub
            End Select

            Dim failed As String = ""
            ' Each row repeats the column 3 sequence. The copies into the main table are outside
            ' the inner Try, so an exception there is not added to failed. It leaves through the
            ' outer empty Catch, which stops the loop with no message and no close.
            For xy = 0 To DataGridView1.RowCount - 1

                Редактор.DataGridView1.Rows(DataGridView1(0, xy).Tag).Cells(18).Value = DataGridView1(4, xy).Value
                Редактор.DataGridView1.Rows(DataGridView1(0, xy).Tag).Cells(21).Value = DataGridView1(5, xy).Value

                Редактор.DataGridView1.Rows(DataGridView1(0, xy).Tag).Cells(19).Value = DataGridView1(6, xy).Value

                Редактор.DataGridView1.Rows(DataGridView1(0, xy).Tag).Cells(11).Tag = DataGridView1(7, xy).Value
                Редактор.DataGridView1.Rows(DataGridView1(0, xy).Tag).Cells(13).Tag = DataGridView1(8, xy).Value

                Try
                    Dim Tagik As Integer = DataGridView1(0, xy).Tag

                    Dim Objekt = Редактор.Activdoc.HandleToObject(Редактор.DataGridView1(0, Tagik).Value)

                    If Редактор.DataGridView1(0, Tagik).Tag = "Блок_Опора_Нилед" Then

                        Dim oAttributeCollection3 As Object = Objekt.GetAttributes()

                        oAttributeCollection3(6).TextString = Редактор.DataGridView1(7, Tagik).Value
                        oAttributeCollection3(7).TextString = Редактор.DataGridView1(18, Tagik).Value
                        oAttributeCollection3(8).TextString = Редактор.DataGridView1(19, Tagik).Value
                        oAttributeCollection3(9).TextString = Редактор.DataGridView1(21, Tagik).Value

                        oAttributeCollection3(13).TextString = Редактор.DataGridView1(19, Tagik).Tag
                        oAttributeCollection3(17).TextString = Редактор.DataGridView1(11, Tagik).Tag
                        oAttributeCollection3(16).TextString = Редактор.DataGridView1(13, Tagik).Tag

                        Try
                            Dim abra = Редактор.DataGridView1(19, Tagik).Value.ToString().Split("^")

                            For ik = 0 To abra.Length - 1
                                Dim reps = abra(ik).ToString().Split("*")
                                If reps(0) = "1ф" Or reps(0) = "3ф" Or reps(0) = "3м" Then
                                    If Редактор.progIDstr = "AutoCAD.Application" Or Редактор.progIDstr = "NanoCAD.Application" Then
                                        oAttributeCollection3(10).TextString = reps(1)
                                        oAttributeCollection3(12).TextString = reps(2)
                                    End If
                                    If Редактор.progIDstr = "BricscadApp.AcadApplication" Then
                                        oAttributeCollection3(10).TextString = reps(1)
                                        oAttributeCollection3(5).TextString = reps(2)
                                    End If
                                    Exit For
                                End If
                            Next
                        Catch
                        End Try

                    End If

                    If Редактор.DataGridView1(0, Tagik).Tag = "Блок_ЛЭП_ПРО_Опора2023" Then

                        Call Form1.InfoBLOCK2023(Objekt, 501)

                        Form1.masBLOCK2023(501, 7) = Редактор.DataGridView1(18, Tagik).Value
                        Form1.masBLOCK2023(501, 19) = Редактор.DataGridView1(11, Tagik).Tag
                        Form1.masBLOCK2023(501, 18) = Редактор.DataGridView1(13, Tagik).Tag

                        Form1.masBLOCK2023(501, 16) = Редактор.DataGridView1(21, Tagik).Value
                        Form1.masBLOCK2023(501, 40) = Редактор.DataGridView1(19, Tagik).Value

                        Form1.masBLOCK2023(501, 17) = Редактор.DataGridView1(19, Tagik).Tag
                        Call Form1.SOHRAN2023(Objekt, 501)

                    End If

                    Objekt.Update()

                Catch ex As System.Exception
                    ' Each failure adds the row's column 0 Value and the error message as one
                    ' line, and the loop moves on to the next row.
                    failed &= DataGridView1(0, xy).Value & ": " & ex.Message & vbCrLf
                End Try

            Next

            ' Any failure shows the collected list and returns before the toast and Close. The
            ' dialog stays open with every row still listed, including the rows that succeeded.
            If failed <> "" Then
                MsgBox("Не удалось обновить в чертеже опоры:" & vbCrLf & failed, MsgBoxStyle.Exclamation Or TopMostMsg, "Сообщение")
                Exit Sub
            End If

            Try
                Dim toast As ToastForm
                ' Uses the same fixed 2000 and 100 as the single-row toast.
                toast = New ToastForm(rng.[Next](2000, 2000), "Спецификация опор обновлена!!!")
                toast.Height = rng.[Next](100, 100)
                toast.Show()
            Catch ex As System.Exception

            End Try

            ' The dialog closes only when every drawing update succeeded.
            Close()

        Catch ex As System.Exception

        End Try

    End Sub

End Class

' Handles clicks on the editor's route grid, DataGridView1, where cell 1 of a row marks it active.
' A click runs several independent Try blocks in turn, and only the block matching the clicked
' column does any work. Column 27 refreshes the active row through OBNOVLENIE and DLINA. Column 26
' zooms the open CAD document to the row's drawing object and selects it. Column 1 recolours the
' row and switches which cells are editable. Column 17 fills the Спецификация form from the row's
' "*"- and "^"-packed strings and from the reference grids of Первоначальная_База, then shows that
' form modally.
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Data.Odbc
Imports System.Data.SqlServerCe
Imports System.ComponentModel

Partial Public Class Редактор
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Most branches read the clicked row through DataGridView1.CurrentCell or CurrentRow, while
    ''' the guards use e.RowIndex. Both refer to the same row only when the click has made that row
    ''' current. The handler also writes the form-level fields koff, stroka, stroka1, otvetvl and
    ''' dopol, and the fields of the Спецификация form.
    ''' </summary>
    Private Sub DataGridView1_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick
        ' Header clicks (RowIndex -1) and clicks in column 30 or higher are ignored. VB's And
        ' evaluates both sides, and neither side can throw here.
        If e.RowIndex >= 0 And e.ColumnIndex < 30 Then
            Try
                ' Each feature sits in its own Try with an empty Catch. A failure in one column's
                ' work is dropped, and the blocks after it still run for the same click.
                Try
                    ' Column 27 acts only on an active row, where cell 1 holds True. DLINA runs
                    ' after OBNOVLENIE has handled that row index.
                    If e.ColumnIndex = 27 And e.RowIndex >= 0 Then
                        Dim row As DataGridViewRow = DataGridView1.Rows.Item(DataGridView1.CurrentCell.RowIndex)
                        If DataGridView1.Rows.Item(DataGridView1.CurrentCell.RowIndex).Cells(1).Value = True Then
                            Dim numerization As Integer = row.Index
                            OBNOVLENIE(numerization)
                            DLINA()
                        Else
                            ' Clicking column 27 on an inactive row only shows this notice and
                            ' changes nothing.
                            MsgBox("Только для активной строки!!!", MsgBoxStyle.Information Or MsgBoxStyle.SystemModal, "Сообщение")
                        End If
                    End If
                Catch ex As Exception

                End Try

                Try
                    ' Column 26 finds the row's entity in the active CAD document, zooms to it,
                    ' selects it and shows a short toast. Any failure in zooming or selecting ends
                    ' this block quietly.
                    If e.ColumnIndex = 26 And e.RowIndex >= 0 Then
                        Dim Fjava As Integer = 0
                        ' Fjava starts at 0 and is checked right after the call. A value of 1
                        ' stops the handler before the document is touched.
                        Form1.FunCADminus(Fjava, AcadApp)
                        If Fjava = 1 Then Exit Sub
                        Try
                            Activdoc.Activate()
                        Catch ex As Exception
                            ' The drawing name is taken from the form caption by removing its
                            ' fixed prefix. The jump to jj1 then ends the handler, because the
                            ' document could not be activated.
                            MsgBox("Файл: " + Me.Text.Replace("Редактор трассы для файла: ", "") + " - ЗАКРЫТ!!!", MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Ошибка")
                            GoTo jj1
                        End Try
                        Try
                            ' progIDstr selects behaviour for each application. For NanoCAD any
                            ' current selection is cleared first, and a failure there is ignored
                            ' so the zoom still happens.
                            If progIDstr = "NanoCAD.Application" Then
                                Try
                                    Activdoc.SendCommand("UnSelectAll" & vbCr)
                                Catch ex As Exception

                                End Try
                            End If
                            Dim pointL1UCS(2) As Double, pointU1UCS(2) As Double
                            Dim xlItem As Object, ad As Object
                            ' Column 0 holds the entity's handle. HandleToObject turns it back
                            ' into the drawing object, and that object's Insertionpoint anchors
                            ' the zoom window.
                            xlItem = Activdoc.HandleToObject(DataGridView1.Item(0, e.RowIndex).Value)
                            ad = xlItem.Insertionpoint
                            ' The window is 60 units wide and 45 high, with its lower-left corner
                            ' 30 units below and to the left of the insertion point. For an
                            ' insertion point of (100, 200) the corners are (70, 170) and (130,
                            ' 215). The Z entries stay 0 because the arrays are freshly allocated.
                            pointL1UCS(0) = ad(0) - 30
                            pointL1UCS(1) = ad(1) - 30
                            pointU1UCS(0) = pointL1UCS(0) + 60
                            pointU1UCS(1) = pointL1UCS(1) + 45
                            Activdoc.Application.ZoomWindow(pointL1UCS, pointU1UCS)
                            Try
                                ' The application is asked to redraw after the zoom, and an error
                                ' from that request is ignored.
                                AcadApp.Update()
                            Catch ex As Exception

                            End Try
                            Try
                                ' fnd is an AutoLISP expression that returns the entity for this
                                ' handle, followed by a carriage return. At the _SELECT prompt it
                                ' picks that entity, and the two returns after it end the prompt.
                                Dim fnd As String = "(handent " & Chr(34) & xlItem.Handle & Chr(34) & ")" & Chr(13)
                                If progIDstr = "AutoCAD.Application" Then Activdoc.SendCommand("_SELECT" & vbCr & fnd & vbCr & vbCr)
                                ' NanoCAD highlights the entity directly instead of receiving
                                ' commands. BricsCAD first gets two Escape characters, which
                                ' cancel any running command, and then the same _SELECT sequence
                                ' that AutoCAD gets.
                                If progIDstr = "NanoCAD.Application" Then xlItem.Highlight(True)
                                If progIDstr = "BricscadApp.AcadApplication" Then
                                    Activdoc.SendCommand(Chr(27) & Chr(27))
                                    Activdoc.SendCommand("_SELECT" & vbCr & fnd & vbCr & vbCr)
                                End If
                            Catch ex As Exception

                            End Try
                            ' Form1.FunActiv runs whether or not selection worked, because the
                            ' selection block swallows its own errors.
                            Form1.FunActiv()
                            Try
                                ' Random.Next with equal bounds returns that bound, so the toast
                                ' always gets 2000 as its first argument and a height of 100.
                                Dim toast As New ToastForm(rng.Next(2000, 2000), "Команда выполнена УСПЕШНО!!!") With {.Height = rng.Next(100, 100)}
                                toast.Show()
                            Catch ex As Exception
                            End Try
                        Catch ex As Exception
                            ' An error in zoom or selection leaves only this inner block. The
                            ' column-1 and column-17 blocks below are still evaluated.
                            Exit Try
                        End Try
                    End If
                Catch ex As Exception

                End Try
                Try
                    ' koff is set to 1 on every click that reaches this block. It stays 1 while
                    ' the recolouring and the DLINA call run, and is set back to 0 at the end of
                    ' the block.
                    koff = 1
                    ' Column 1 switches a row between active and inactive. The branch taken
                    ' depends on the value cell 1 of the current row holds when the handler reads
                    ' it.
                    If e.ColumnIndex = 1 Then
                        Dim row As DataGridViewRow = DataGridView1.Rows.Item(DataGridView1.CurrentCell.RowIndex)
                        If DataGridView1.Rows.Item(DataGridView1.CurrentCell.RowIndex).Cells(1).Value = True Then
                            Try
                                For i As Integer = 0 To DataGridView1.Columns.Count - 1
                                    ' Cells coloured DarkRed or Yellow keep their colour in both
                                    ' branches. Every other cell of an active row takes the colour
                                    ' set by Первоначальная.STILLEPRPO: 0 gives green, 1 gray and
                                    ' 2 red, and any other value leaves the colour unchanged.
                                    If DataGridView1.Item(i, row.Index).Style.BackColor <> Color.DarkRed And DataGridView1.Item(i, row.Index).Style.BackColor <> Color.Yellow Then
                                        If Первоначальная.STILLEPRPO = 0 Then DataGridView1.Item(i, row.Index).Style.BackColor = Color.Green
                                        If Первоначальная.STILLEPRPO = 1 Then DataGridView1.Item(i, row.Index).Style.BackColor = Color.Gray
                                        If Первоначальная.STILLEPRPO = 2 Then DataGridView1.Item(i, row.Index).Style.BackColor = Color.Red
                                    End If
                                    ' An active row becomes read-only except columns 0, 1, 17, 18,
                                    ' 19 and 40, so cell 1 can still be cleared and column 17 can
                                    ' still be clicked.
                                    If i <> 0 And i <> 1 And i <> 17 And i <> 18 And i <> 19 And i <> 40 Then DataGridView1.Item(i, row.Index).ReadOnly = True
                                Next
                            Catch ex As Exception

                            End Try
                        Else
                            ' An inactive row is painted white, apart from its DarkRed and Yellow
                            ' cells, and some of its columns are unlocked.
                            Try
                                For i As Integer = 0 To DataGridView1.Columns.Count - 1
                                    If DataGridView1.Item(i, row.Index).Style.BackColor <> Color.DarkRed And DataGridView1.Item(i, row.Index).Style.BackColor <> Color.Yellow Then
                                        DataGridView1.Item(i, row.Index).Style.BackColor = Color.White
                                    End If
                                    ' Below column 30, columns 0, 1, 7 to 12 and 14 to 19 stay as
                                    ' they are. Columns 2 to 6, 13 and 20 to 29 become editable.
                                    ' Columns 30 and above keep their current ReadOnly state.
                                    If i <> 8 And i <> 9 And i <> 10 And i <> 14 And i <> 15 And i <> 0 And i <> 1 And i <> 7 And i <> 11 And i <> 12 And i <> 16 And i <> 17 And i <> 18 And i <> 19 And i <> 40 And i < 30 Then
                                        ' A row whose column 2 reads "Отв. №" keeps columns 2 and
                                        ' 13 locked even while it is inactive.
                                        If DataGridView1.Item(2, row.Index).Value = "Отв. №" And (i = 2 Or i = 13) Then
                                            Continue For
                                        Else
                                            DataGridView1.Item(i, row.Index).ReadOnly = False
                                        End If
                                    End If
                                Next
                            Catch ex As Exception

                            End Try
                        End If
                        koff = 1
                        ' Clearing and then restoring the current cell makes the grid leave and
                        ' re-enter that cell. The grid then picks up the changed ReadOnly flags
                        ' before DLINA runs.
                        Dim JJ As Object = DataGridView1.CurrentCell
                        DataGridView1.CurrentCell = Nothing
                        DataGridView1.CurrentCell = JJ
                        DLINA()
                        koff = 0
                    End If
                    ' This reset also covers clicks outside column 1, which skip the branch above.
                    koff = 0
                Catch ex As Exception

                End Try
                Try
                    ' Column 17 on an active row builds the specification. The Спецификация form
                    ' is closed, KOFFizm is set to 1 while its grids are filled, and the form is
                    ' shown modally at the end. The provider fields come from columns 9 and 24,
                    ' and the interim caption from column 3.
                    If e.ColumnIndex = 17 And DataGridView1.Rows(e.RowIndex).Cells(1).Value = True Then
                        Спецификация.Close()
                        Спецификация.KOFFizm = 1
                        ' otv records whether a matching base row was found, and marcaOPOR is
                        ' cleared so that it is empty unless a support name is parsed below.
                        Dim otv As Integer = 0
                        Form1.marcaOPOR = ""
                        Спецификация.provod = DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(9).Value
                        Спецификация.magis = DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(24).Value
                        Спецификация.Text = "Спецификация-" + DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(3).Value
                        '------Проверки
                        Try
                            Спецификация.DataGridView1.Rows.Clear()
                            ' The support is looked up in Первоначальная_База.DataGridView3 by two
                            ' keys: base column 1 must equal this row's column 10, and base column
                            ' 11 must equal column 8. Only the first match is used, because the
                            ' loop exits once that row has been processed.
                            For i22 As Integer = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1
                                If Первоначальная_База.DataGridView3.Item(1, i22).Value = DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(10).Value And Первоначальная_База.DataGridView3.Item(11, i22).Value = DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(8).Value Then
                                    ' Column 18 is read through ToString, so its value must not be
                                    ' Nothing. An empty string or "0" skips the parts grid but
                                    ' still runs the work-list and menu steps.
                                    Dim OPOR_SPEC As String = DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(18).Value.ToString

                                    If OPOR_SPEC <> "" And OPOR_SPEC <> "0" Then
                                        ' Column 18 holds "*"-separated fields, and only the first
                                        ' "*" becomes a space, so the first two fields join into
                                        ' one name and the rest form triplets. For example,
                                        ' "A*B*C*D*E*F*G" gives {"A B","C","D","E","F","G"}.
                                        ' Without any "*", IndexOf returns -1, Substring throws,
                                        ' and the Catch reports the error and ends the handler.
                                        Dim asd11opor As String = OPOR_SPEC.Substring(0, OPOR_SPEC.IndexOf("*")) + " " + OPOR_SPEC.Substring(OPOR_SPEC.IndexOf("*") + 1, OPOR_SPEC.Length - OPOR_SPEC.IndexOf("*") - 1)
                                        ' Assigning opor.Length / 3 to RowCount rounds the Double
                                        ' to the nearest integer, with ties going to the even
                                        ' number. 6 parts give 2 rows, 7 parts give 2, and 8 parts
                                        ' give 3.
                                        Dim opor() As String = asd11opor.ToString.Split("*")
                                        ' Column 11's Tag carries one "*"-separated value per
                                        ' specification row. These values are written into column
                                        ' 3 only when their count equals opor.Length / 3.
                                        Dim asdopor() As String = DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(11).Tag.ToString.Split("*")
                                        ' Form1.marcaOPOR receives the merged support name, which
                                        ' is the first part.
                                        Form1.marcaOPOR = opor(0)
                                        Спецификация.DataGridView1.RowCount = opor.Length / 3
                                        Спецификация.DataGridView1.Refresh()
                                        Try
                                            ' Row 0's combo list is filled with the support
                                            ' variants from base column 4. The variants are
                                            ' separated by "^", and each "*" inside a variant is
                                            ' shown as a space, so they can be compared with the
                                            ' merged name.
                                            Dim composCol = DirectCast(Спецификация.DataGridView1(0, 0), DataGridViewComboBoxCell)
                                            If Первоначальная_База.DataGridView3.Item(4, i22).Value <> "" Then
                                                Dim spec_oporuO As String() = Первоначальная_База.DataGridView3.Item(4, i22).Value.ToString.Split("^")
                                                For i24 As Integer = 0 To spec_oporuO.Length - 1
                                                    composCol.Items.Add(spec_oporuO(i24).Replace("*", " "))
                                                Next
                                                ' If the row's support name is not among the
                                                ' variants, the parts grid is emptied and control
                                                ' jumps to jj11. That jump skips the other part
                                                ' rows, the work list, the menu, the not-found check
                                                ' and the DBNull reset. The branch grids are still
                                                ' filled and the dialog still opens.
                                                If Not composCol.Items.Contains(opor(0)) = True Then
                                                    MsgBox("Спецификация не для этой опоры, замените!!!", MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Ошибка")
                                                    Спецификация.DataGridView1.Rows.Clear()
                                                    GoTo jj11
                                                End If
                                                Спецификация.DataGridView1(0, 0).Value = opor(0)
                                            End If
                                            Спецификация.DataGridView1(1, 0).Value = opor(1)
                                            Спецификация.DataGridView1(2, 0).Value = opor(2)
                                            Try
                                                ' The Double from / makes this an exact test. With 6
                                                ' parts and 2 Tag values it holds. With 7 parts, 7 /
                                                ' 3 is about 2.33, so the test never holds and
                                                ' column 3 stays empty.
                                                If asdopor.Length = opor.Length / 3 Then Спецификация.DataGridView1(3, 0).Value = asdopor(0)
                                            Catch ex As Exception

                                            End Try
                                        Catch ex As Exception
                                        End Try
                                        Try
                                            ' Grid row k, counting from 1, takes the triplet
                                            ' opor(3k), opor(3k+1) and opor(3k+2). With 6 parts,
                                            ' row 1 reads opor(3) to opor(5).
                                            For i22fg As Integer = 0 To Спецификация.DataGridView1.RowCount - 1
                                                Try
                                                    Dim composCol = DirectCast(Спецификация.DataGridView1(0, i22fg + 1), DataGridViewComboBoxCell)
                                                    Try
                                                        For i31 As Integer = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1
                                                            ' The combo choices for a part come from the first
                                                            ' Первоначальная_База.DataGridView2 row whose column
                                                            ' 1 and column 10, joined by a space, equal the part
                                                            ' name. Column 14 of that row supplies "^"-separated
                                                            ' choices, and an empty column 14 adds none.
                                                            If Первоначальная_База.DataGridView2.Item(1, i31).Value + " " + Первоначальная_База.DataGridView2.Item(10, i31).Value = opor((i22fg + 1) * 3 + 0) Then
                                                                If Первоначальная_База.DataGridView2.Item(14, i31).Value <> Nothing Then
                                                                    Dim spec_oporuM As String() = Первоначальная_База.DataGridView2.Item(14, i31).Value.ToString.Split("^")
                                                                    For i30 As Integer = 0 To spec_oporuM.Length - 1
                                                                        composCol.Items.Add(spec_oporuM(i30))
                                                                    Next
                                                                End If
                                                                Exit For
                                                            End If
                                                        Next
                                                    Catch ex As Exception
                                                    End Try
                                                    ' The part name is added when it is missing from the
                                                    ' list, so that assigning it as the cell's value is
                                                    ' accepted by the combo cell.
                                                    If Not composCol.Items.Contains(opor((i22fg + 1) * 3 + 0)) = True Then
                                                        composCol.Items.Add(opor((i22fg + 1) * 3 + 0))
                                                    End If
                                                Catch ex As Exception

                                                End Try
                                                Спецификация.DataGridView1(0, i22fg + 1).Value = opor((i22fg + 1) * 3 + 0)
                                                Спецификация.DataGridView1(1, i22fg + 1).Value = opor((i22fg + 1) * 3 + 1)
                                                Спецификация.DataGridView1(2, i22fg + 1).Value = opor((i22fg + 1) * 3 + 2)
                                                Try
                                                    ' Column 3 of row k takes asdopor(k) under the same
                                                    ' count test as row 0.
                                                    If asdopor.Length = opor.Length / 3 Then Спецификация.DataGridView1(3, i22fg + 1).Value = asdopor(i22fg + 1)
                                                Catch ex As Exception

                                                End Try
                                            Next
                                        Catch ex As Exception

                                        End Try
                                    End If
                                    ' Column 13's Tag holds four "*"-separated fields for each row
                                    ' of Спецификация.DataGridView7. A Tag of "0" or an empty
                                    ' string adds no rows.
                                    If DataGridView1.Rows.Item(DataGridView1.CurrentRow.Index).Cells(13).Tag.ToString <> "" And DataGridView1.Rows.Item(DataGridView1.CurrentRow.Index).Cells(13).Tag.ToString <> "0" Then
                                        Try
                                            Dim asdASD() As String = DataGridView1.Rows.Item(DataGridView1.CurrentRow.Index).Cells(13).Tag.ToString.Split("*")
                                            ' The Integer assignment rounds Length / 4, so 8
                                            ' fields give 2 rows, each filling columns 0 to 3 in
                                            ' order.
                                            Dim razm11 As Integer = asdASD.Length / 4
                                            For i As Integer = 0 To razm11 - 1
                                                If i = 0 Then
                                                    Спецификация.DataGridView7.Rows.Add()
                                                    ' Only the first row's unit combo is filled with the
                                                    ' unit list. Later rows are added with AddCopy(0),
                                                    ' and the third field of each group goes into that
                                                    ' unit column.
                                                    Dim xolbox2371 = DirectCast(Спецификация.DataGridView7(2, 0), DataGridViewComboBoxCell)
                                                    xolbox2371.Items.Add("шт.")
                                                    xolbox2371.Items.Add("кг")
                                                    xolbox2371.Items.Add("м")
                                                    xolbox2371.Items.Add("м²")
                                                    xolbox2371.Items.Add("м³")
                                                    xolbox2371.Items.Add("компл.")
                                                    Спецификация.DataGridView7(0, i).Value = asdASD(i * 4)
                                                    Спецификация.DataGridView7(1, i).Value = asdASD(i * 4 + 1)
                                                    Спецификация.DataGridView7(2, i).Value = asdASD(i * 4 + 2)
                                                    Спецификация.DataGridView7(3, i).Value = asdASD(i * 4 + 3)
                                                Else
                                                    Спецификация.DataGridView7.Rows.AddCopy(0)
                                                    Спецификация.DataGridView7(0, i).Value = asdASD(i * 4)
                                                    Спецификация.DataGridView7(1, i).Value = asdASD(i * 4 + 1)
                                                    Спецификация.DataGridView7(2, i).Value = asdASD(i * 4 + 2)
                                                    Спецификация.DataGridView7(3, i).Value = asdASD(i * 4 + 3)
                                                End If
                                            Next
                                            Спецификация.DataGridView7.CurrentCell = Nothing
                                            Спецификация.DataGridView7.ClearSelection()
                                        Catch ex As Exception

                                        End Try
                                    End If
                                    Try
                                        Спецификация.ToolStripSplitButton2.DropDownItems.Clear()
                                        ' The dropdown of ToolStripSplitButton2 is rebuilt from
                                        ' base columns 16 and 24 joined together. "^" separates
                                        ' the entries, and "*" separates the fields within one
                                        ' entry.
                                        Dim spec_miro As String = Первоначальная_База.DataGridView3.Item(16, i22).Value + Первоначальная_База.DataGridView3.Item(24, i22).Value
                                        If spec_miro <> "" Then
                                            Dim spec_miro1 As String() = spec_miro.Split("^")
                                            For i11 As Integer = 0 To spec_miro1.Length - 1
                                                Dim spec_miro2 As String() = spec_miro1(i11).Split("*")
                                                Dim toolbarii9A As ToolStripMenuItem
                                                ' Only each entry's first field becomes a menu item.
                                                ' Everything up to and including the first "]" is
                                                ' dropped, so "[a]Name" shows as "Name". Every item
                                                ' gets the same icon.
                                                If spec_miro2(0).Contains("]") Then
                                                    toolbarii9A = Спецификация.ToolStripSplitButton2.DropDownItems.Add(spec_miro2(0).Remove(0, spec_miro2(0).IndexOf("]") + 1))
                                                Else
                                                    toolbarii9A = Спецификация.ToolStripSplitButton2.DropDownItems.Add(spec_miro2(0))
                                                End If
                                                toolbarii9A.Image = My.Resources.__1.ToBitmap
                                            Next
                                        End If
                                    Catch ex As Exception

                                    End Try
                                    ' Setting otv = 1 and leaving the loop ends the search at the
                                    ' first matching base row.
                                    otv = 1
                                    Exit For
                                End If
                            Next
                            ' If no base row matched, the form is closed, a message says the
                            ' support is missing from the base, and control jumps to jj1, so the
                            ' dialog is never shown.
                            If otv = 0 Then
                                Try
                                    Спецификация.Close()
                                Catch ex As Exception

                                End Try
                                MsgBox("Данной опоры нет в БАЗЕ!!!", MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Ошибка")
                                GoTo jj1
                            End If
                            Спецификация.DataGridView1(5, 0).Value = DBNull.Value
                        Catch ex As Exception
                            Try
                                Спецификация.Close()
                            Catch ex1 As Exception

                            End Try
                            ' Errors that escape the inner blocks end up here. The form is closed,
                            ' the exception text is shown, and the handler ends at jj1 without
                            ' opening the dialog.
                            MsgBox("Ошибка чтения спецификации опоры: " + ex.Message, MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Ошибка")
                            GoTo jj1
                        End Try
' This point is reached after a successful lookup or from the mismatch jump. From here on, the
' branch grid, the line grids and the dialog are filled whatever the parts grid holds.
jj11:
                        Try
                            Спецификация.DataGridView2.Rows.Clear()
                            Dim otvetvTag As String = DataGridView1.Rows.Item(DataGridView1.CurrentRow.Index).Cells(19).Value
                            Спецификация.Abonent = otvetvTag
                            ' Column 19's Value is stored as Abonent unchanged, but becomes otvetv
                            ' only when it starts with "1ф*", "3ф*" or "3м*". Not binds tighter
                            ' than And, and And tighter than Or, so the test reads: "0", or empty,
                            ' or none of the three prefixes.
                            If otvetvTag = "0" Or otvetvTag = "" Or Not otvetvTag.StartsWith("1ф*") And Not otvetvTag.StartsWith("3ф*") And Not otvetvTag.StartsWith("3м*") Then
                                Спецификация.otvetv = ""
                            Else
                                Спецификация.otvetv = otvetvTag
                                ' otvetv holds "^"-separated branch entries. Each entry gets its
                                ' own DataGridView2 row, and field 0 of the entry chooses the
                                ' description text.
                                Dim asdrt() As String = Спецификация.otvetv.ToString.Split("^")
                                For as1 As Integer = 0 To asdrt.Length - 1
                                    Спецификация.DataGridView2.Rows.Add()
                                    Dim poo() As String = asdrt(as1).ToString.Split("*")
                                    If poo(0) = "1ф" Then Спецификация.DataGridView2(0, Спецификация.DataGridView2.Rows.Count - 1).Value = "Абонентское ответвление (1-фазное)"
                                    If poo(0) = "3ф" Then Спецификация.DataGridView2(0, Спецификация.DataGridView2.Rows.Count - 1).Value = "Абонентское ответвление (3-фазное)"
                                    If poo(0) = "3м" Then Спецификация.DataGridView2(0, Спецификация.DataGridView2.Rows.Count - 1).Value = "Магистральное ответвление"
                                    Try
                                        ' Field 1 loses its last two characters and any phase
                                        ' marker before it goes into column 1. Its last character
                                        ' goes into ToolStripTextBox1 and column 4. For a sample
                                        ' "AB (3ф.)-4", column 1 gets "AB" and column 4 gets "4".
                                        If poo(1) <> "0" And poo(1) <> "" Then
                                            Спецификация.DataGridView2(1, Спецификация.DataGridView2.Rows.Count - 1).Value =
                                                poo(1).Remove(poo(1).Length - 2, 2).ToString.Replace(" (3ф.)", "").Replace(" (1ф.№1)", "").Replace(" (1ф.№2)", "").Replace(" (1ф.№3)", "")
                                        Else
                                            Спецификация.DataGridView2(1, Спецификация.DataGridView2.Rows.Count - 1).Value = "0"
                                        End If
                                        Спецификация.DataGridView2(2, Спецификация.DataGridView2.Rows.Count - 1).Value = poo(2)
                                        ' If field 1 is empty, Substring starts at -1 and throws.
                                        ' The Catch then skips the phase settings for that entry.
                                        If poo(1) <> "0" Then
                                            Спецификация.ToolStripTextBox1.Text = poo(1).Substring(poo(1).Length - 1, 1)
                                            Спецификация.DataGridView2(4, Спецификация.DataGridView2.Rows.Count - 1).Value = poo(1).Substring(poo(1).Length - 1, 1)
                                        End If
                                        ' The phase markers are checked in order, and each one
                                        ' sets both ToolStripComboBox1 and faza. If several
                                        ' markers are present, the last one checked wins.
                                        If poo(1).Contains("(1ф.№1)") Then
                                            Спецификация.ToolStripComboBox1.Text = "1-фазное (фаза №1)"
                                            Спецификация.faza = "1-фазное (фаза №1)"
                                        End If
                                        If poo(1).Contains("(1ф.№2)") Then
                                            Спецификация.ToolStripComboBox1.Text = "1-фазное (фаза №2)"
                                            Спецификация.faza = "1-фазное (фаза №2)"
                                        End If
                                        If poo(1).Contains("(1ф.№3)") Then
                                            Спецификация.ToolStripComboBox1.Text = "1-фазное (фаза №3)"
                                            Спецификация.faza = "1-фазное (фаза №3)"
                                        End If
                                        If poo(1).Contains("(3ф.)") Then
                                            Спецификация.ToolStripComboBox1.Text = "3-фазное"
                                            Спецификация.faza = "3-фазное"
                                        End If
                                    Catch ex As Exception

                                    End Try
                                Next
                            End If
                        Catch ex As Exception

                        End Try
                        Try
                            ' Column 21 entries are merged into otvetv, and "0" counts as empty.
                            ' If both are empty, otvetv stays empty. If only otvetv is empty, it
                            ' takes column 21. Otherwise "^" plus column 21 is appended.
                            If (DataGridView1.Rows.Item(DataGridView1.CurrentRow.Index).Cells(21).Value = "0" Or DataGridView1.Rows.Item(DataGridView1.CurrentRow.Index).Cells(21).Value = "") And Спецификация.otvetv = "" Then
                                Спецификация.otvetv = ""
                            Else
                                If Спецификация.otvetv = "" Then
                                    If DataGridView1.Rows.Item(DataGridView1.CurrentRow.Index).Cells(21).Value = "0" Or DataGridView1.Rows.Item(DataGridView1.CurrentRow.Index).Cells(21).Value = "" Then
                                        Спецификация.otvetv = ""
                                    Else
                                        Спецификация.otvetv = DataGridView1.Rows.Item(DataGridView1.CurrentRow.Index).Cells(21).Value
                                    End If
                                Else
                                    If DataGridView1.Rows.Item(DataGridView1.CurrentRow.Index).Cells(21).Value = "0" Or DataGridView1.Rows.Item(DataGridView1.CurrentRow.Index).Cells(21).Value = "" Then
                                    Else
                                        Спецификация.otvetv = Спецификация.otvetv + "^" + DataGridView1.Rows.Item(DataGridView1.CurrentRow.Index).Cells(21).Value
                                    End If
                                End If
                                ' Each column 21 entry adds a DataGridView2 row. Its first field
                                ' may be "name;count". Exactly two parts put the count into column
                                ' 4; otherwise column 4 gets "1". The name loses any prefix up to
                                ' the first "]", so "[k]Name;3" gives "Name" with a count of 3.
                                If DataGridView1.Rows.Item(DataGridView1.CurrentRow.Index).Cells(21).Value <> "0" And DataGridView1.Rows.Item(DataGridView1.CurrentRow.Index).Cells(21).Value <> "" Then
                                    Dim asdrt() As String = DataGridView1.Rows.Item(DataGridView1.CurrentRow.Index).Cells(21).Value.ToString.Split("^")
                                    For as1 As Integer = 0 To asdrt.Length - 1
                                        ' Columns 1 and 2 of these rows are filled with "<--->"
                                        ' and locked, which sets them apart from the rows built
                                        ' from column 19.
                                        Dim poo() As String = asdrt(as1).Split("*")
                                        Спецификация.DataGridView2.Rows.Add()
                                        If poo(0).Contains(";") Then
                                            Dim poo1() As String = poo(0).Split(";")
                                            If poo1.Length = 2 Then
                                                If poo1(0).Contains("]") Then
                                                    Спецификация.DataGridView2(0, Спецификация.DataGridView2.Rows.Count - 1).Value = poo1(0).Remove(0, poo1(0).IndexOf("]") + 1)
                                                Else
                                                    Спецификация.DataGridView2(0, Спецификация.DataGridView2.Rows.Count - 1).Value = poo1(0)
                                                End If
                                                Спецификация.DataGridView2(4, Спецификация.DataGridView2.Rows.Count - 1).Value = poo1(1)
                                            Else
                                                If poo1(0).Contains("]") Then
                                                    Спецификация.DataGridView2(0, Спецификация.DataGridView2.Rows.Count - 1).Value = poo1(0).Remove(0, poo1(0).IndexOf("]") + 1)
                                                Else
                                                    Спецификация.DataGridView2(0, Спецификация.DataGridView2.Rows.Count - 1).Value = poo1(0)
                                                End If
                                                Спецификация.DataGridView2(4, Спецификация.DataGridView2.Rows.Count - 1).Value = "1"
                                            End If
                                        Else
                                            If poo(0).Contains("]") Then
                                                Спецификация.DataGridView2(0, Спецификация.DataGridView2.Rows.Count - 1).Value = poo(0).Remove(0, poo(0).IndexOf("]") + 1)
                                            Else
                                                Спецификация.DataGridView2(0, Спецификация.DataGridView2.Rows.Count - 1).Value = poo(0)
                                            End If
                                            Спецификация.DataGridView2(4, Спецификация.DataGridView2.Rows.Count - 1).Value = "1"
                                        End If
                                        Спецификация.DataGridView2(1, Спецификация.DataGridView2.Rows.Count - 1).Value = "<--->"
                                        Спецификация.DataGridView2(2, Спецификация.DataGridView2.Rows.Count - 1).Value = "<--->"
                                        Спецификация.DataGridView2(1, Спецификация.DataGridView2.Rows.Count - 1).ReadOnly = True
                                        Спецификация.DataGridView2(2, Спецификация.DataGridView2.Rows.Count - 1).ReadOnly = True
                                    Next
                                End If
                            End If
                            Спецификация.DataGridView2.CurrentCell = Nothing
                            Спецификация.DataGridView2.ClearSelection()
                        Catch ex As Exception

                        End Try

                        Try
                            ' Column 19's Tag, stored as doplinia, holds "^"-separated lines. Each
                            ' line is "*"-separated with its name first. A Tag of "0" or an empty
                            ' string leaves doplinia empty and skips both line grids.
                            If DataGridView1.Rows.Item(DataGridView1.CurrentRow.Index).Cells(19).Tag = "0" Or DataGridView1.Rows.Item(DataGridView1.CurrentRow.Index).Cells(19).Tag = "" Then
                                Спецификация.doplinia = ""
                            Else
                                Спецификация.doplinia = DataGridView1.Rows.Item(DataGridView1.CurrentRow.Index).Cells(19).Tag
                                Dim asd() As String = DataGridView1.Rows.Item(DataGridView1.CurrentRow.Index).Cells(19).Tag.ToString.Split("^")
                                Try
                                    Спецификация.DataGridView22.Columns(1).Visible = False
                                    For i As Integer = 0 To asd.Length - 1
                                        Dim asd1() As String = asd(i).Split("*")
                                        If i = 0 Then
                                            ' For the first line, row 0's name combo receives
                                            ' every entry of Первоначальная_База.DataGridView5,
                                            ' built from column 1 and column 2 joined by a space.
                                            ' RowCount = 1 keeps exactly that one row. Each later
                                            ' line gets a row copied from row 0.
                                            For is4 As Integer = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                                                Спецификация.DataGridView22.RowCount = 1
                                                Try
                                                    Dim xolbox4008 = DirectCast(Спецификация.DataGridView22(0, 0), DataGridViewComboBoxCell)
                                                    xolbox4008.Items.Add(Первоначальная_База.DataGridView5(1, is4).Value.ToString + " " + Первоначальная_База.DataGridView5(2, is4).Value.ToString)
                                                Catch ex As Exception

                                                End Try
                                            Next
                                        Else
                                            Спецификация.DataGridView22.Rows.AddCopy(0)
                                        End If
                                        ' Each line's name, field 0, becomes the value of its
                                        ' DataGridView22 row.
                                        Try
                                            Спецификация.DataGridView22(0, i).Value = asd1(0)
                                        Catch ex As Exception

                                        End Try
                                        Try
                                            Dim Column3 As New DataGridViewTextBoxColumn()
                                            With Column3
                                                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                                                .DefaultCellStyle.BackColor = Color.White
                                                .DefaultCellStyle.ForeColor = Color.Black
                                                .SortMode = DataGridViewColumnSortMode.NotSortable
                                            End With
                                            Спецификация.DataGridView4.Columns.Add(Column3)

                                            Спецификация.DataGridView4.Columns(i + 5).HeaderText = asd1(0)
                                            Спецификация.DataGridView4.Columns(i + 5).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
                                        Catch ex As Exception

                                        End Try
                                    Next
                                    Спецификация.DataGridView22.ClearSelection()
                                    Спецификация.DataGridView22.CurrentCell = Nothing
                                    Спецификация.DataGridView22.Columns(1).Visible = True
                                Catch ex As Exception

                                End Try
                                Try
                                    For i11 As Integer = 0 To asd.Length - 1
                                        Dim asd1() As String = asd(i11).Split("*")
                                        If asd1.Length > 0 Then
                                            If i11 = 0 Then
                                                ' The first line defines the rows of DataGridView4.
                                                ' After its name come triplets: part name, quantity
                                                ' for column 5, and a value for column 2. The Double
                                                ' bound (Length - 1) / 3 - 1 counts whole triplets.
                                                ' 7 fields give 1, so rows 0 and 1 are made; 6
                                                ' fields give about 0.67, so only row 0.
                                                For ioi As Double = 0 To (asd1.Length - 1) / 3 - 1
                                                    Спецификация.DataGridView4.Rows.Add()
                                                    Try
                                                        Dim xolbox42341 = DirectCast(Спецификация.DataGridView4(0, Спецификация.DataGridView4.RowCount - 1), DataGridViewComboBoxCell)
                                                        Try
                                                            For i31 As Integer = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1
                                                                ' The part's combo choices come from the first
                                                                ' Первоначальная_База.DataGridView2 row whose
                                                                ' columns 1 and 10, joined by a space, equal the
                                                                ' part name.
                                                                If Первоначальная_База.DataGridView2.Item(1, i31).Value + " " + Первоначальная_База.DataGridView2.Item(10, i31).Value = asd1((ioi * 3) + 1) Then
                                                                    If Первоначальная_База.DataGridView2.Item(14, i31).Value <> Nothing Then
                                                                        Dim spec_oporu As String() = Первоначальная_База.DataGridView2.Item(14, i31).Value.ToString.Split("^")
                                                                        For i30 As Integer = 0 To spec_oporu.Length - 1
                                                                            xolbox42341.Items.Add(spec_oporu(i30))
                                                                        Next
                                                                    End If
                                                                    Exit For
                                                                End If
                                                            Next
                                                        Catch ex As Exception

                                                        End Try
                                                        ' The part name is added to the combo list when it
                                                        ' is absent, so the cell can hold it either way.
                                                        If xolbox42341.Items.Contains(asd1((ioi * 3) + 1)) Then
                                                            Спецификация.DataGridView4(0, Спецификация.DataGridView4.RowCount - 1).Value = asd1((ioi * 3) + 1)
                                                        Else
                                                            xolbox42341.Items.Add(asd1((ioi * 3) + 1))
                                                            Спецификация.DataGridView4(0, Спецификация.DataGridView4.RowCount - 1).Value = asd1((ioi * 3) + 1)
                                                        End If
                                                    Catch ex As Exception

                                                    End Try
                                                    Спецификация.DataGridView4(5, Спецификация.DataGridView4.RowCount - 1).Value = asd1((ioi * 3) + 2)
                                                    Спецификация.DataGridView4(2, Спецификация.DataGridView4.RowCount - 1).Value = asd1((ioi * 3) + 3)
                                                Next
                                            Else
                                                ' Later lines reuse the first line's rows. Line n
                                                ' writes its field 3k+2 into column n + 5 of row k,
                                                ' so its own part names and column 2 values are not
                                                ' read.
                                                For i22 As Integer = 0 To Спецификация.DataGridView4.RowCount - 1
                                                    Спецификация.DataGridView4(i11 + 5, i22).Value = asd1((i22 * 3) + 2)
                                                Next
                                            End If
                                        End If
                                    Next
                                Catch ex As Exception

                                End Try
                            End If
                            Спецификация.DataGridView4.CurrentCell = Nothing
                            Спецификация.DataGridView4.ClearSelection()
                        Catch ex As Exception

                        End Try
                        Try
                            If e.ColumnIndex = 17 Then
                                ' Selecting the clicked cell and saving its row and column in
                                ' stroka and stroka1 lets the next lines read otvetvl and dopol
                                ' from the clicked row. After that, KOFFizm returns to 0 and the
                                ' form opens modally with this form as owner. Only once it closes
                                ' does BAZADAN run and the caption get rebuilt from columns 2, 3
                                ' and 10.
                                DataGridView1(e.ColumnIndex, e.RowIndex).Selected = True
                                stroka = e.RowIndex
                                stroka1 = e.ColumnIndex
                            End If
                        Catch ex As Exception

                        End Try
                        ' otvetvl and dopol take the raw values of columns 19 and 21 from row
                        ' stroka, which this click has just set.
                        otvetvl = DataGridView1.Item(19, stroka).Value
                        dopol = DataGridView1.Item(21, stroka).Value
                        Спецификация.KOFFizm = 0
                        Спецификация.forma = 1
                        Спецификация.ShowDialog(Me)
                        Спецификация.BAZADAN()
                        Спецификация.Text = "Спецификация-" + DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(2).Value + CStr(DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(3).Value) + " (" +
                                                DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(10).Value + ")"
                        Спецификация.DataGridView2.CurrentCell = Nothing
                    End If
                    ' Clicking column 17 on an inactive row only shows a notice that the row must
                    ' be active.
                    If e.ColumnIndex = 17 And DataGridView1.Rows(e.RowIndex).Cells(1).Value = False Then
                        MsgBox("Ячейка должна быть активной!!!", MsgBoxStyle.Information Or MsgBoxStyle.SystemModal, "Сообщение")
                    End If
                Catch ex As Exception

                End Try

            Catch ex As Exception
            End Try
        End If
' jj1 is the shared exit for the closed-document, missing-support and read-error paths, so any
' work after the failing point is skipped.
jj1:
    End Sub
End Class

' Handles editing in DataGridView4 and selects and zooms to CAD objects by handle. Mouse-down and
' click in columns 0 and 1 record the row in rr and open the cell's dropdown. The context menu,
' built from DataGridView3, then writes a 1-based row number into column 0 of that recorded row,
' so CellMouseDown has to run before a menu item is chosen. Columns 2 and 3 are numeric: a
' TextChanged hook on the editing control strips everything but digits and commas, and Delete or
' Backspace blanks them. The two toolbar buttons take handles from Form1.Obhandle100 or the
' button's Tag, select the objects with a typed SendCommand string unless the host is NanoCAD, and
' zoom around the object; every handler catches its exceptions.
Imports System.Text

Imports Newtonsoft.Json
Imports System.Text.RegularExpressions
Imports System.ComponentModel

Partial Public Class Корректировка_новая
    Inherits System.Windows.Forms.Form

    Private Sub DataGridView4_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView4.CellClick
        Try
            ' Columns 0 and 1 open their list at once. The cell is made current and put into edit
            ' mode, and F4 is sent to drop down the editing control's list, so one click shows the
            ' choices.
            If e.ColumnIndex = 1 Or e.ColumnIndex = 0 Then
                DataGridView4.CurrentCell = DataGridView4.Item(e.ColumnIndex, e.RowIndex)

                If DataGridView4.CurrentCell.IsInEditMode = False Then
                    DataGridView4.BeginEdit(True)
                    SendKeys.Send("{F4}")
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub DataGridView4_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles DataGridView4.CurrentCellDirtyStateChanged


        Try
            ' Clearing the current cell ends the edit, so a choice in column 1 is committed as
            ' soon as it makes the cell dirty. Other columns keep normal editing.
            If Me.DataGridView4.CurrentCell.ColumnIndex = 1 Then
                Me.DataGridView4.ClearSelection()
                Me.DataGridView4.CurrentCell = Nothing
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub DataGridView4_KeyDown(sender As Object, e As KeyEventArgs) Handles DataGridView4.KeyDown
        Try
            If (e.KeyCode = Keys.Delete Or e.KeyCode = Keys.Back) Then
                Try
                    ' Only cells in columns 2 and 3 are cleared, and they get an empty string
                    ' rather than Nothing; other selected cells are left unchanged.
                    For r = 0 To Me.DataGridView4.SelectedCells.Count - 1
                        If Me.DataGridView4.SelectedCells(r).ColumnIndex = 3 Or Me.DataGridView4.SelectedCells(r).ColumnIndex = 2 Then
                            Me.DataGridView4.SelectedCells(r).Value = ""
                        End If
                    Next
                Catch ex As Exception

                End Try
            End If

        Catch ex As Exception

        End Try
    End Sub
    Private Sub DataGridView4_CellMouseDown(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView4.CellMouseDown
        Try
            ' Leaves just this cell selected and saves its row and column in rr and colum. rr is
            ' the row that ContextMenuStripV3_Click later writes to.
            If e.ColumnIndex = 0 Or e.ColumnIndex = 1 Then
                DataGridView4.ClearSelection()
                DataGridView4.Item(e.ColumnIndex, e.RowIndex).Selected = True
                DataGridView4.CurrentCell = Nothing
                rr = e.RowIndex
                colum = e.ColumnIndex
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub ContextMenuStripV3_Opening(sender As Object, e As CancelEventArgs) Handles ContextMenuStripV3.Opening
        Try
            ' The menu is rebuilt each time it opens, so it matches DataGridView3's current rows.
            ' Each item is the column 0 value, " №" and the 1-based row number; the number keeps
            ' the texts distinct when values repeat.
            If ContextMenuStripV3.Items.Count <> 0 Then
                ContextMenuStripV3.Items.Clear()
            End If
            If DataGridView3.RowCount <> 0 Then
                For r = 0 To DataGridView3.RowCount - 1
                    ContextMenuStripV3.Items.Add(DataGridView3.Item(0, r).Value + " №" + CStr(r + 1))
                Next
            End If
            ContextMenuStripV3.Show()

        Catch ex As Exception

        End Try
    End Sub
    Private Sub ContextMenuStripV3_Click(sender As Object, e As ToolStripItemClickedEventArgs) Handles ContextMenuStripV3.ItemClicked
        Try
            ' Finds the clicked item by building each text the same way as in Opening and stops at
            ' the first match. If row index 2 holds "A", the item "A №3" writes "3" into column 0
            ' of row rr.
            For r = 0 To DataGridView3.RowCount - 1
                If e.ClickedItem.Text = DataGridView3.Item(0, r).Value + " №" + CStr(r + 1) Then
                    DataGridView4.Item(0, rr).Value = CStr(r + 1)
                    Exit For
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub
    Public Sub EditStart11(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles DataGridView4.EditingControlShowing
        Try
            If DataGridView4.CurrentCell.ColumnIndex = 2 Or DataGridView4.CurrentCell.ColumnIndex = 3 Then ' 2 or 3 = column index where only numbers are allowed.
                ' The editing control is reused between cells, so the handler is removed before it
                ' is added to keep a single subscription. It stays attached when another column is
                ' edited later, which is why CellEditing11 checks the column again.
                RemoveHandler DataGridView4.EditingControl.TextChanged, AddressOf CellEditing11
                AddHandler DataGridView4.EditingControl.TextChanged, New EventHandler(AddressOf CellEditing11)
            End If
        Catch ex As Exception

        End Try
    End Sub
    Public Sub CellEditing11(sender As System.Object, e As System.EventArgs)
        Try
            If DataGridView4.CurrentCell.ColumnIndex = 2 Or DataGridView4.CurrentCell.ColumnIndex = 3 Then ' 2 or 3 = column index where only numbers are allowed.
                Dim tb As DataGridViewTextBoxEditingControl = DirectCast(sender, DataGridViewTextBoxEditingControl)
                ' A digit or a comma is the only thing accepted. Commas are allowed in any number
                ' and position, so "1,,2" passes.
                Dim patern As String = "[^0-9,]"

                If System.Text.RegularExpressions.Regex.IsMatch(tb.Text, patern) Then
                    Dim pos As Integer = tb.SelectionStart
                    Dim removed As Integer = Regex.Matches(tb.Text.Substring(0, pos), patern).Count
                    ' Assigning the cleaned text raises TextChanged again; that call finds no
                    ' match, so the handler runs at most one extra time.
                    tb.Text = Regex.Replace(tb.Text, patern, "")
                    ' Steps the caret back over the characters removed before it. Typing "x" after
                    ' "12" leaves pos at 3, and the caret then sits at 2.
                    tb.SelectionStart = pos - removed

                    Dim h As Integer
                    Dim w As Integer
                    ' The tooltip is placed at half the form's width and height, relative to the
                    ' form, and closes after 3000 ms.
                    h = Me.Height / 2
                    w = Me.Width / 2
                    Tt.ForeColor = Color.White
                    Tt.ToolTipIcon = ToolTipIcon.Info
                    Tt.ToolTipTitle = "Ошибка!"
                    Tt.BackColor = Color.DarkRed
                    Tt.Show("Введите число!!!", Me, w, h, 3000)
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click

        Try
            ' An empty Obhandle100 hides this button and stops. A "^" in it means several handles,
            ' which are selected together without zooming.
            If Form1.Obhandle100 <> "" Then
                If Not Form1.Obhandle100.Contains("^") Then

                    Dim Command11 As String = ""
                    ' Selection is skipped when the host program ID is NanoCAD.Application, but
                    ' the zoom below runs for either host.
                    If Form1.progIDstr <> "NanoCAD.Application" Then
                        Try
                            Dim temp1 = Form1.Activdoc.GetVariable("PICKADD")
                            ' PICKADD is set to 2 only when it differs, and it is not restored
                            ' afterwards.
                            If temp1 <> CShort(2) Then
                                Form1.Activdoc.SetVariable("PICKADD", CShort(2))
                            End If
                        Catch ex As Exception
                        End Try

                        Try
                            ' Builds the keystrokes for SELECT: Chr(34) quotes the handle inside
                            ' the (handent ...) expression, and each Chr(13) acts as Enter, with
                            ' the trailing one closing the object prompt.
                            Dim Command1t As String = "(handent " & Chr(34) & Form1.Obhandle100 & Chr(34) & ")" & Chr(13)
                            Command11 = Command11 & Command1t


                            Form1.Activdoc.SendCommand("_SELECT" & Chr(13) & Command11 & Chr(13))
                        Catch
                        End Try
                    End If

                    Try
                        Dim p1 As Double() = New Double(2) {}
                        Dim p2 As Double() = New Double(2) {}
                        Dim ekSel12 As Object = Form1.Activdoc.HandleToObject(Form1.Obhandle100)

                        ' Polylines and multilines zoom to the box spanned by their first and last
                        ' vertices. Any other object zooms to a 100-unit square centred on its
                        ' insertion point, and Z stays 0.
                        If (ekSel12.ObjectName = "AcDbPolyline" Or ekSel12.ObjectName = "AcDbMline") Then


                            If ekSel12.ObjectName = "AcDbPolyline" Then

                                Dim A1 As Double() = New Double(2) {}
                                Dim A2 As Double() = New Double(2) {}

                                A1 = DirectCast(ekSel12.Coordinate(0), Double())
                                ' Coordinates holds x,y pairs here, so Length / 2 is the vertex
                                ' count: 8 values give 4 vertices, and the last one is
                                ' Coordinate(3).
                                A2 = DirectCast(ekSel12.Coordinate((ekSel12.Coordinates.Length / 2) - 1), Double())

                                p1(0) = A1(0)
                                p1(1) = A1(1)
                                p2(0) = A2(0)
                                p2(1) = A2(1)

                            Else
                                Dim PP() As Double = DirectCast(ekSel12.Coordinates, Double())
                                ' Multiline coordinates are read as x,y,z triples, so the last
                                ' point starts at Length - 3. With 12 values its x is at index 9
                                ' and its y at 10.
                                Dim d As Double = ekSel12.Coordinates.Length
                                p1(0) = PP(0)
                                p1(1) = PP(1)
                                p2(0) = PP(d - 3)
                                p2(1) = PP(d - 2)
                            End If


                        Else
                            Dim po = ekSel12.Insertionpoint

                            p1(0) = (po(0) - 50)
                            p1(1) = (po(1) - 50)

                            p2(0) = (po(0) + 50)
                            p2(1) = (po(1) + 50)
                        End If

                        Form1.Activdoc.Application.ZoomWindow(p1, p2)
                        Try
                            ' rng.Next with equal bounds returns that bound, so the toast always
                            ' gets 2000 and a height of 100. It appears only if the zoom did not
                            ' throw.
                            Dim Form11 As New ToastForm(rng.Next(2000, 2000), "Команда выполнена успешно!!!")
                            Form11.Height = rng.Next(100, 100)
                            Form11.Show()
                        Catch
                        End Try


                    Catch
                    End Try


                Else
                    Dim Obhandle101() As String
                    ' Each "^"-separated handle becomes its own (handent ...) line, so a single
                    ' SELECT picks them all. For NanoCAD this branch does nothing.
                    Obhandle101 = Form1.Obhandle100.Split("^")
                    Dim Command11 As String = ""
                    For z = 0 To Obhandle101.Length - 1
                        Dim Command1t As String = "(handent " & Chr(34) & Obhandle101(z) & Chr(34) & ")" & Chr(13)
                        Command11 = Command11 & Command1t
                    Next
                    If Form1.progIDstr <> "NanoCAD.Application" Then


                        Try
                            Dim temp1 = Form1.Activdoc.GetVariable("PICKADD")
                            If temp1 <> CShort(2) Then
                                Form1.Activdoc.SetVariable("PICKADD", CShort(2))
                            End If
                        Catch ex As Exception
                        End Try
                        Form1.Activdoc.SendCommand("_SELECT" & Chr(13) & Command11 & Chr(13))
                    End If
                End If

            Else
                Me.ToolStripButton1.Visible = False
                Exit Sub
            End If
        Catch ex As Exception
            ' Any failure outside the inner Try blocks hides the button, the same as an empty
            ' handle.
            Me.ToolStripButton1.Visible = False
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' Selects and zooms to the one object whose handle is in the button's Tag. Unlike
    ''' ToolStripButton1, an error leaves the button visible.
    ''' </summary>
    Private Sub ToolStripButton27_Click(sender As Object, e As EventArgs) Handles ToolStripButton27.Click
        Try

            Dim Command11 As String = ""
            If Form1.progIDstr <> "NanoCAD.Application" Then

                Try
                    Dim temp1 = Form1.Activdoc.GetVariable("PICKADD")
                    If (temp1 <> CShort(2)) Then
                        Form1.Activdoc.SetVariable("PICKADD", CShort(2))
                    End If
                Catch ex As Exception
                End Try

                Try
                    ' AcadApp.Update runs before the SELECT command is sent, and a failure there
                    ' does not stop the selection.
                    Form1.AcadApp.Update()
                Catch ex As Exception
                End Try

                Try

                    Dim Command1 As String = "(handent " & Chr(34) & Me.ToolStripButton27.Tag & Chr(34) & ")" & Chr(13)

                    Command11 = Command11 & Command1
                    Form1.Activdoc.SendCommand("_SELECT" & Chr(13) & Command11 & Chr(13))
                Catch
                End Try

            End If
            Try
                Dim p1 As Double() = New Double(2) {}
                Dim p2 As Double() = New Double(2) {}

                Dim ekSel13 As Object = Form1.Activdoc.HandleToObject(ToolStripButton27.Tag)

                ' The zoom size depends on the type. A block reference gets a 100-unit square
                ' around its insertion point, a polyline a 20-unit square around its first vertex,
                ' and any other object a 60-unit square around the first point of Coordinates.
                If ekSel13.ObjectName = "AcDbBlockReference" Then

                    Dim p As Object = ekSel13.Insertionpoint


                    p1(0) = (p(0) - 50)
                    p1(1) = (p(1) - 50)

                    p2(0) = (p(0) + 50)
                    p2(1) = (p(1) + 50)

                    Form1.Activdoc.Application.ZoomWindow(p1, p2)

                Else
                    If ekSel13.ObjectName = "AcDbPolyline" Then
                        Dim P11 As Double() = New [Double](2) {}
                        P11 = ekSel13.Coordinate(0)
                        p1(0) = P11(0) - 10
                        p1(1) = P11(1) - 10

                        p2(0) = P11(0) + 10
                        p2(1) = P11(1) + 10
                    Else
                        Dim p As Double() = ekSel13.Coordinates
                        p1(0) = p(0) - 30
                        p1(1) = p(1) - 30

                        p2(0) = p(0) + 30
                        p2(1) = p(1) + 30
                    End If

                    Form1.Activdoc.Application.ZoomWindow(p1, p2)

                End If
                Try
                    ' Uses the same fixed 2000 and 100 as ToolStripButton1_Click, and it is
                    ' reached only when the zoom succeeded.
                    Dim Form11 As New ToastForm(rng.Next(2000, 2000), "Команда выполнена успешно!!!"
                                               ) With {
                        .Height = rng.Next(100, 100)
                        }
                    Form11.Show()
                Catch
                End Try


            Catch
            End Try

        Catch ex As Exception

        End Try
    End Sub
End Class

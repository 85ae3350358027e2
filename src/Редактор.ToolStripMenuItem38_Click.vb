' Clears the eight flag columns (30–37) of every visible grid row whose column 1 is checked, after
' refusing to run when no file is loaded or when both line filters are set to "!Все". When SPE =
' 1, OBORUD1 is also called for each cleared column. When ZNA = 1, the handler zooms the drawing
' to the row's point and deletes the nearby "Блок_Дополнительно_Нилед" block references. koff is 1
' while this runs and is reset to 0 at Finish on every exit path. Nearly every step sits in its
' own empty Catch, so a failure in one step or row is ignored and the loop continues.
Partial Public Class Редактор
    Inherits System.Windows.Forms.Form

    Private Sub ToolStripMenuItem38_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem38.Click
        Try
            Try
                ' An empty grid means nothing is loaded, so the handler jumps straight to Finish;
                ' if reading the row count throws, the empty Catch lets processing continue.
                If DataGridView1.Rows.Count = 0 Then
                    MsgBox("Файл НЕ ЗАГРУЖЕН!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                    GoTo Finish
                End If
            Catch ex As Exception

            End Try
            Try
                ' This only rejects the case where both combos show "!Все" and each also lists
                ' more than two items; with two or fewer items in either combo the handler
                ' proceeds.
                If ComboBox1.Text = "!Все" And ComboBox2.Text = "!Все" And ComboBox1.Items.Count > 2 And ComboBox2.Items.Count > 2 Then
                    MsgBox("Выберите линию (только одну)!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")

                    GoTo Finish
                End If
            Catch ex As Exception

            End Try
            ' koff stays 1 for the whole pass and is cleared at Finish, including after the GoTo
            ' exits above and after exceptions caught by the outer Try.
            koff = 1
            For i = 0 To DataGridView1.Rows.Count - 1
                ' Only rows that are visible under the current filter and have column 1 checked
                ' are touched; hidden rows keep their flags.
                If DataGridView1.Rows(i).Visible = True And DataGridView1.Item(1, i).Value = True Then
                    ' Each column is set False before its OBORUD1 call, and each call has its own
                    ' Try, so a failure for one column does not stop the remaining columns from
                    ' clearing.
                    DataGridView1.Item(30, i).Value = False
                    Try
                        If SPE = 1 Then OBORUD1(30, "1]", i)

                    Catch ex As Exception

                    End Try
                    DataGridView1.Item(31, i).Value = False
                    Try
                        If SPE = 1 Then OBORUD1(31, "2]", i)

                    Catch ex As Exception

                    End Try
                    DataGridView1.Item(32, i).Value = False
                    Try
                        If SPE = 1 Then OBORUD1(32, "3]", i)

                    Catch ex As Exception

                    End Try
                    DataGridView1.Item(33, i).Value = False
                    Try

                        If SPE = 1 Then OBORUD1(33, "4]", i)

                    Catch ex As Exception

                    End Try

                    DataGridView1.Item(34, i).Value = False
                    Try
                        If SPE = 1 Then OBORUD1(34, "5]", i)

                    Catch ex As Exception

                    End Try

                    DataGridView1.Item(35, i).Value = False
                    Try
                        If SPE = 1 Then OBORUD1(35, "6]", i)

                    Catch ex As Exception

                    End Try

                    DataGridView1.Item(36, i).Value = False
                    Try

                        If SPE = 1 Then OBORUD1(36, "7]", i)

                    Catch ex As Exception

                    End Try

                    DataGridView1.Item(37, i).Value = False
                    Try

                        If SPE = 1 Then OBORUD1(37, "8]", i)

                    Catch ex As Exception

                    End Try
                    ' The block cleanup reads the row's coordinates; if that value is missing or
                    ' does not parse, the outer Catch skips the drawing work for this row only.
                    If ZNA = 1 Then
                        Try
                            Dim OPORA1(2) As Double
                            Dim spp As String()
                            ' The cell holds "X;Y", and CDbl parses it with the current culture's
                            ' decimal separator. For example, "120.5;340" gives OPORA1 = (120.5,
                            ' 340, 0), a zoom box of (80.5, 300)–(160.5, 380) and a pick box of
                            ' (118.5, 338)–(122.5, 342).
                            spp = DataGridView1.Item(WM_SETREDRAW, i).Value.ToString.Split(";")
                            OPORA1(0) = CDbl(spp(0))
                            OPORA1(1) = CDbl(spp(1))
                            OPORA1(2) = 0
                            Dim ptDown(2) As Double
                            Dim Pointmax(2) As Double

                            Dim rtDown As Double()
                            Dim rtup As Double()
                            rtDown = New Double(2) {}
                            rtup = New Double(2) {}

                            ptDown(0) = OPORA1(0) - 2
                            ptDown(1) = OPORA1(1) - 2
                            ptDown(2) = 0
                            Pointmax(0) = OPORA1(0) + 2
                            Pointmax(1) = OPORA1(1) + 2
                            Pointmax(2) = 0

                            rtDown(0) = OPORA1(0) - 40
                            rtDown(1) = OPORA1(1) - 40
                            rtDown(2) = 0

                            rtup(0) = OPORA1(0) + 40
                            rtup(1) = OPORA1(1) + 40
                            rtup(2) = 0

                            Try
                                ' Zooming to a ±40 window around the point frames it on screen
                                ' before the selection is made.
                                Activdoc.Application.ZoomWindow(rtDown, rtup)

                                Dim sset
                                Dim ent
                                Dim FilterType() As Short
                                Dim FilterData() As Object
                                ' Adding a selection set under a name already in the collection
                                ' raises an error, so any earlier "Lorvatix" set is deleted first.
                                For Each sset In Activdoc.SelectionSets
                                    If sset.Name = "Lorvatix" Then
                                        sset.Delete()
                                        Exit For
                                    End If
                                Next
                                ReDim FilterType(1)
                                ReDim FilterData(1)

                                ReDim FilterType(1)
                                ReDim FilterData(1)
                                ' The DXF group codes filter the selection: code 0 keeps only
                                ' "insert" entities, and code 8 keeps only those on the named
                                ' layer.
                                FilterType(0) = 0
                                FilterData(0) = "insert"
                                FilterType(1) = 8
                                FilterData(1) = "Блок_дополнительное оборудование"
                                'LayerName
                                sset = Activdoc.SelectionSets.Add("Lorvatix")
                                ' Under NanoCAD, mode 5 selects every matching entity in the
                                ' drawing, so nearness to the row's point is checked by hand
                                ' below. The other branch uses a crossing selection (mode 1) over
                                ' the ±2 box instead.
                                If progIDstr = "NanoCAD.Application" Then
                                    sset.Select(5, , , FilterType, FilterData)

                                    For Each ent In sset 'для объектов,входящих в выборку
                                        If ent.ObjectName = "AcDbBlockReference" Then
                                            If ent.EffectiveName = "Блок_Дополнительно_Нилед" Then
                                                Dim oInsertionPoint(2) As Double

                                                oInsertionPoint = ent.Insertionpoint
                                                ' The test is strict on each axis separately, so it
                                                ' matches a 4×4 square around the point. An
                                                ' insertion point exactly 2 units away on either
                                                ' axis is kept.
                                                If Math.Abs(OPORA1(0) - oInsertionPoint(0)) < 2 And
                                                    Math.Abs(OPORA1(1) - oInsertionPoint(1)) < 2 Then
                                                    ent.delete()
                                                End If

                                            End If
                                        End If
                                    Next
                                Else
                                    ' The crossing window already limits the set to the ±2 box, so
                                    ' every matching block reference with the right effective name
                                    ' found in it is deleted without a distance test.
                                    sset.Select(1, ptDown, Pointmax, FilterType, FilterData)
                                    'AutoCAD
                                    For Each ent In sset 'для объектов,входящих в выборку
                                        If ent.ObjectName = "AcDbBlockReference" Then
                                            If ent.EffectiveName = "Блок_Дополнительно_Нилед" Then

                                                ent.delete()
                                            End If
                                        End If
                                    Next
                                End If
                            Catch ex As Exception

                            End Try

                        Catch ex As Exception

                        End Try
                    End If
                End If
            Next
            ' Dropping the current cell and selection removes the highlight left on the edited
            ' rows.
            DataGridView1.CurrentCell = Nothing
            DataGridView1.ClearSelection()

            If SPE = 1 Then
                Try
                    ' Random.Next returns its lower bound when both bounds are equal, so this
                    ' always passes 2000, and the height below is always 100.
                    Dim toast As New ToastForm(rng.Next(2000, 2000), "Таблица и спецификация очищены!!!")
                    toast.Height = rng.Next(100, 100)

                    toast.Show()
                Catch ex As Exception

                End Try

            Else
                Try
                    Dim toast As New ToastForm(rng.Next(2000, 2000), "Таблица очищена!!!")
                    toast.Height = rng.Next(100, 100)

                    toast.Show()
                Catch ex As Exception

                End Try
            End If
        Catch ex As Exception

        End Try
Finish:
        ' This label is also the target of both validation GoTo exits, so the flag is reset no
        ' matter how the handler ends.
        koff = 0
    End Sub


End Class

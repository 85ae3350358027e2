' Lets the user pick block references in the active CAD drawing, filter them by block name and
' layer, and then view the filtered list. ToolStripButton1_Click hides the form, connects to CAD
' through Form1.FunCAD and has the user select inserts on screen. It then fills DataGridView1 with
' one row per reference, DataGridView2 with one row per distinct block name and DataGridView3 with
' one row per distinct layer. The user ticks rows with the menu items or cell clicks, and can open
' Чужая_трасса_атрибут for a name through column 2, with the clicked row index left in Stroka.
' Button1_Click runs on those filled grids: it copies chosen attribute text into DataGridView1 and
' drops rows whose name or layer is unticked. Form1_Load recolours the controls according to
' Первоначальная.STILLEPRPO.
Partial Public Class Чужая_трасса
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Recolours the toolbar, grid headers, menu items and context menus by
    ''' Первоначальная.STILLEPRPO. A value of 1 gives dark grey with light grey for
    ''' ToolStripButton10 and the context menus, and 2 gives maroon with misty rose. Any other value
    ''' keeps the designer colours, and any error is swallowed so the form still opens.
    ''' </summary>
    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try

            If Первоначальная.STILLEPRPO = 0 Then

            End If

            If Первоначальная.STILLEPRPO = 1 Then


                ToolStrip1.BackColor = Color.FromArgb(64, 64, 64)
                DataGridView1.ColumnHeadersDefaultCellStyle.BackColor = Color.FromArgb(64, 64, 64)
                DataGridView2.ColumnHeadersDefaultCellStyle.BackColor = Color.FromArgb(64, 64, 64)
                DataGridView3.ColumnHeadersDefaultCellStyle.BackColor = Color.FromArgb(64, 64, 64)

                ToolStripButton10.BackColor = Color.FromArgb(224, 224, 224)
                ToolStripMenuItem2.BackColor = Color.FromArgb(64, 64, 64)
                ToolStripMenuItem4.BackColor = Color.FromArgb(64, 64, 64)

                ContextMenuStrip3.BackColor = Color.FromArgb(224, 224, 224)
                ContextMenuStrip100.BackColor = Color.FromArgb(224, 224, 224)
                ToolStripMenuItem5.BackColor = Color.FromArgb(64, 64, 64)
                ToolStripMenuItem6.BackColor = Color.FromArgb(64, 64, 64)
                ToolStripMenuItem8.BackColor = Color.FromArgb(64, 64, 64)
                ToolStripButton6.BackColor = Color.FromArgb(64, 64, 64)

            End If

            If Первоначальная.STILLEPRPO = 2 Then
                ToolStrip1.BackColor = Color.Maroon
                DataGridView1.ColumnHeadersDefaultCellStyle.BackColor = Color.Maroon
                DataGridView2.ColumnHeadersDefaultCellStyle.BackColor = Color.Maroon
                DataGridView3.ColumnHeadersDefaultCellStyle.BackColor = Color.Maroon

                ToolStripMenuItem2.BackColor = Color.Maroon
                ToolStripMenuItem4.BackColor = Color.Maroon

                ContextMenuStrip3.BackColor = Color.MistyRose
                ContextMenuStrip100.BackColor = Color.MistyRose
                ToolStripMenuItem5.BackColor = Color.Maroon
                ToolStripMenuItem6.BackColor = Color.Maroon
                ToolStripMenuItem8.BackColor = Color.Maroon
                ToolStripButton6.BackColor = Color.Maroon

                ToolStripButton10.BackColor = Color.MistyRose

            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Every exit from this handler, including a refusal, an empty selection or a CAD error, ends
    ''' at vihod, which shows the form again and closes the Form4 progress window.
    ''' </summary>
    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click

        Try
            Dim Otvet As MsgBoxResult
            Dim Messa As String = "Вы уверены, что хотите ОПРЕДЕЛИТЬ трассу ВЛ???" 'Текст запроса 

            Otvet = MsgBox(Messa, MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question + TopMostMsg, "Сообщение")
            ' Only Yes continues. The form has not been hidden yet, so the Show at vihod does
            ' nothing visible here.
            If Otvet = MsgBoxResult.Cancel Or Otvet = MsgBoxResult.Abort Or Otvet = MsgBoxResult.Ignore Or Otvet = MsgBoxResult.No Then GoTo vihod

            Try
                Form2.SetDoubleBuffered(DataGridView1)
                Form2.SetDoubleBuffered(DataGridView2)
                Form2.SetDoubleBuffered(DataGridView3)
            Catch ex As Exception
            End Try

            ' Hiding the form clears the way to the CAD window for on-screen picking. The form
            ' comes back at vihod.
            Hide()

            ' All three grids are emptied, so each run starts over and any earlier ticks,
            ' attribute choices and filtering are lost.
            DataGridView1.RowCount = 0
            DataGridView2.RowCount = 0
            DataGridView3.RowCount = 0

            ' The result grid stays hidden until Button1_Click applies the filters. The filter
            ' panel and Button1 reappear only after references have been collected.
            DataGridView1.Visible = False
            SplitContainer1.Visible = False
            Button1.Visible = False

            Dim neterror As Integer = 0

            ' The command stops here when neterror comes back as 1. Later steps use Activdoc as
            ' the CAD document.
            Call Form1.FunCAD(neterror, AcadApp, Activdoc)
            If neterror = 1 Then
                GoTo vihod
            End If

            ' For NanoCAD only, any existing selection is cleared first. The vbCr acts as Enter to
            ' finish the command.
            If Form1.progIDstr = "NanoCAD.Application" Then
                Try
                    Activdoc.SendCommand("UnSelectAll" & vbCr)
                Catch ex As Exception
                End Try
            End If

            Call Form1.FunActiv()

            MsgBox("Выберите опоры в файле!", MsgBoxStyle.SystemModal Or MsgBoxStyle.Information, "Сообщение")

            Try

                Dim BlockSet = Nothing
                ' SelectionSets.Add raises an error if a set named "Dorlalin" already exists. Any
                ' set left from an earlier run is deleted first.
                For Each BlockSet In Activdoc.SelectionSets
                    If BlockSet.Name = "Dorlalin" Then
                        BlockSet.Delete()
                        Exit For
                    End If
                Next BlockSet

                ' In DXF, group code 0 is the entity type, so the filter value "insert" limits
                ' on-screen picking to block inserts.
                Dim Group_cod(0) As Short
                Dim Group_val(0) As Object
                Group_cod(0) = 0
                Group_val(0) = "insert"
                Dim BlockSetBlok = Activdoc.SelectionSets.Add("Dorlalin")
                BlockSetBlok.SelectOnScreen(Group_cod, Group_val)

                If BlockSetBlok.Count = 0 Then
                    MsgBox("Вы не выбрали опоры на трассе!!!", MsgBoxStyle.SystemModal Or MsgBoxStyle.Information, "Сообщение")
                    GoTo vihod
                End If

                Form4.Show()

                Form4.ProgressBar1.Visible = True
                Form4.ProgressBar1.Minimum = 0
                ' The bar starts at 0, and PerformStep runs once per entity. With 10 entities the
                ' bar reaches 9 on the ninth step and stays clamped at Maximum on the tenth.
                Form4.ProgressBar1.Maximum = BlockSetBlok.Count - 1
                Form4.ProgressBar1.Value = 0
                Form4.ProgressBar1.Step = 1

                For Each oEntity In BlockSetBlok
                    Form4.ProgressBar1.PerformStep()

                    ' Objects that are not block references are skipped and add no rows to any
                    ' grid.
                    If oEntity.ObjectName = "AcDbBlockReference" Then
                        Dim oAtributeBlok = oEntity.GetAttributes()
                        Dim TotchkaO = oEntity.Insertionpoint

                        DataGridView1.Rows.Add()
                        ' DataGridView1 columns: 2 and 6 hold the effective block name, 7 the
                        ' layer, 3 the insertion point, 4 the attribute array and 5 the handle.
                        ' Columns 0 and 1 stay empty until Button1_Click. Columns 6 and 7 are the
                        ' keys matched against the name and layer grids.
                        DataGridView1.Item(2, DataGridView1.RowCount - 1).Value = oEntity.EffectiveName
                        DataGridView1.Item(6, DataGridView1.RowCount - 1).Value = oEntity.EffectiveName
                        DataGridView1.Item(7, DataGridView1.RowCount - 1).Value = oEntity.Layer

                        DataGridView1.Item(3, DataGridView1.RowCount - 1).Value = oEntity.Insertionpoint
                        DataGridView1.Item(4, DataGridView1.RowCount - 1).Value = oEntity.GetAttributes
                        DataGridView1.Item(5, DataGridView1.RowCount - 1).Value = oEntity.Handle


                        ' The first block seeds both summary grids. Later blocks add a name or
                        ' layer only if it is not already listed, so each grid holds distinct
                        ' values in first-seen order.
                        If DataGridView2.RowCount = 0 Then

                            DataGridView2.Rows.Add()

                            ' DataGridView2 columns: 0 is the tick (on by default), 1 the name, 3
                            ' the first reference's attributes, 4 and 5 the attribute indices
                            ' copied into DataGridView1 columns 0 and 1, and 6 "1" or "0" for
                            ' whether the block has attributes.
                            DataGridView2.Item(0, DataGridView2.RowCount - 1).Value = True
                            DataGridView2.Item(1, DataGridView2.RowCount - 1).Value = oEntity.EffectiveName
                            Try
                                If oEntity.HasAttributes = True Then
                                    DataGridView2.Item(3, DataGridView2.RowCount - 1).Value = oEntity.GetAttributes
                                    ' A block with one attribute uses index 0 only. With three
                                    ' attributes, column 4 gets "0" and column 5 gets "1", so both
                                    ' of the first two attributes are used.
                                    If oAtributeBlok.Length = 1 Then
                                        DataGridView2.Item(4, DataGridView2.RowCount - 1).Value = "0"
                                        DataGridView2.Item(5, DataGridView2.RowCount - 1).Value = ""
                                    Else
                                        DataGridView2.Item(4, DataGridView2.RowCount - 1).Value = "0"
                                        DataGridView2.Item(5, DataGridView2.RowCount - 1).Value = "1"
                                    End If

                                    DataGridView2.Item(6, DataGridView2.RowCount - 1).Value = "1"
                                Else
                                    DataGridView2.Item(6, DataGridView2.RowCount - 1).Value = "0"
                                    DataGridView2.Item(4, DataGridView2.RowCount - 1).Value = ""
                                    DataGridView2.Item(5, DataGridView2.RowCount - 1).Value = ""

                                End If

                            Catch ex As Exception
                            End Try

                            DataGridView3.Rows.Add()

                            DataGridView3.Item(0, DataGridView3.RowCount - 1).Value = True
                            DataGridView3.Item(1, DataGridView3.RowCount - 1).Value = oEntity.Layer

                        Else

                            ' Nomer is a found flag: 0 means the name is not yet in DataGridView2.
                            ' Each entity scans the whole grid.
                            Dim Nomer = 0

                            For i = 0 To DataGridView2.RowCount - 1
                                If DataGridView2.Item(1, i).Value = oEntity.EffectiveName Then
                                    Nomer = 1
                                    Exit For
                                End If
                            Next


                            If Nomer = 0 Then

                                DataGridView2.Rows.Add()

                                DataGridView2.Item(0, DataGridView2.RowCount - 1).Value = True
                                DataGridView2.Item(1, DataGridView2.RowCount - 1).Value = oEntity.EffectiveName
                                Try
                                    If oEntity.HasAttributes = True Then
                                        DataGridView2.Item(3, DataGridView2.RowCount - 1).Value = oEntity.GetAttributes
                                        If oAtributeBlok.Length = 1 Then
                                            DataGridView2.Item(4, DataGridView2.RowCount - 1).Value = "0"
                                            DataGridView2.Item(5, DataGridView2.RowCount - 1).Value = ""
                                        Else
                                            DataGridView2.Item(4, DataGridView2.RowCount - 1).Value = "0"
                                            DataGridView2.Item(5, DataGridView2.RowCount - 1).Value = "1"
                                        End If
                                        DataGridView2.Item(6, DataGridView2.RowCount - 1).Value = "1"
                                    Else
                                        DataGridView2.Item(6, DataGridView2.RowCount - 1).Value = "0"
                                        DataGridView2.Item(4, DataGridView2.RowCount - 1).Value = ""
                                        DataGridView2.Item(5, DataGridView2.RowCount - 1).Value = ""

                                    End If
                                Catch ex1 As Exception
                                End Try
                            End If

                            ' Layers are checked separately from names, so a new layer is still
                            ' added when the block name was already known.
                            Nomer = 0
                            For i = 0 To DataGridView3.RowCount - 1
                                If DataGridView3.Item(1, i).Value = oEntity.Layer Then
                                    Nomer = 1
                                    Exit For
                                End If
                            Next

                            If Nomer = 0 Then

                                DataGridView3.Rows.Add()

                                DataGridView3.Item(0, DataGridView3.RowCount - 1).Value = True
                                DataGridView3.Item(1, DataGridView3.RowCount - 1).Value = oEntity.Layer

                            End If

                        End If

                    End If

                Next

                ' The grid is empty here when the selection held no block references.
                If DataGridView2.RowCount = 0 Then
                    MsgBox("Вы не выбрали опоры на трассе!!!", MsgBoxStyle.SystemModal Or MsgBoxStyle.Information, "Сообщение")
                    GoTo vihod
                End If

                SplitContainer1.Visible = True
                Button1.Visible = True

                ' Clearing the selection leaves no summary row highlighted when the panel appears.
                DataGridView2.ClearSelection()
                DataGridView3.ClearSelection()

                Try
                    ' Random.Next with equal bounds returns that bound, so the toast always gets
                    ' 2000 and a height of 100.
                    Dim t As New ToastForm(rng.Next(2000, 2000), "Команда выполнена УСПЕШНО!!!")
                    t.Height = rng.Next(100, 100)
                    t.Show()
                Catch ex As Exception
                End Try

            Catch ex As Exception

                ' Any CAD or grid error during selection ends the command quietly through vihod.
                GoTo vihod

            End Try

        Catch ex As Exception
        End Try
vihod:
        Show()

        Try
            ' Any error while closing the progress window is ignored.
            Form4.Close()
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Only clicks in column 2 react. Stroka is set before the dialog opens. A header click gives
    ''' row index -1, which raises an error that the Catch swallows. Blocks marked "0" in column 6
    ''' get a message instead of the dialog.
    ''' </summary>
    Private Sub DataGridView2_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView2.CellClick
        Try
            If e.ColumnIndex = 2 Then
                Stroka = e.RowIndex

                If DataGridView2.Item(6, Stroka).Value <> "0" Then

                    Dim FOKR = New Чужая_трасса_атрибут
                    Dim DRopen = FOKR.ShowDialog
                    If DRopen = Windows.Forms.DialogResult.OK Then

                    End If

                Else
                    MsgBox("В данном блоке нет атрибутов!!!", MsgBoxStyle.SystemModal Or MsgBoxStyle.Information, "Сообщение")
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Ticks every block name. This menu item, its clear counterpart and the two layer items only
    ''' change the grids that Button1_Click reads.
    ''' </summary>
    Private Sub ToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem1.Click

        Try
            For i = 0 To DataGridView2.RowCount - 1
                DataGridView2.Item(0, i).Value = True
            Next
        Catch ex As Exception
        End Try

    End Sub

    Private Sub ToolStripMenuItem2_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem2.Click
        Try
            For i = 0 To DataGridView2.RowCount - 1
                DataGridView2.Item(0, i).Value = False
            Next
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ToolStripMenuItem3_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem3.Click
        Try
            For i = 0 To DataGridView3.RowCount - 1
                DataGridView3.Item(0, i).Value = True
            Next
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ToolStripMenuItem4_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem4.Click
        Try
            For i = 0 To DataGridView3.RowCount - 1
                DataGridView3.Item(0, i).Value = False
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Applies the filters to the collected references and then swaps the filter panel for the
    ''' result grid.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Try
            Dim Otvet As MsgBoxResult
            Dim Messa As String = "ПРИМЕНИТЬ изменения???" 'Текст запроса 

            Otvet = MsgBox(Messa, MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question + TopMostMsg, "Сообщение")
            If Otvet = MsgBoxResult.Cancel Or Otvet = MsgBoxResult.Abort Or Otvet = MsgBoxResult.Ignore Or Otvet = MsgBoxResult.No Then Exit Sub

            ' Clearing CurrentCell commits any checkbox still being edited, so its new value is
            ' the one read below.
            DataGridView2.CurrentCell = Nothing
            DataGridView3.CurrentCell = Nothing

            ' For a ticked name, each matching reference with attributes gets the TextString at
            ' the index in column 4 copied into column 0 and the one in column 5 into column 1.
            ' For example, with 4="0" and 5="1", attributes A and B give A in column 0 and B in
            ' column 1. An unticked name removes all its references.
            For i = 0 To DataGridView2.RowCount - 1

                If DataGridView2.Item(0, i).Value = True Then

                    ' The loop runs backwards, so a RemoveAt in the else branch never shifts rows
                    ' that are still to be visited.
                    For ii = DataGridView1.RowCount - 1 To 0 Step -1
                        If DataGridView1.Item(6, ii).Value = DataGridView2.Item(1, i).Value Then

                            If DataGridView2.Item(6, i).Value = "1" Then

                                Dim oAtributeBlok = DataGridView1.Item(4, ii).Value

                                If DataGridView2.Item(4, i).Value <> "" Then
                                    ' If CInt fails or the index exceeds the attribute array, the
                                    ' error goes to the outer Catch and ends the apply at this
                                    ' point, with the grids partly updated.
                                    DataGridView1.Item(0, ii).Value = oAtributeBlok(CInt(DataGridView2.Item(4, i).Value)).TextString
                                End If

                                If DataGridView2.Item(5, i).Value <> "" Then
                                    DataGridView1.Item(1, ii).Value = oAtributeBlok(CInt(DataGridView2.Item(5, i).Value)).TextString
                                End If

                            End If

                        End If
                    Next ii

                Else
                    For ii = DataGridView1.RowCount - 1 To 0 Step -1
                        If DataGridView1.Item(6, ii).Value = DataGridView2.Item(1, i).Value Then

                            DataGridView1.Rows.RemoveAt(ii)

                        End If
                    Next ii

                End If

            Next

            ' The layer filter runs after the name filter and removes a reference on an unticked
            ' layer even when its name is ticked.
            For i = 0 To DataGridView3.RowCount - 1
                If DataGridView3.Item(0, i).Value = False Then

                    For ii = DataGridView1.RowCount - 1 To 0 Step -1
                        If DataGridView1.Item(7, ii).Value = DataGridView3.Item(1, i).Value Then

                            DataGridView1.Rows.RemoveAt(ii)

                        End If
                    Next ii

                End If
            Next

            ' Once the filter panel and Button1 are hidden, applying again needs a fresh selection
            ' through ToolStripButton1.
            DataGridView1.Visible = True
            DataGridView1.ClearSelection()
            SplitContainer1.Visible = False
            Button1.Visible = False

            Try

                Dim t As New ToastForm(rng.Next(2000, 2000), "Команда выполнена УСПЕШНО!!!")
                t.Height = rng.Next(100, 100)
                t.Show()


            Catch ex As Exception
            End Try

        Catch ex As Exception
        End Try
    End Sub

End Class

' Explodes the cable-route blocks of the active AutoCAD drawing into plain geometry while keeping
' their visible attribute values as standalone text. A menu click first checks the status label
' for a running AutoCAD and an unchanged active file, then asks for confirmation. It then selects
' every insert whose block name is one of the route names or an anonymous *U name into the
' selection set "Dordania". For each reference, the attribute values are read first, the reference
' is exploded, and each recognised attribute definition is replaced by a TEXT or MTEXT with the
' matching value, position and style. The originals are deleted in a second pass and the drawing
' is purged, and the toolbar is restored at the Завершение label on every path.
Imports System.IO.IsolatedStorage
Imports Microsoft.Win32.SafeHandles
Imports System.Data.SQLite
Imports System.Reflection.BindingFlags
Imports System.Globalization.CultureInfo
Imports System.Runtime.InteropServices
Imports System.Runtime.InteropServices.Marshal

Partial Public Class Кабель_основная
    Inherits System.Windows.Forms.Form


#Region "Разбить трассы"
    ''' <summary>
    ''' Drives AutoCAD through late-bound COM calls on Activdoc and AcadApp, so every member name
    ''' below is resolved at run time and fails only when that line is reached. Every path out of
    ''' this handler ends at Завершение: the early message-box branches fall through to it, the
    ''' checks jump to it with GoTo, and the main body reaches it after its outer Try. Завершение
    ''' undoes the toolbar hiding done before the loop.
    ''' </summary>
    Private Sub ToolStripMenuItem18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem18.Click
        ' The status label text serves as the connection flag; when it holds the not-running
        ' message, no drawing is touched and only the reset at Завершение runs.
        If ToolStripStatusLabel1.Text = "Не запущен AutoCAD!!!" Then
            MsgBox("Не запущен AutoCAD!!!", MsgBoxStyle.Critical + vbSystemModal, "Ошибка")
        ElseIf ToolStripStatusLabel1.Text = "Не запущен AutoCAD!!!" Then
            MsgBox("Не запущен AutoCAD!!!", MsgBoxStyle.Critical + vbSystemModal, "Ошибка")
        Else
            Try
                ' A red status label is treated as the state where the active AutoCAD file differs
                ' from the one named in ActName. The user is told which file to activate, and
                ' nothing is selected. An exception while reading the label is swallowed, so this
                ' check then does not block.
                If ToolStripStatusLabel1.ForeColor = Color.Red Then
                    MsgBox("Вы сменили активный файл" & vbCr & "Активируйте: " & ActName & vbCr & "или обновите файл", MsgBoxStyle.Critical + vbSystemModal, "Ошибка")
                    GoTo Завершение
                End If
            Catch ex As Exception

            End Try

            Dim prompt, title As String
            prompt = "Вы уверены, что хотите РАЗБИТЬ трассы в файле???"
            Dim buttons As MsgBoxStyle = MsgBoxStyle.YesNoCancel
            title = "Сообщение"
            Dim response As MsgBoxResult
            ' Adding 32 gives the question-mark icon to the Yes/No/Cancel buttons. Only Yes
            ' continues past the next test; every other listed result jumps to Завершение.
            response = MsgBox(prompt, buttons + 32 + TopMostMsg, title)
            If response = MsgBoxResult.No Or response = MsgBoxResult.Cancel Or response = MsgBoxResult.Abort Or response = MsgBoxResult.Ignore Then                ' Evaluate response.
                GoTo Завершение
            End If
            Try
                Dim blk As Object = Nothing
                Dim objSsetcoll As Object = Nothing
                ' SelectionSets.Add raises an error when a set with the same name already exists,
                ' so a leftover "Dordania" set from an earlier run is deleted first. Set names are
                ' unique, so stopping at the first match is enough.
                Dim objSset2 As Object = Activdoc.SelectionSets

                For Each itemss In objSset2
                    If itemss.Name = "Dordania" Then
                        itemss.Delete
                        Exit For
                    End If
                Next

                ' The selection filter is built as two parallel arrays of DXF group codes and
                ' values, and both must keep the same nine slots in matching order. Code 0 limits
                ' the selection to INSERT entities, and the -4 pair wraps the name tests in an OR.
                ' Each code 2 value lists a block name plus `*U*, where the backquote escapes the
                ' first asterisk, so it matches names beginning with *U, the anonymous names of
                ' dynamic block references.
                Dim FType(0 To 8) As Int16
                Dim FData(0 To 8) As Object
                FType(0) = 0 : FData(0) = "insert"
                FType(1) = -4 : FData(1) = "<OR"
                FType(2) = 2 : FData(2) = "Кабельная линия,`*U*"
                FType(3) = 2 : FData(3) = "Муфта,`*U*"
                FType(4) = 2 : FData(4) = "ГНБ,`*U*"
                FType(5) = 2 : FData(5) = "Труба,`*U*"
                FType(6) = 2 : FData(6) = "Пикет,`*U*"
                FType(7) = 2 : FData(7) = "Пикетаж,`*U*"
                FType(8) = -4 : FData(8) = "OR>"
                ' The set is created under the fixed name so that the next run finds and deletes
                ' it at the loop above.
                Dim ss As Object = Activdoc.SelectionSets.Add("Dordania")
                ' Mode 5 selects every entity in the drawing that passes the filter, with no user
                ' picking. The block name still has to be tested through EffectiveName below,
                ' because dynamic blocks come back under their anonymous names.
                ss.Select(5, , , FType, FData)
                ToolStripProgressBar1.Minimum = 0
                ' The bar gets two steps per selected reference: one while exploding and one in
                ' the deletion pass. With 12 selected blocks, Maximum is 24; the explode loop
                ' brings Value to 12 and the deletion loop brings it to 24.
                ToolStripProgressBar1.Maximum = ss.Count * 2
                ToolStripProgressBar1.Value = 0
                ToolStripProgressBar1.Step = 1
                ' Every toolbar item is hidden while the progress bar is shown, so no other
                ' command can be clicked during the run; Завершение makes them visible again.
                For x = 0 To ToolStrip1.Items.Count - 1
                    ToolStrip1.Items(x).Visible = False
                Next
                ToolStripProgressBar1.Visible = True
                ' Collects references whose processing threw, so the deletion pass keeps them in
                ' the drawing.
                Dim skipped As New System.Collections.Generic.List(Of Object)
                Try
                    For Each elem In ss
                        Try
                        ' All of one reference's processing sits inside this Try. A failure
                        ' anywhere adds the reference to skipped and moves on to the next one. Any
                        ' text already created and any pieces already exploded for that reference
                        ' stay in the drawing.
                        If elem.ObjectName = "AcDbBlockReference" Then
                            ToolStripProgressBar1.PerformStep()


                            ' EffectiveName returns the definition name even for a dynamic block
                            ' whose Name is an anonymous *U name. The attribute values are read
                            ' with GetAttributes before Explode, because exploding turns the
                            ' attributes into attribute definitions that no longer carry this
                            ' reference's values.
                            If elem.EffectiveName = "Кабельная линия" Then
                                Dim attributescoll As Object = elem.GetAttributes
                                Dim textstr As Object = attributescoll(0).Textstring
                                Dim valv As Object = attributescoll(0).verticalAlignment
                                Dim rotattr As Object = attributescoll(0).Rotation
                                Dim inspoint As Object = attributescoll(0).Insertionpoint
                                ' Explode returns an array of new entities and leaves elem in
                                ' place; elem is removed only in the deletion pass further down.
                                blk = elem.Explode
                                For i = 0 To blk.length - 1


                                    If blk(i).ObjectName = "AcDbAttributeDefinition" Then
                                        ' Hidden attributes get no text, and their definitions are
                                        ' simply removed. A visible definition is replaced only
                                        ' when its tag is recognised; otherwise it stays as
                                        ' exploded.
                                        If blk(i).Invisible = True Or blk(i).visible = False Then
                                            blk(i).Delete
                                        Else
                                            ' For a cable line, only НОМЕР is converted, and its
                                            ' value comes from attributescoll(0), so the number
                                            ' attribute must be the first one the reference
                                            ' returns.
                                            If blk(i).tagstring = "НОМЕР" Then
                                                ' The definition's TextAlignmentPoint becomes the
                                                ' target, overriding the attribute insertion point
                                                ' read before the explode.
                                                inspoint = blk(i).TextAlignmentPoint
                                                ' The text is created with a placeholder string and
                                                ' height 1, then overwritten. Layer, colour,
                                                ' linetype, lineweight and style come from the
                                                ' exploded definition, while value, height, width
                                                ' factor and rotation come from the live attribute.
                                                Dim txtsm As Object = Activdoc.ModelSpace.AddText("ТЕКСТ", inspoint, 1)
                                                txtsm.layer = blk(i).layer
                                                txtsm.color = blk(i).color
                                                txtsm.Linetype = blk(i).Linetype
                                                txtsm.Lineweight = blk(i).Lineweight
                                                txtsm.Textstring = attributescoll(0).Textstring
                                                txtsm.Stylename = blk(i).Stylename
                                                txtsm.Height = attributescoll(0).Height
                                                txtsm.Scalefactor = attributescoll(0).Scalefactor
                                                txtsm.Rotation = attributescoll(0).Rotation
                                                ' Horizontal alignment 1 with vertical alignment 2
                                                ' places the text centre/middle. The Move from the
                                                ' origin to inspoint shifts the text by inspoint's
                                                ' own coordinates: with inspoint (120, 45, 0), the
                                                ' text moves 120 along X and 45 along Y.
                                                txtsm.HorizontalAlignment = 1
                                                txtsm.VerticalAlignment = 2
                                                Dim vector(2) As Double
                                                vector(0) = 0
                                                vector(1) = 0
                                                vector(2) = 0
                                                txtsm.Move(vector, inspoint)
                                                blk(i).Delete
                                            End If
                                        End If
                                    End If
                                Next
                            End If
                            ' Each recognised tag maps to a fixed index in attributescoll:
                            ' НАЗВАНИЕ to 6, ДЛИНА1 to 8, ДЛИНА2 to 9, ДЛИНА3 to DISTANCE, НОМЕР
                            ' to 0 and КРИВОЕ_ГНБ to 5. The attribute order of the block
                            ' definition must stay in step with these indexes, or a value lands
                            ' under the wrong label.
                            If elem.EffectiveName = "ГНБ" Then
                                Dim attributescoll As Object = elem.GetAttributes
                                Dim textstr As Object = attributescoll(0).Textstring
                                Dim valv As Object = attributescoll(0).verticalAlignment
                                Dim rotattr As Object = attributescoll(0).Rotation
                                Dim inspoint As Object = attributescoll(0).Insertionpoint
                                blk = elem.Explode
                                For i = 0 To blk.length - 1
                                    If blk(i).ObjectName = "AcDbAttributeDefinition" Then
                                        If blk(i).Invisible = True Or blk(i).visible = False Then
                                            blk(i).Delete
                                        Else
                                            If blk(i).tagstring = "НАЗВАНИЕ" Then
                                                inspoint = blk(i).TextAlignmentPoint
                                                Dim txtsm As Object = Activdoc.ModelSpace.AddText("ТЕКСТ", inspoint, 1)
                                                txtsm.layer = blk(i).layer
                                                txtsm.color = blk(i).color
                                                txtsm.Linetype = blk(i).Linetype
                                                txtsm.Lineweight = blk(i).Lineweight
                                                txtsm.Textstring = attributescoll(6).Textstring
                                                txtsm.Stylename = blk(i).Stylename
                                                txtsm.Height = attributescoll(6).Height
                                                txtsm.Scalefactor = attributescoll(6).Scalefactor
                                                txtsm.Rotation = attributescoll(6).Rotation
                                                txtsm.HorizontalAlignment = 1
                                                ' Vertical alignment 1 puts the bottom of the name
                                                ' text at its point; the length labels below use 3,
                                                ' so they hang from their points by the top edge.
                                                txtsm.VerticalAlignment = 1
                                                Dim vector(2) As Double
                                                vector(0) = 0
                                                vector(1) = 0
                                                vector(2) = 0
                                                txtsm.Move(vector, inspoint)
                                                blk(i).Delete
                                            Else
                                                If blk(i).tagstring = "ДЛИНА1" Then
                                                    inspoint = blk(i).TextAlignmentPoint
                                                    Dim txtsm As Object = Activdoc.ModelSpace.AddText("ТЕКСТ", inspoint, 1)
                                                    txtsm.layer = blk(i).layer
                                                    txtsm.color = blk(i).color
                                                    txtsm.Linetype = blk(i).Linetype
                                                    txtsm.Lineweight = blk(i).Lineweight
                                                    txtsm.Textstring = attributescoll(8).Textstring
                                                    txtsm.Stylename = blk(i).Stylename
                                                    txtsm.Height = attributescoll(8).Height
                                                    txtsm.Scalefactor = attributescoll(8).Scalefactor
                                                    txtsm.Rotation = attributescoll(8).Rotation
                                                    txtsm.HorizontalAlignment = 1
                                                    txtsm.VerticalAlignment = 3
                                                    Dim vector(2) As Double
                                                    vector(0) = 0
                                                    vector(1) = 0
                                                    vector(2) = 0
                                                    txtsm.Move(vector, inspoint)
                                                    blk(i).Delete
                                                Else
                                                    If blk(i).tagstring = "ДЛИНА2" Then
                                                        inspoint = blk(i).TextAlignmentPoint
                                                        Dim txtsm As Object = Activdoc.ModelSpace.AddText("ТЕКСТ", inspoint, 1)
                                                        txtsm.layer = blk(i).layer
                                                        txtsm.color = blk(i).color
                                                        txtsm.Linetype = blk(i).Linetype
                                                        txtsm.Lineweight = blk(i).Lineweight
                                                        txtsm.Textstring = attributescoll(9).Textstring
                                                        txtsm.Stylename = blk(i).Stylename
                                                        txtsm.Height = attributescoll(9).Height
                                                        txtsm.Scalefactor = attributescoll(9).Scalefactor
                                                        txtsm.Rotation = attributescoll(9).Rotation
                                                        txtsm.HorizontalAlignment = 1
                                                        txtsm.VerticalAlignment = 3
                                                        Dim vector(2) As Double
                                                        vector(0) = 0
                                                        vector(1) = 0
                                                        vector(2) = 0
                                                        txtsm.Move(vector, inspoint)
                                                        blk(i).Delete
                                                    Else
                                                        If blk(i).tagstring = "ДЛИНА3" Then
                                                            inspoint = blk(i).TextAlignmentPoint
                                                            Dim txtsm As Object = Activdoc.ModelSpace.AddText("ТЕКСТ", inspoint, 1)
                                                            txtsm.layer = blk(i).layer
                                                            txtsm.color = blk(i).color
                                                            txtsm.Linetype = blk(i).Linetype
                                                            txtsm.Lineweight = blk(i).Lineweight
                                                            txtsm.Textstring = attributescoll(DISTANCE).Textstring
                                                            txtsm.Stylename = blk(i).Stylename
                                                            txtsm.Height = attributescoll(DISTANCE).Height
                                                            txtsm.Scalefactor = attributescoll(DISTANCE).Scalefactor
                                                            txtsm.Rotation = attributescoll(DISTANCE).Rotation
                                                            txtsm.HorizontalAlignment = 1
                                                            txtsm.VerticalAlignment = 3
                                                            Dim vector(2) As Double
                                                            vector(0) = 0
                                                            vector(1) = 0
                                                            vector(2) = 0
                                                            txtsm.Move(vector, inspoint)
                                                            blk(i).Delete
                                                        Else
                                                            ' НОМЕР is handled the same way as in the cable-line
                                                            ' branch: index 0, centre/middle.
                                                            If blk(i).tagstring = "НОМЕР" Then
                                                                inspoint = blk(i).TextAlignmentPoint
                                                                Dim txtsm As Object = Activdoc.ModelSpace.AddText("ТЕКСТ", inspoint, 1)
                                                                txtsm.layer = blk(i).layer
                                                                txtsm.color = blk(i).color
                                                                txtsm.Linetype = blk(i).Linetype
                                                                txtsm.Lineweight = blk(i).Lineweight
                                                                txtsm.Textstring = attributescoll(0).Textstring
                                                                txtsm.Stylename = blk(i).Stylename
                                                                txtsm.Height = attributescoll(0).Height
                                                                txtsm.Scalefactor = attributescoll(0).Scalefactor
                                                                txtsm.Rotation = attributescoll(0).Rotation
                                                                txtsm.HorizontalAlignment = 1
                                                                txtsm.VerticalAlignment = 2
                                                                Dim vector(2) As Double
                                                                vector(0) = 0
                                                                vector(1) = 0
                                                                vector(2) = 0
                                                                txtsm.Move(vector, inspoint)
                                                                blk(i).Delete
                                                            Else
                                                                ' This attribute becomes MTEXT rather than TEXT, so
                                                                ' it keeps a wrapping width taken from the
                                                                ' attribute's MTextBoundarywidth.
                                                                If blk(i).tagstring = "КРИВОЕ_ГНБ" Then
                                                                    inspoint = blk(i).TextAlignmentPoint
                                                                    Dim txtsm As Object = Activdoc.ModelSpace.AddMText(inspoint, 1, "ТЕКСТ")
                                                                    txtsm.layer = blk(i).layer
                                                                    txtsm.color = blk(i).color
                                                                    txtsm.Linetype = blk(i).Linetype
                                                                    txtsm.Lineweight = blk(i).Lineweight
                                                                    txtsm.Textstring = attributescoll(5).Textstring
                                                                    txtsm.Stylename = blk(i).Stylename
                                                                    txtsm.Height = attributescoll(5).Height
                                                                    txtsm.Width = attributescoll(5).MTextBoundarywidth
                                                                    txtsm.Rotation = attributescoll(5).Rotation
                                                                    ' Attachment point 5 is middle-centre. The move goes
                                                                    ' from the MTEXT's own InsertionPoint to inspoint,
                                                                    ' so afterwards the middle-centre of the text sits
                                                                    ' exactly on the definition's alignment point,
                                                                    ' whatever position it was created at.
                                                                    txtsm.AttachmentPoint = 5

                                                                    Dim ipnt(2) As Double
                                                                    ipnt = txtsm.InsertionPoint
                                                                    txtsm.Move(ipnt, inspoint)
                                                                    blk(i).Delete

                                                                Else

                                                                End If
                                                            End If
                                                        End If
                                                    End If
                                                End If
                                            End If
                                        End If
                                    End If
                                Next
                            End If
                            ' ТРУБА, ДЛИНА and ФУТЛЯР take their values from attributes 3, 5 and
                            ' 7. The pipe label is bottom-aligned and the other two are
                            ' top-aligned at their definition points.
                            If elem.EffectiveName = "Труба" Then
                                Dim attributescoll As Object = elem.GetAttributes
                                Dim textstr As Object = attributescoll(0).Textstring
                                Dim valv As Object = attributescoll(0).verticalAlignment
                                Dim rotattr As Object = attributescoll(0).Rotation
                                Dim inspoint As Object = attributescoll(0).Insertionpoint
                                blk = elem.Explode
                                For i = 0 To blk.length - 1
                                    If blk(i).ObjectName = "AcDbAttributeDefinition" Then
                                        If blk(i).Invisible = True Or blk(i).visible = False Then
                                            blk(i).Delete
                                        Else
                                            If blk(i).tagstring = "ТРУБА" Then
                                                inspoint = blk(i).TextAlignmentPoint
                                                Dim txtsm As Object = Activdoc.ModelSpace.AddText("ТЕКСТ", inspoint, 1)
                                                txtsm.layer = blk(i).layer
                                                txtsm.color = blk(i).color
                                                txtsm.Linetype = blk(i).Linetype
                                                txtsm.Lineweight = blk(i).Lineweight
                                                txtsm.Textstring = attributescoll(3).Textstring
                                                txtsm.Stylename = blk(i).Stylename
                                                txtsm.Height = attributescoll(3).Height
                                                txtsm.Scalefactor = attributescoll(3).Scalefactor
                                                txtsm.Rotation = attributescoll(3).Rotation
                                                txtsm.HorizontalAlignment = 1
                                                txtsm.VerticalAlignment = 1
                                                Dim vector(2) As Double
                                                vector(0) = 0
                                                vector(1) = 0
                                                vector(2) = 0
                                                txtsm.Move(vector, inspoint)
                                                blk(i).Delete
                                            Else
                                                If blk(i).tagstring = "ДЛИНА" Then
                                                    inspoint = blk(i).TextAlignmentPoint
                                                    Dim txtsm As Object = Activdoc.ModelSpace.AddText("ТЕКСТ", inspoint, 1)
                                                    txtsm.layer = blk(i).layer
                                                    txtsm.color = blk(i).color
                                                    txtsm.Linetype = blk(i).Linetype
                                                    txtsm.Lineweight = blk(i).Lineweight
                                                    txtsm.Textstring = attributescoll(5).Textstring
                                                    txtsm.Stylename = blk(i).Stylename
                                                    txtsm.Height = attributescoll(5).Height
                                                    txtsm.Scalefactor = attributescoll(5).Scalefactor
                                                    txtsm.Rotation = attributescoll(5).Rotation
                                                    txtsm.HorizontalAlignment = 1
                                                    txtsm.VerticalAlignment = 3
                                                    Dim vector(2) As Double
                                                    vector(0) = 0
                                                    vector(1) = 0
                                                    vector(2) = 0
                                                    txtsm.Move(vector, inspoint)
                                                    blk(i).Delete
                                                Else
                                                    If blk(i).tagstring = "ФУТЛЯР" Then
                                                        inspoint = blk(i).TextAlignmentPoint
                                                        Dim txtsm As Object = Activdoc.ModelSpace.AddText("ТЕКСТ", inspoint, 1)
                                                        txtsm.layer = blk(i).layer
                                                        txtsm.color = blk(i).color
                                                        txtsm.Linetype = blk(i).Linetype
                                                        txtsm.Lineweight = blk(i).Lineweight
                                                        txtsm.Textstring = attributescoll(7).Textstring
                                                        txtsm.Stylename = blk(i).Stylename
                                                        txtsm.Height = attributescoll(7).Height
                                                        txtsm.Scalefactor = attributescoll(7).Scalefactor
                                                        txtsm.Rotation = attributescoll(7).Rotation
                                                        txtsm.HorizontalAlignment = 1
                                                        txtsm.VerticalAlignment = 3
                                                        Dim vector(2) As Double
                                                        vector(0) = 0
                                                        vector(1) = 0
                                                        vector(2) = 0
                                                        txtsm.Move(vector, inspoint)
                                                        blk(i).Delete
                                                    Else

                                                    End If
                                                End If
                                            End If
                                        End If
                                    End If
                                Next
                            End If
                            ' k walks the reference's attributes in step with the attribute
                            ' definitions returned by the explode, so the n-th definition receives
                            ' the n-th attribute's value. It is declared inside the loop body, so
                            ' it starts at 0 for every element.
                            Dim k As Integer = 0
                            If elem.EffectiveName = "Муфта" Or elem.EffectiveName = "Пикет" Or elem.EffectiveName = "Пикетаж" Then
                                Dim attributescoll As Object = elem.GetAttributes
                                Dim textstr, valv, rotattr, inspoint As Object
                                blk = elem.Explode
                                For i = 0 To blk.length - 1
                                    If blk(i).ObjectName = "AcDbAttributeDefinition" Then
                                        ' Value, rotation and insertion point are read from the
                                        ' k-th attribute before the visibility test, so the
                                        ' pairing holds even for definitions that are then
                                        ' deleted.
                                        textstr = attributescoll(k).Textstring
                                        valv = attributescoll(k).verticalAlignment
                                        rotattr = attributescoll(k).Rotation
                                        inspoint = attributescoll(k).Insertionpoint
                                        ' This inner Try drops one failing attribute without
                                        ' sending the whole block to skipped, and k is still
                                        ' advanced after it.
                                        Try
                                            If blk(i).Invisible = True Or blk(i).visible = False Then
                                                blk(i).Delete
                                            Else
                                                ' No alignment is set here, unlike the tagged
                                                ' branches, so the text keeps its default
                                                ' left-baseline placement at the attribute's own
                                                ' insertion point and needs no Move.
                                                Dim txtsm As Object = Activdoc.ModelSpace.AddText("ТЕКСТ", inspoint, 1)
                                                txtsm.layer = blk(i).layer
                                                txtsm.color = blk(i).color
                                                txtsm.Linetype = blk(i).Linetype
                                                txtsm.Lineweight = blk(i).Lineweight
                                                txtsm.Textstring = textstr
                                                txtsm.Stylename = attributescoll(k).Stylename
                                                txtsm.Height = attributescoll(k).Height
                                                txtsm.Scalefactor = attributescoll(k).Scalefactor
                                                txtsm.Rotation = rotattr
                                                blk(i).Delete
                                            End If
                                        Catch ex As Exception
                                        End Try
                                        ' k is incremented for every attribute definition, whether
                                        ' hidden, converted or failed, which keeps it paired with
                                        ' attributescoll.
                                        k = k + 1
                                    End If
                                Next

                            End If
                        End If
                        Catch ex As Exception
                            ' A reference that threw is kept out of the deletion pass. The Try
                            ' around the whole loop catches only failures of the iteration itself.
                            skipped.Add(elem)
                        End Try
                    Next
                Catch ex As Exception
                End Try

                ' This regen and purge run while the original references still exist, so the
                ' definitions they use are not yet unreferenced. Failures here are ignored.
                Try
                    AcadApp.Update
                    Activdoc.PurgeAll
                Catch ex As Exception
                End Try
                Try
                    ' Deletes the original references after all exploding is done, keeping those
                    ' whose processing failed. The loop stops at the first object that fails to delete.
                    For Each objcable In ss
                        ' This is the second half of the progress range: one step per selected
                        ' object, whether it is deleted or kept.
                        ToolStripProgressBar1.PerformStep()
                        If Not skipped.Contains(objcable) Then objcable.Delete
                    Next

                Catch ex As Exception
                End Try
                ' Purging again after the originals are gone lets definitions that are now
                ' unreferenced be removed.
                Try
                    AcadApp.Update
                    Activdoc.PurgeAll
                    Try
                        ' rng.Next(2000, 2000) and rng.Next(100, 100) each return their lower
                        ' bound because the bounds are equal, so the toast always gets 2000 as its
                        ' first argument and a height of 100. A failure to show it is swallowed,
                        ' and the drawing changes are already made by then.
                        Dim Nt As New ToastForm(rng.Next(2000, 2000), "Трассы в файле РАЗБИТЫ!!!") With {.Height = rng.Next(100, 100)}
                        Nt.Show()
                    Catch ex As Exception

                    End Try
                Catch ex As Exception
                End Try
            Catch ex As Exception
            End Try
        End If
Завершение:
        ' This runs on every path, including exits taken before the toolbar was hidden. It shows
        ' all toolbar items again, hides the progress bar and zeroes it for the next command.
        For x = 0 To ToolStrip1.Items.Count - 1
            ToolStrip1.Items(x).Visible = True
        Next
        ToolStripProgressBar1.Visible = False
        ToolStripProgressBar1.Value = 0
    End Sub
#End Region

End Class

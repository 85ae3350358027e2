' Redraws the raster signature pictures next to a block reference in a CAD drawing, using the
' signer choices held in this form's combo boxes. The block's insertion point anchors the work: a
' window up and to the left of it is searched for objects on the signature layer and cleared, then
' new pictures are added at fixed offsets from that same point. The block's fifth dynamic property
' chooses between a six-row layout with up to four extra copies and a layout with two pictures
' only. Picture files are looked up by signer name in the folder held in Podpisi, and failures are
' reported to the caller only through pod.
Imports System.Xml.Serialization
Imports Newtonsoft.Json
Imports System.Data.SqlClient

Partial Public Class Редактирование_штампа
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Clears old signature pictures from the title block area and places the chosen signers'
    ''' pictures. pod is only ever set to 1, on a failed placement or any other error, and is
    ''' never cleared here, so the caller's earlier value persists.
    ''' </summary>
    Public Sub PODPIC2(Activdoc As Object, obj As Object, ByRef pod As Integer)
        ' Errors outside the per-picture blocks end the method and set pod to 1. One example is a
        ' block without a fifth dynamic property.
        Try
            ' Points are three-element arrays, as the drawing's object model expects. Index 2, the
            ' Z value, is never set for point2 or po1, so every picture is placed at Z 0.
            Dim point1(2) As Double
            Dim point2(2) As Double

            Dim curDocSpace2, ents2, ent2 As Object
            Dim po1(2) As Double
            Dim atributes2, dynprops2 As Object
            atributes2 = obj.GetAttributes
            ' dynprops2 is read here but indexed only after the early exit below, where element 4
            ' chooses the layout.
            dynprops2 = obj.getdynamicblockproperties


            ' When all ten listed combo boxes are green, the method returns before touching the
            ' drawing. Existing pictures stay, and pod keeps the caller's value.
            If ComboBox1.BackColor = Color.Green And ComboBox2.BackColor = Color.Green And ComboBox3.BackColor = Color.Green And ComboBox4.BackColor = Color.Green And ComboBox5.BackColor = Color.Green And ComboBox6.BackColor = Color.Green And ComboBox11.BackColor = Color.Green And ComboBox10.BackColor = Color.Green And ComboBox9.BackColor = Color.Green And ComboBox8.BackColor = Color.Green Then
                Exit Sub
            End If

            ' The cleanup window runs from the insertion point to a point 186 units left and 56
            ' units up. An insertion point at (500, 100) gives the box from (500, 100) to (314,
            ' 156).
            point1 = obj.Insertionpoint
            point2(0) = point1(0) - 186
            point2(1) = point1(1) + 56
            ' ActiveSpace 1 selects model space and any other value selects paper space. Every
            ' AddRaster call below adds to this same space.
            If Activdoc.ActiveSpace = 1 Then curDocSpace2 = Activdoc.ModelSpace Else curDocSpace2 = Activdoc.PaperSpace

            ' Any earlier set named Brirolio is removed first, because adding a selection set
            ' under a name already in use raises an error. Only the first match is deleted.
            ents2 = Activdoc.SelectionSets
            For Each ent2 In ents2
                If ent2.Name = "Brirolio" Then
                    ent2.Delete()
                    Exit For
                End If
            Next

            Dim List1(0) As Short
            Dim List2(0) As Object
            Dim i As Integer


            ' List1 and List2 form a one-entry selection filter. DXF group code 8 is the layer
            ' name, so only objects on the Слой_Подписи layer are picked.
            List1(0) = 8
            List2(0) = "Слой_Подписи"

            ent2 = Activdoc.SelectionSets.Add("Brirolio")

            ' Mode 1 is a crossing selection, so objects only partly inside the window are picked
            ' as well as those wholly inside it.
            ent2.Select(1, point1, point2, List1, List2)
            Dim ii, e As Object

            ' Only pictures on the signature layer are removed. A picture whose layer assignment
            ' failed in an earlier run sits on another layer and is left in place.
            For Each ii In ent2
                Try
                    ' An error while deleting one picture skips only that picture, and placement
                    ' still runs afterwards.
                    If ii.Layer = "Слой_Подписи" Then ii.Delete()
                Catch ex As Exception

                End Try
            Next
            Dim dir As String
            ' Each picture path is this folder, then the combo box text, then .jpg. For example, a
            ' text of S1 gives the folder followed by \S1.jpg.
            dir = Podpisi + "\"

            ' Any value other than "3. Спецификация" takes the multi-row layout. That exact value
            ' takes the two-picture layout in the Else branch.
            If dynprops2(4).value <> "3. Спецификация" Then
                ' ComboBox7 and ComboBox12 to ComboBox16 only open this branch. Which rows get
                ' pictures depends on ComboBox17 to ComboBox22 having text, and ComboBox8 to
                ' ComboBox11 also choose the extra copies made in the seventh pass.
                If ComboBox7.Text = "Да" Or ComboBox12.Text = "Да" Or ComboBox13.Text = "Да" Or ComboBox14.Text = "Да" Or ComboBox15.Text = "Да" Or ComboBox16.Text = "Да" Or ComboBox8.Text = "Да" Or ComboBox9.Text = "Да" Or ComboBox10.Text = "Да" Or ComboBox11.Text = "Да" Then
                    ' The insertion point is read again. The rows start 150 units left of it, with
                    ' Y beginning at 35 units up.
                    point1 = obj.Insertionpoint
                    point2(0) = point1(0) - 150
                    point2(1) = point1(1) + 35
                    ' po1 shares the left edge of the rows and is used only for the extra copies.
                    ' Its Y is set separately for each copy.
                    po1(0) = point2(0)


                    For i = 1 To 7
                        ' Y drops by 5 before each pass, so row i sits at the insertion Y plus 35
                        ' minus 5i. Row 1 is at +30 and row 6 at +5. The seventh pass leaves
                        ' point2 at +0 but does not use it.
                        point2(1) = point2(1) - 5
                        ' Passes 1 to 6 read ComboBox22 down to ComboBox17 in turn. An empty text
                        ' leaves that row without a picture and does not set pod.
                        If i = 1 And ComboBox22.Text <> "" Then

                            Try

                                ' Pictures go into the active space, the same space as the title
                                ' block. The file is the signer name plus .jpg in the signatures
                                ' folder. A missing file or any other failure here sets pod to 1,
                                ' and the loop goes on to the next row.
                                e = curDocSpace2.AddRaster(dir + ComboBox22.Text + ".jpg", point2, 15, 0)

                                ' The picture height is set to 5, which matches the 5-unit spacing
                                ' between rows.
                                e.ImageHeight = 5
                                ' Assigning the layer fails when the drawing lacks that layer, so
                                ' the layer is then created and the assignment retried. If the
                                ' retry also fails, the picture stays on its current layer and pod
                                ' is not set.
                                Try
                                    e.layer = "Слой_Подписи"
                                Catch ex As Exception
                                    Try
                                        Activdoc.Layers.Add("Слой_Подписи")
                                        e.layer = "Слой_Подписи"
                                    Catch exx As Exception

                                    End Try
                                End Try


                            Catch ex As Exception
                                pod = 1
                            End Try
                        End If
                        ' Rows 2 to 6 repeat the steps of row 1, each with its own combo box, at
                        ' the current point2.
                        If i = 2 And ComboBox21.Text <> "" Then
                            Try

                                e = curDocSpace2.AddRaster(dir + ComboBox21.Text + ".jpg", point2, 15, 0)

                                e.ImageHeight = 5
                                Try
                                    e.layer = "Слой_Подписи"
                                Catch ex As Exception
                                    Try
                                        Activdoc.Layers.Add("Слой_Подписи")
                                        e.layer = "Слой_Подписи"
                                    Catch exx As Exception

                                    End Try
                                End Try


                            Catch ex As Exception
                                pod = 1
                            End Try
                        End If
                        If i = 3 And ComboBox20.Text <> "" Then
                            Try

                                e = curDocSpace2.AddRaster(dir + ComboBox20.Text + ".jpg", point2, 15, 0)

                                e.ImageHeight = 5
                                Try
                                    e.layer = "Слой_Подписи"
                                Catch ex As Exception
                                    Try
                                        Activdoc.Layers.Add("Слой_Подписи")
                                        e.layer = "Слой_Подписи"
                                    Catch exx As Exception

                                    End Try
                                End Try


                            Catch ex As Exception
                                pod = 1
                            End Try
                        End If
                        If i = 4 And ComboBox19.Text <> "" Then
                            Try

                                e = curDocSpace2.AddRaster(dir + ComboBox19.Text + ".jpg", point2, 15, 0)

                                e.ImageHeight = 5
                                Try
                                    e.layer = "Слой_Подписи"
                                Catch ex As Exception
                                    Try
                                        Activdoc.Layers.Add("Слой_Подписи")
                                        e.layer = "Слой_Подписи"
                                    Catch exx As Exception

                                    End Try
                                End Try


                            Catch ex As Exception
                                pod = 1
                            End Try
                        End If
                        If i = 5 And ComboBox18.Text <> "" Then
                            Try

                                e = curDocSpace2.AddRaster(dir + ComboBox18.Text + ".jpg", point2, 15, 0)

                                e.ImageHeight = 5
                                Try
                                    e.layer = "Слой_Подписи"
                                Catch ex As Exception
                                    Try
                                        Activdoc.Layers.Add("Слой_Подписи")
                                        e.layer = "Слой_Подписи"
                                    Catch exx As Exception

                                    End Try
                                End Try


                            Catch ex As Exception
                                pod = 1
                            End Try
                        End If
                        If i = 6 And ComboBox17.Text <> "" Then
                            Try

                                e = curDocSpace2.AddRaster(dir + ComboBox17.Text + ".jpg", point2, 15, 0)

                                e.ImageHeight = 5
                                Try
                                    e.layer = "Слой_Подписи"
                                Catch ex As Exception
                                    Try
                                        Activdoc.Layers.Add("Слой_Подписи")
                                        e.layer = "Слой_Подписи"
                                    Catch exx As Exception

                                    End Try
                                End Try


                            Catch ex As Exception
                                pod = 1
                            End Try
                        End If
                        ' The seventh pass adds copies of the ComboBox17 signer above the rows,
                        ' 150 units left of the insertion point. Each copy is placed when its
                        ' combo box reads Да: ComboBox11 at Y +40, ComboBox10 at +45, ComboBox9 at
                        ' +50 and ComboBox8 at +55. With an insertion Y of 100, they land at 140,
                        ' 145, 150 and 155.
                        If i > 6 Then
                            If ComboBox11.Text = "Да" And ComboBox17.Text <> "" Then
                                Try
                                    po1(1) = point1(1) + 40
                                    e = curDocSpace2.AddRaster(dir + ComboBox17.Text + ".jpg", po1, 15, 0)

                                    e.ImageHeight = 5
                                    Try
                                        e.layer = "Слой_Подписи"
                                    Catch ex As Exception
                                        Try
                                            Activdoc.Layers.Add("Слой_Подписи")
                                            e.layer = "Слой_Подписи"
                                        Catch exx As Exception

                                        End Try
                                    End Try


                                Catch ex As Exception
                                    pod = 1
                                End Try
                            End If
                            ' Each check stands alone, so one call can place several copies of the
                            ' same picture at different heights.
                            If ComboBox10.Text = "Да" And ComboBox17.Text <> "" Then
                                Try
                                    po1(1) = point1(1) + 45
                                    e = curDocSpace2.AddRaster(dir + ComboBox17.Text + ".jpg", po1, 15, 0)

                                    e.ImageHeight = 5
                                    Try
                                        e.layer = "Слой_Подписи"
                                    Catch ex As Exception
                                        Try
                                            Activdoc.Layers.Add("Слой_Подписи")
                                            e.layer = "Слой_Подписи"
                                        Catch exx As Exception

                                        End Try
                                    End Try


                                Catch ex As Exception
                                    pod = 1
                                End Try
                            End If
                            If ComboBox9.Text = "Да" And ComboBox17.Text <> "" Then
                                Try
                                    po1(1) = point1(1) + 50
                                    e = curDocSpace2.AddRaster(dir + ComboBox17.Text + ".jpg", po1, 15, 0)

                                    e.ImageHeight = 5
                                    Try
                                        e.layer = "Слой_Подписи"
                                    Catch ex As Exception
                                        Try
                                            Activdoc.Layers.Add("Слой_Подписи")
                                            e.layer = "Слой_Подписи"
                                        Catch exx As Exception

                                        End Try
                                    End Try


                                Catch ex As Exception
                                    pod = 1
                                End Try
                            End If
                            If ComboBox8.Text = "Да" And ComboBox17.Text <> "" Then
                                Try
                                    po1(1) = point1(1) + 55
                                    e = curDocSpace2.AddRaster(dir + ComboBox17.Text + ".jpg", po1, 15, 0)

                                    e.ImageHeight = 5
                                    Try
                                        e.layer = "Слой_Подписи"
                                    Catch ex As Exception
                                        Try
                                            Activdoc.Layers.Add("Слой_Подписи")
                                            e.layer = "Слой_Подписи"
                                        Catch exx As Exception

                                        End Try
                                    End Try


                                Catch ex As Exception
                                    pod = 1
                                End Try
                            End If
                        End If
                    Next
                End If
            Else
                ' In the "3. Спецификация" layout only ComboBox10 and ComboBox11 open the branch,
                ' and pictures go lower than in the multi-row layout. Both use the ComboBox17
                ' signer, 150 units left of the insertion point.
                If ComboBox10.Text = "Да" Or ComboBox11.Text = "Да" Then
                    point1 = obj.Insertionpoint
                    point2(0) = point1(0) - 150
                    point2(1) = point1(1) + 40
                    po1(0) = point2(0)
                    If ComboBox11.Text = "Да" And ComboBox17.Text <> "" Then
                        Try
                            ' The ComboBox11 picture goes at insertion Y plus 10, so an insertion
                            ' Y of 100 puts it at 110.
                            po1(1) = point1(1) + 10
                            e = curDocSpace2.AddRaster(dir + ComboBox17.Text + ".jpg", po1, 15, 0)

                            e.ImageHeight = 5
                            Try
                                e.layer = "Слой_Подписи"
                            Catch ex As Exception
                                Try
                                    Activdoc.Layers.Add("Слой_Подписи")
                                    e.layer = "Слой_Подписи"
                                Catch exx As Exception

                                End Try
                            End Try
                        Catch ex As Exception
                            pod = 1
                        End Try
                    End If
                    If ComboBox10.Text = "Да" And ComboBox17.Text <> "" Then
                        Try
                            ' The ComboBox10 picture goes 5 units higher than the ComboBox11 one,
                            ' at 115 for an insertion Y of 100.
                            po1(1) = point1(1) + 15
                            e = curDocSpace2.AddRaster(dir + ComboBox17.Text + ".jpg", po1, 15, 0)

                            e.ImageHeight = 5
                            Try
                                e.layer = "Слой_Подписи"
                            Catch ex As Exception
                                Try
                                    Activdoc.Layers.Add("Слой_Подписи")
                                    e.layer = "Слой_Подписи"
                                Catch exx As Exception

                                End Try
                            End Try


                        Catch ex As Exception
                            pod = 1
                        End Try
                    End If
                End If
            End If

        Catch ex As Exception
            ' Anything already deleted or placed in the drawing before the error stays as it is.
            pod = 1
        End Try
    End Sub


End Class

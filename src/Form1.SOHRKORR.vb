' Copies the form's current input into the block reference held in BlockPAM, writing its
' attributes through varAttributesBlPAM and its dynamic properties through
' vardynamicblockpropertiesBlPAM, then calls Update on the block. Which attribute indexes are
' written depends on progIDstr, so NanoCAD and AutoCAD get more fields than BricscadApp. Most
' steps have their own Try with an empty Catch, so a step that throws is skipped and the later
' steps still run. Order matters: attribute visibility is set before the leader-width step that
' reads it, and the length label is written last from dynamic property 0.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub SOHRKORR()
        Try

            ' The flag sohr is set to 1 here before any block editing starts.
            sohr = 1
            ' Makes the stored document the active one before its block is edited.
            Activdoc.Activate()
            Dim oBlock
            Dim varAttributes As Object
            Dim vardynamicblockproperties As Object
            ' oBlock, varAttributes and vardynamicblockproperties are local aliases for the shared
            ' BlockPAM fields, so every write below changes the stored block.
            oBlock = BlockPAM

            varAttributes = varAttributesBlPAM
            vardynamicblockproperties = vardynamicblockpropertiesBlPAM

            Try

                'обычные атрибуты
                varAttributes(2).TextString = ComboBox3.Text
                ' Uses AutoCAD-style formatting codes: \L underlines the braced TextBox2 text and
                ' \P puts the ComboBox4 text on a new line.
                varAttributes(1).TextString = "{\L" + TextBox2.Text + "}\P" + ComboBox4.Text
                varAttributes(3).TextString = TextBox3.Text

                ' Indexes 13, 16 and 17 are written only for NanoCAD and AutoCAD. A progIDstr
                ' matching neither branch gets only attributes 1 to 3.
                If progIDstr = "NanoCAD.Application" Or progIDstr = "AutoCAD.Application" Then
                    varAttributes(6).TextString = ComboBox9.Text
                    varAttributes(7).TextString = svoistva(11)
                    varAttributes(8).TextString = svoistva(12)
                    varAttributes(11).TextString = svoistva(18)
                    varAttributes(9).TextString = svoistva(15)
                    varAttributes(13).TextString = svoistva(25)
                    varAttributes(17).TextString = svoistva(30)
                    varAttributes(16).TextString = svoistva(29)
                End If
                If progIDstr = "BricscadApp.AcadApplication" Then
                    varAttributes(6).TextString = ComboBox9.Text
                    varAttributes(7).TextString = svoistva(11)
                    varAttributes(8).TextString = svoistva(12)
                    varAttributes(11).TextString = svoistva(18)
                    varAttributes(9).TextString = svoistva(15)
                End If


                Try
                    If progIDstr = "AutoCAD.Application" Or progIDstr = "NanoCAD.Application" Then
                        ' DISTANCE is an index field. Attribute 12 is filled for NanoCAD and
                        ' AutoCAD, and attribute 5 for BricscadApp.
                        varAttributes(DISTANCE).TextString = svoistva(35)
                        varAttributes(12).TextString = svoistva(36)
                    End If

                    If progIDstr = "BricscadApp.AcadApplication" Then
                        varAttributes(DISTANCE).TextString = svoistva(35)
                        varAttributes(5).TextString = svoistva(39)
                    End If
                Catch ex As Exception

                End Try


                Try
                    ' Values below the threshold become 0.0001. Otherwise the value is scaled:
                    ' with TextBox4 = 2500 and MASHTAB = 1, property 15 gets 2.5. Empty or
                    ' non-numeric text makes CDbl throw, which skips this property and every later
                    ' one in the block.
                    If CDbl(TextBox4.Text) < 1000 Then
                        vardynamicblockproperties(15).value = 0.0001
                    Else
                        vardynamicblockproperties(15).value = CDbl(TextBox4.Text) * MASHTAB / 1000
                    End If
                    If CDbl(TextBox5.Text) < 1000 Then
                        vardynamicblockproperties(13).value = 0.0001
                    Else
                        vardynamicblockproperties(13).value = CDbl(TextBox5.Text) * MASHTAB / 1000
                    End If
                    If CDbl(TextBox13.Text) < 200 Then
                        vardynamicblockproperties(50).value = 0.0001
                    Else
                        vardynamicblockproperties(50).value = CDbl(TextBox13.Text) * MASHTAB / 1000
                    End If
                Catch ex As Exception

                End Try

                Try
                    ' Index 0 puts half the scaled TextBox15 value into properties 31, 33 and 35
                    ' and sets 44, 46 and 48 to 0.0001 × MASHTAB. Any other index swaps the two
                    ' groups. For example, TextBox15 = 10 with MASHTAB = 1 gives 5.
                    If ComboBox12.SelectedIndex = 0 Then
                        vardynamicblockproperties(31).value = CDbl(TextBox15.Text) * MASHTAB / 2
                        vardynamicblockproperties(33).value = CDbl(TextBox15.Text) * MASHTAB / 2
                        vardynamicblockproperties(35).value = CDbl(TextBox15.Text) * MASHTAB / 2
                        vardynamicblockproperties(44).value = 0.0001 * MASHTAB
                        vardynamicblockproperties(46).value = 0.0001 * MASHTAB
                        vardynamicblockproperties(48).value = 0.0001 * MASHTAB
                    Else
                        vardynamicblockproperties(31).value = 0.0001 * MASHTAB
                        vardynamicblockproperties(33).value = 0.0001 * MASHTAB
                        vardynamicblockproperties(35).value = 0.0001 * MASHTAB
                        vardynamicblockproperties(44).value = CDbl(TextBox15.Text) * MASHTAB / 2
                        vardynamicblockproperties(46).value = CDbl(TextBox15.Text) * MASHTAB / 2
                        vardynamicblockproperties(48).value = CDbl(TextBox15.Text) * MASHTAB / 2
                    End If
                Catch ex As Exception

                End Try
                Try
                    ' When property 23 holds one of these four values, attribute 1's visibility is
                    ' left unchanged. For any other value, the Button7 caption decides it.
                    If vardynamicblockproperties(23).value = "6. Ответвление (без выноски провода)" Or vardynamicblockproperties(23).value = "3. Ответвление" Or vardynamicblockproperties(23).value = "4. От существующей" Or vardynamicblockproperties(23).value = "7. Существующая (без выноски провода)" Then
                    Else
                        'опора
                        If Button7.Text = "Опора-ВЫКЛ" Then
                            varAttributes(1).invisible = True
                        Else
                            varAttributes(1).invisible = False
                        End If
                    End If
                    'провод

                    If Button8.Text = "Провод-ВЫКЛ" And Button9.Text = "L-ВЫКЛ" Then

                        ' These checks run in sequence and only map 1→5, 3→6 and 4→7. Any other
                        ' value of property 23 stays as it is.
                        If vardynamicblockproperties(23).value = "1. Основной" Then vardynamicblockproperties(23).value = "5. Основной (без выноски провода)"
                        If vardynamicblockproperties(23).value = "3. Ответвление" Then vardynamicblockproperties(23).value = "6. Ответвление (без выноски провода)"
                        If vardynamicblockproperties(23).value = "4. От существующей" Then vardynamicblockproperties(23).value = "7. Существующая (без выноски провода)"

                    Else
                        ' This reverses the mapping above, 5→1, 6→3 and 7→4, whenever at least one
                        ' of the two buttons is not in its ВЫКЛ state.
                        If vardynamicblockproperties(23).value = "5. Основной (без выноски провода)" Then vardynamicblockproperties(23).value = "1. Основной"
                        If vardynamicblockproperties(23).value = "6. Ответвление (без выноски провода)" Then vardynamicblockproperties(23).value = "3. Ответвление"
                        If vardynamicblockproperties(23).value = "7. Существующая (без выноски провода)" Then vardynamicblockproperties(23).value = "4. От существующей"
                        'вкл вкл
                        If Button8.Text = "Провод-ВКЛ" And Button9.Text = "L-ВКЛ" Then
                            varAttributes(0).invisible = False
                            If progIDstr = "AutoCAD.Application" Or progIDstr = "NanoCAD.Application" Then
                                ' Attribute 5's visibility is changed only for AutoCAD and
                                ' NanoCAD. For BricscadApp it stays as it was.
                                varAttributes(5).invisible = False
                            End If

                        Else
                            'выкл вкл или выкл выкл
                            If Button8.Text = "Провод-ВЫКЛ" Then
                                varAttributes(0).invisible = True
                            Else
                                varAttributes(0).invisible = False
                            End If
                            If progIDstr = "AutoCAD.Application" Or progIDstr = "NanoCAD.Application" Then
                                If Button9.Text = "L-ВЫКЛ" Then
                                    varAttributes(5).invisible = True
                                Else
                                    varAttributes(5).invisible = False
                                End If
                            End If
                        End If
                    End If
                Catch ex As Exception
                End Try

                'обработка выносок провода
                Try
                    ' With grid column 1 shown, the leader text comes from row 0 only. Column 1 =
                    ' "3" and column 0 = "95" give "3х(95)".
                    If DataGridView1.Columns(1).Visible = True Then
                        varAttributes(0).TextString = DataGridView1.Item(1, 0).Value + "х(" + DataGridView1.Item(0, 0).Value + ")"
                    Else
                        Try
                            VINOSKAOB(DataGridView1, varAttributes, ComboBox3)
                        Catch ex As Exception

                        End Try

                        Try
                            Dim VINfirst As String = ""
                            ' VINfirst starts empty and is then passed on to VINOSKAOB1. The text
                            ' in varobr after that call becomes attribute 0.
                            OBRVIN(varAttributes, varAttributes(2).TextString, VINfirst)
                            Dim varobr As String = ""
                            VINOSKAOB1(VINfirst, varobr, varAttributes(2).TextString)
                            varAttributes(0).TextString = varobr
                        Catch ex As Exception

                        End Try

                    End If


                    Try
                        ' Attribute heights come from svoistva(27) and svoistva(28). If either
                        ' value is not numeric, the toolstrip boxes are not updated either.
                        varAttributes(1).Height = CDbl(svoistva(27))
                        varAttributes(0).Height = CDbl(svoistva(28))
                        varAttributes(5).Height = CDbl(svoistva(28))

                        ToolStripTextBox2.Text = svoistva(27)
                        ToolStripTextBox4.Text = svoistva(28)
                    Catch ex As Exception

                    End Try

                    Try
                        Dim VINvspom1 As Double = 0
                        Dim VINvspom2 As Double = 0
                        If progIDstr = "NanoCAD.Application" Or progIDstr = "AutoCAD.Application" Then
                            ' For NanoCAD and AutoCAD, the length is the straight-line XY distance
                            ' between each attribute's insertion point and its alignment point.
                            VINvspom1 = Math.Sqrt((varAttributes(0).InsertionPoint(0) - varAttributes(0).TextAlignmentPoint(0)) * (varAttributes(0).InsertionPoint(0) - varAttributes(0).TextAlignmentPoint(0)) + (varAttributes(0).InsertionPoint(1) - varAttributes(0).TextAlignmentPoint(1)) * (varAttributes(0).InsertionPoint(1) - varAttributes(0).TextAlignmentPoint(1)))
                            VINvspom2 = Math.Sqrt((varAttributes(5).InsertionPoint(0) - varAttributes(5).TextAlignmentPoint(0)) * (varAttributes(5).InsertionPoint(0) - varAttributes(5).TextAlignmentPoint(0)) + (varAttributes(5).InsertionPoint(1) - varAttributes(5).TextAlignmentPoint(1)) * (varAttributes(5).InsertionPoint(1) - varAttributes(5).TextAlignmentPoint(1)))

                        End If
                        If progIDstr = "BricscadApp.AcadApplication" Then
                            ' For BricscadApp, only the X difference is used.
                            VINvspom1 = Math.Abs(varAttributes(0).InsertionPoint(0) - varAttributes(0).TextAlignmentPoint(0))
                            VINvspom2 = Math.Abs(varAttributes(5).InsertionPoint(0) - varAttributes(5).TextAlignmentPoint(0))
                        End If

                        ' This reads the visibility flags set earlier. Both hidden gives a length
                        ' of 15 to each. Only one hidden gives that one 0, so the visible one
                        ' decides.
                        If varAttributes(0).invisible = True And varAttributes(5).invisible = True Then
                            VINvspom1 = 15
                            VINvspom2 = 15
                        Else
                            If varAttributes(0).invisible = True Then VINvspom1 = 0
                            If varAttributes(5).invisible = True Then VINvspom2 = 0
                        End If

                        ' The larger length is doubled into property 9, and property 7 gets half
                        ' of that. For example, 12 and 8 give 24 and 12.
                        If VINvspom1 > VINvspom2 Then
                            vardynamicblockproperties(9).value = VINvspom1 * 2.0
                            vardynamicblockproperties(7).value = vardynamicblockproperties(9).value / 2
                        Else
                            vardynamicblockproperties(9).value = VINvspom2 * 2.0
                            vardynamicblockproperties(7).value = vardynamicblockproperties(9).value / 2
                        End If
                    Catch ex As Exception

                    End Try
                Catch ex As Exception

                End Try
                varAttributes(4).TextString = TextBox6.Text

                Try
                    varAttributes(14).TextString = svoistva(23)
                Catch ex As Exception

                End Try
                Try
                    Dim oLayer As Object

                    ' Commas in the layer name become periods. If adding the layer throws, the
                    ' Catch still tries to assign the name, which succeeds when the layer already
                    ' exists.
                    oLayer = Activdoc.Layers.Add(ComboBox5.Text.Replace(",", "."))
                    oBlock.Layer = ComboBox5.Text.Replace(",", ".")
                Catch
                    Try
                        oBlock.Layer = ComboBox5.Text.Replace(",", ".")
                    Catch

                    End Try
                End Try

                Try


                    If progIDstr = "NanoCAD.Application" Then
                        ' Property 0 is divided by MASHTAB and shown with one decimal. A comma
                        ' produced by the culture's number format becomes a period. For example,
                        ' 12345 / 1000 gives "L= 12.3 м".
                        varAttributes(5).TextString = "L= " + Format((CDbl(vardynamicblockproperties(0).value) / MASHTAB), "0.0").Replace(",", ".") + " м"
                        ' NanoCAD always writes the label and sets attribute 15 to "1". AutoCAD
                        ' rewrites the label only when attribute 15 already holds "1".
                        varAttributes(15).TextString = "1"

                    End If

                    If progIDstr = "AutoCAD.Application" Then
                        If varAttributes(15).TextString = "1" Then
                            varAttributes(5).TextString = "L= " + Format((CDbl(vardynamicblockproperties(0).value) / MASHTAB), "0.0").Replace(",", ".") + " м"
                        End If
                    End If
                Catch

                End Try

                Try
                    ' Update runs last, so every value written above is applied to the block at
                    ' once.
                    oBlock.Update()
                Catch

                End Try
            Catch
            End Try

        Catch

        End Try
    End Sub

End Class

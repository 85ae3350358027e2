' Writes the values edited on this form back into one AutoCAD block reference, found by the handle
' in ObhandleKL. PRIMENIT first attaches to the running AutoCAD when progIDstr asks for it and
' gives up early if AutoCAD is missing or busy. It then moves the block to the layer named in
' TextBox10, fills its attributes from the text boxes, and picks the dynamic block's line variant
' and side flags from the check boxes. Next it builds the packed table string from DataGridView100
' and, when koffBL is 2, writes the joint section. Finally it updates the entity, sets sohr and
' shows a toast.
Imports System.Math
Imports System.Data.OleDb
Imports System.Data.SqlServerCe
Imports System.Data.SQLite
Imports Newtonsoft.Json
Imports System.Runtime.InteropServices.Marshal
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing

Imports System.Data.Common
Imports DocumentFormat.OpenXml.Vml.Office
Imports DocumentFormat.OpenXml.Drawing.Diagrams
Imports DocumentFormat.OpenXml.Drawing.Charts
Imports DocumentFormat.OpenXml.Math
Partial Public Class Кабель_основная
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Any failure not caught by an inner Try is shown in a message box, and sohr is then left
    ''' unchanged. The early exits jump to label 1 at the end, so nothing in the drawing is changed.
    ''' </summary>
    Private Sub PRIMENIT()


        ' Only this ProgID attaches through GetActiveObject to an AutoCAD that is already running.
        ' For any other value the current AcadApp and Activdoc values are used as they stand.
        If progIDstr = "AutoCAD.Application" Then
            Try
                AcadApp = GetActiveObject(progIDstr)
                Activdoc = AcadApp.ActiveDocument
                AcadApp.Visible = True
            Catch
                ' If no instance is running, GetActiveObject throws. The user is told and the
                ' whole edit is skipped.
                MsgBox("Не запущен AutoCAD!!!", vbCritical + vbSystemModal, "Ошибка")
                GoTo 1
            End Try
            Try

                ' A drawing that is not quiescent is in the middle of a command and will refuse
                ' changes, so the edit stops here. An exception from the state query itself is
                ' swallowed and the edit goes on.
                If AcadApp.GetAcadState.IsQuiescent = False Then
                    MsgBox("AutoCAD занят!!!", vbCritical + vbSystemModal, "Ошибка")

                    GoTo 1
                End If
            Catch ex As Exception

            End Try

        End If

        Try
            ' The target document must be active before its objects are changed through COM.
            Activdoc.Activate
            Dim acObj As Object
            'Вытаскиваем значение Obhandle по которому и определяем выноску
            acObj = Activdoc.HandleToObject(ObhandleKL)
            ' Attributes and Props are read once and indexed by fixed position from here on. They
            ' follow the block definition's order, so a changed block definition would shift every
            ' index used below.
            Dim Attributes As Object = acObj.GetAttributes
            Dim Props As Object = acObj.GetDynamicBlockProperties

            Try
                ' Assigning a layer that does not exist throws. The Catch then creates that layer
                ' and tries again.
                acObj.Layer = TextBox10.Text


            Catch ex As Exception
                Try
                    ' The new layer copies the true colour and lineweight of the layer Кабель_КЛ
                    ' and gets a Continuous linetype. If no layer of that name exists, no layer is
                    ' added, the second assignment at the end throws, and the error is ignored, so
                    ' the block keeps its old layer.
                    For i = 0 To Activdoc.Layers.count - 1

                        If Activdoc.Layers(i).Name = "Кабель_КЛ" Then


                            Dim layer As Object = Activdoc.Layers.Add(TextBox10.Text)

                            layer.TrueColor = Activdoc.Layers(i).truecolor
                            layer.Linetype = "Continuous"

                            layer.Lineweight = Activdoc.Layers(i).Lineweight

                            Exit For
                        End If

                    Next
                    acObj.Layer = TextBox10.Text
                Catch

                End Try


            End Try


            ' Attribute 2 is never written here, so it keeps whatever text the block already
            ' holds.
            Attributes.Item(0).TextString = TextBox12.Text
            Attributes.Item(1).TextString = TextBox14.Text

            ' An empty field is stored as "Z" rather than as an empty attribute. The same rule
            ' applies to TextBox16 below.
            If TextBox15.Text = "" Then
                Attributes.Item(3).TextString = "Z"
            Else
                Attributes.Item(3).TextString = TextBox15.Text
            End If
            If TextBox16.Text = "" Then
                Attributes.Item(4).TextString = "Z"
            Else
                Attributes.Item(4).TextString = TextBox16.Text
            End If
            Try

                ' When svoistva(38) equals "15) Точка", every dynamic property write in this Try
                ' is skipped, and only the attributes and the layer change. Any error in this
                ' block is swallowed, so the properties written up to that point stay set.
                If svoistva(38) <> "15) Точка" Then
                    ' When neither CheckBox12 nor CheckBox11 is checked, the block has one line.
                    ' CheckBox10 chooses the variant with ВОЛС, which also needs item 15 (side,
                    ' from Button5.Tag: "1" gives 0S, otherwise 1S) and item 13 (from TextBox18).
                    If CheckBox12.Checked = False And CheckBox11.Checked = False Then
                        If CheckBox10.Checked = False Then
                            Props.Item(8).value = "1) 1 Линия"

                        Else
                            Props.Item(8).value = "2) 1 Линия с ВОЛС"
                            If Button5.Tag = "1" Then 'ЛЕВАЯ
                                Props.Item(15).value = 0S
                            Else
                                Props.Item(15).value = 1S
                            End If

                            ' The dot is replaced by a comma before CDbl, which parses by the
                            ' current culture. Under a comma-decimal culture, "2.5" becomes "2,5"
                            ' and parses as 2.5. Non-numeric text throws, and the outer Catch then
                            ' skips the rest of the properties.
                            Props.Item(13).value = CDbl(TextBox18.Text.Replace(".", ","))
                        End If
                    End If

                    ' Exactly one of CheckBox12 and CheckBox11 is checked, which gives two lines.
                    ' The entered value is split evenly between items 24 and 26, for example 10
                    ' becomes 5 and 5. As with the other numeric fields, TextBox21 and TextBox20
                    ' get the dot-to-comma replacement.
                    If (CheckBox12.Checked = True And CheckBox11.Checked = False) Or CheckBox12.Checked = False And CheckBox11.Checked = True Then
                        If CheckBox12.Checked = True Then
                            Props.Item(24).value = CDbl(TextBox21.Text.Replace(".", ",")) / 2
                            Props.Item(26).value = CDbl(TextBox21.Text.Replace(".", ",")) / 2
                        Else
                            Props.Item(24).value = CDbl(TextBox20.Text.Replace(".", ",")) / 2
                            Props.Item(26).value = CDbl(TextBox20.Text.Replace(".", ",")) / 2
                        End If

                        ' And binds tighter than Or, so this reads as (CheckBox12 and not
                        ' CheckBox9) or (not CheckBox8 and CheckBox11). The label set here is the
                        ' default, and the checks further down may overwrite it.
                        If CheckBox12.Checked = True And CheckBox9.Checked = False Or CheckBox8.Checked = False And CheckBox11.Checked = True Then 'деление на 2
                            Props.Item(8).value = "3) 2 Линии"
                        End If
                        ' The second extra line uses different sources depending on which main box
                        ' is checked. With CheckBox12 it takes TextBox19 and Button6, and with
                        ' CheckBox11 it takes TextBox18 and Button5. Both write to items 32 and
                        ' 40.
                        If (CheckBox9.Checked = True And CheckBox12.Checked = True) Or (CheckBox11.Checked = True And CheckBox10.Checked = True) Then 'деление на 2
                            If CheckBox11.Checked = False Then
                                Props.Item(32).value = CDbl(TextBox19.Text.Replace(".", ","))
                                If Button6.Tag = "1" Then 'ЛЕВАЯ
                                    Props.Item(40).value = 0S
                                Else
                                    Props.Item(40).value = 1S
                                End If
                            Else

                                Props.Item(32).value = CDbl(TextBox18.Text.Replace(".", ","))
                                If Button5.Tag = "1" Then 'ЛЕВАЯ
                                    Props.Item(40).value = 0S
                                Else
                                    Props.Item(40).value = 1S
                                End If
                            End If

                        End If


                        If (CheckBox10.Checked = True And CheckBox12.Checked = True) Or (CheckBox8.Checked = True And CheckBox11.Checked = True) Then 'деление на 2

                            ' With CheckBox12 checked, items 38 and 41 come from TextBox18 and
                            ' Button5. With CheckBox11 checked, they come from TextBox17 and
                            ' Button4.
                            If CheckBox12.Checked = True Then
                                Props.Item(38).value = CDbl(TextBox18.Text.Replace(".", ","))

                                If Button5.Tag = "1" Then 'ЛЕВАЯ
                                    Props.Item(41).value = 0S
                                Else
                                    Props.Item(41).value = 1S
                                End If
                            Else
                                Props.Item(38).value = CDbl(TextBox17.Text.Replace(".", ","))

                                If Button4.Tag = "1" Then 'ЛЕВАЯ
                                    Props.Item(41).value = 0S
                                Else
                                    Props.Item(41).value = 1S
                                End If

                            End If
                        End If

                        Try
                            ' Within each main-box case these three conditions cannot be true
                            ' together, so at most one of them overwrites item 8. When neither
                            ' extra box is checked, the "3) 2 Линии" set above remains.
                            If (CheckBox9.Checked = True And CheckBox10.Checked = False And CheckBox12.Checked = True) Or (CheckBox10.Checked = True And CheckBox8.Checked = False And CheckBox11.Checked = True) Then
                                Props.Item(8).value = "5) 2 Линии с ВОЛС (1 шт.в)"
                            End If
                            If (CheckBox9.Checked = False And CheckBox10.Checked = True And CheckBox12.Checked = True) Or (CheckBox10.Checked = False And CheckBox8.Checked = True And CheckBox11.Checked = True) Then
                                Props.Item(8).value = "6) 2 Линии с ВОЛС (1 шт.н)"
                            End If
                            If (CheckBox9.Checked = True And CheckBox10.Checked = True And CheckBox12.Checked = True) Or (CheckBox8.Checked = True And CheckBox10.Checked = True And CheckBox11.Checked = True) Then
                                Props.Item(8).value = "4) 2 Линии с ВОЛС (2 шт.)"
                            End If
                        Catch ex As Exception

                        End Try

                    End If

                    ' With both main boxes checked the block has three lines. TextBox21 and
                    ' TextBox20 are written whole to items 24 and 26, not halved as in the
                    ' two-line case.
                    If CheckBox12.Checked = True And CheckBox11.Checked = True Then 'деление на 2
                        Props.Item(24).value = CDbl(TextBox21.Text.Replace(".", ","))
                        Props.Item(26).value = CDbl(TextBox20.Text.Replace(".", ","))
                        ' Each of CheckBox10, CheckBox9 and CheckBox8 adds its own side flag and
                        ' value pair independently: items 15 and 13, items 40 and 32, and items 41
                        ' and 38.
                        If CheckBox10.Checked = True Then
                            If Button5.Tag = "1" Then 'ЛЕВАЯ
                                Props.Item(15).value = 0S

                            Else

                                Props.Item(15).value = 1S

                            End If
                            Props.Item(13).value = CDbl(TextBox18.Text.Replace(".", ","))
                        End If
                        If CheckBox9.Checked = True Then
                            Props.Item(32).value = CDbl(TextBox19.Text.Replace(".", ","))
                            If Button6.Tag = "1" Then 'ЛЕВАЯ
                                Props.Item(40).value = 0S
                            Else
                                Props.Item(40).value = 1S
                            End If
                        End If
                        If CheckBox8.Checked = True Then
                            If Button4.Tag = "1" Then 'ЛЕВАЯ
                                Props.Item(41).value = 0S
                            Else
                                Props.Item(41).value = 1S
                            End If
                            Props.Item(38).value = CDbl(TextBox17.Text.Replace(".", ","))
                        End If

                        Try
                            ' The eight branches cover every on/off combination of CheckBox9,
                            ' CheckBox10 and CheckBox8 exactly once. Exactly one label, from 7) to
                            ' 14), is therefore written to item 8.
                            If CheckBox9.Checked = False And CheckBox10.Checked = False And CheckBox8.Checked = False Then
                                Props.Item(8).value = "7) 3 Линии"
                            End If

                            If CheckBox9.Checked = True And CheckBox10.Checked = True And CheckBox8.Checked = True Then
                                Props.Item(8).value = "8) 3 Линии с ВОЛС"
                            End If
                            If CheckBox9.Checked = True And CheckBox10.Checked = False And CheckBox8.Checked = False Then
                                Props.Item(8).value = "9) 3 Линии с ВОЛС (1 шт. в)"
                            End If
                            If CheckBox9.Checked = False And CheckBox10.Checked = True And CheckBox8.Checked = False Then
                                Props.Item(8).value = "10) 3 Линии с ВОЛС (1 шт. ср)"
                            End If
                            If CheckBox9.Checked = False And CheckBox10.Checked = False And CheckBox8.Checked = True Then
                                Props.Item(8).value = "11) 3 Линии с ВОЛС (1 шт. н)"
                            End If
                            If CheckBox9.Checked = False And CheckBox10.Checked = True And CheckBox8.Checked = True Then
                                Props.Item(8).value = "12) 3 Линии с ВОЛС (2 шт.нет в)"
                            End If
                            If CheckBox9.Checked = True And CheckBox10.Checked = False And CheckBox8.Checked = True Then
                                Props.Item(8).value = "13) 3 Линии с ВОЛС (2 шт.нет ср)"
                            End If
                            If CheckBox9.Checked = True And CheckBox10.Checked = True And CheckBox8.Checked = False Then
                                Props.Item(8).value = "14) 3 Линии с ВОЛС (2 шт.нет н)"
                            End If
                        Catch ex As Exception

                        End Try

                    End If

                End If
            Catch ex As Exception

            End Try

            Try

                ' The row count is checked before empty rows are removed. If every row is removed,
                ' the packed string still gets its prefix and separator but no rows, for example
                ' "A#" in the simple case.
                If DataGridView100.RowCount > 0 Then
                    Try
                        ' Walking from the last row to the first keeps RemoveAt from shifting rows
                        ' that have not been visited yet. A missing column 2 becomes "", and a row
                        ' with an empty column 1 is dropped.
                        For i = DataGridView100.RowCount - 1 To 0 Step -1
                            If DataGridView100(2, i).Value = Nothing Then DataGridView100(2, i).Value = ""

                            If DataGridView100(1, i).Value = "" Or DataGridView100(1, i).Value = Nothing Then
                                DataGridView100.Rows.RemoveAt(i)
                            End If
                        Next '''удаляем пустые строки

                    Catch ex As Exception

                    End Try
                    ' For the joint, each row packs as column1*column2*column3 with "^" between
                    ' rows. The second asterisk is kept even when column 3 is empty. Rows (A, 1.5,
                    ' x) and (B, 2, empty) give "A*1,5*x^B*2*", stored in attribute 20 after
                    ' ComboBox7^ComboBox10#.
                    If koffBL = 2 Then

                        Dim PPL As String = ""
                        For i = 0 To DataGridView100.RowCount - 1
                            If i = 0 Then
                                If DataGridView100(3, i).Value = "" Then
                                    PPL = CStr(DataGridView100(1, i).Value) & "*" & CStr(DataGridView100(2, i).Value).Replace(".", ",") & "*"
                                Else
                                    PPL = CStr(DataGridView100(1, i).Value) & "*" & CStr(DataGridView100(2, i).Value).Replace(".", ",") & "*" & CStr(DataGridView100(3, i).Value)

                                End If

                            Else
                                If DataGridView100(3, i).Value = "" Then
                                    PPL = PPL & "^" & CStr(DataGridView100(1, i).Value) & "*" & CStr(DataGridView100(2, i).Value).Replace(".", ",") & "*"
                                Else
                                    PPL = PPL & "^" & CStr(DataGridView100(1, i).Value) & "*" & CStr(DataGridView100(2, i).Value).Replace(".", ",") & "*" & CStr(DataGridView100(3, i).Value)

                                End If
                            End If

                        Next

                        Attributes.Item(20).TextString = ComboBox7.Text & "^" & ComboBox10.Text & "#" & PPL
                    Else
                        ' Otherwise each row packs as column1*column2, joined by "^", and stored
                        ' in attribute 5 after ComboBox7 and "#". Rows (A, 1.5) and (B, 2) give
                        ' "A*1,5^B*2".
                        Dim PPL As String = ""
                        For i = 0 To DataGridView100.RowCount - 1
                            If i = 0 Then

                                PPL = CStr(DataGridView100(1, i).Value) & "*" & CStr(DataGridView100(2, i).Value).Replace(".", ",")

                            Else
                                PPL = PPL & "^" & CStr(DataGridView100(1, i).Value) & "*" & CStr(DataGridView100(2, i).Value).Replace(".", ",")

                            End If

                        Next

                        Attributes.Item(5).TextString = ComboBox7.Text & "#" & PPL
                    End If
                End If
            Catch ex As Exception

            End Try

            ' Joint section: dimensions, the well option and the per-side attributes. A
            ' non-numeric TextBox26 or TextBox27 is reported and the rest is still written.
            If koffBL = 2 Then ''участок муфты
                Try

                    Try
                        ' Both values are parsed with the current culture and without the
                        ' dot-to-comma replacement used elsewhere.
                        Props.Item(44).value = CDbl(TextBox26.Text)
                        Props.Item(42).value = CDbl(TextBox27.Text)
                    Catch ex As Exception
                        MsgBox(ex.Message, vbCritical + vbSystemModal, "Ошибка")
                    End Try

                    If CheckBox15.Checked = True Then
                        Props.Item(58).value = "С колодцем"
                    Else
                        Props.Item(58).value = "Без колодца"
                    End If


                    ' The value of item 76 decides how the paired text boxes map onto the
                    ' attributes. With 0S, the L boxes fill 6, 8, DISTANCE, 12, 14 and 16, and the
                    ' P boxes fill 7, 9, 11, 13, 15 and 17. Any other value swaps each pair.
                    If Props.Item(76).value = 0S Then

                        Attributes.Item(6).TextString = TextBox28L1.Text
                        Attributes.Item(7).TextString = TextBox28P1.Text
                        ' Two-part sizes are joined with "x": "3" and "4" give "3x4", "3" and
                        ' empty give "3", and two empty boxes give an empty attribute. Attributes
                        ' 14 and 15 are always joined, so two empty boxes there give "x".
                        If TextBox28L11.Text = "" And TextBox28L111.Text = "" Then
                            Attributes.Item(8).TextString = ""
                        Else
                            If TextBox28L111.Text = "" Then
                                Attributes.Item(8).TextString = TextBox28L11.Text
                            Else
                                Attributes.Item(8).TextString = TextBox28L11.Text & "x" & TextBox28L111.Text
                            End If
                        End If

                        If TextBox28P11.Text = "" And TextBox28P111.Text = "" Then
                            Attributes.Item(9).TextString = ""
                        Else
                            If TextBox28P111.Text = "" Then
                                Attributes.Item(9).TextString = TextBox28P11.Text
                            Else

                                Attributes.Item(9).TextString = TextBox28P11.Text & "x" & TextBox28P111.Text

                            End If
                        End If
                        Attributes.Item(DISTANCE).TextString = TextBox28L12.Text
                        Attributes.Item(11).TextString = TextBox28P12.Text
                        Attributes.Item(12).TextString = TextBox28L2.Text
                        Attributes.Item(13).TextString = TextBox28P2.Text

                        Attributes.Item(14).TextString = TextBox28L21.Text & "x" & TextBox28L211.Text
                        Attributes.Item(15).TextString = TextBox28P21.Text & "x" & TextBox28P211.Text
                        Attributes.Item(16).TextString = TextBox28L22.Text
                        Attributes.Item(17).TextString = TextBox28P22.Text
                    Else
                        Attributes.Item(7).TextString = TextBox28L1.Text
                        Attributes.Item(6).TextString = TextBox28P1.Text
                        If TextBox28L11.Text = "" And TextBox28L111.Text = "" Then
                            Attributes.Item(9).TextString = ""
                        Else
                            If TextBox28L111.Text = "" Then
                                Attributes.Item(9).TextString = TextBox28L11.Text
                            Else
                                Attributes.Item(9).TextString = TextBox28L11.Text & "x" & TextBox28L111.Text
                            End If
                        End If

                        If TextBox28P11.Text = "" And TextBox28P111.Text = "" Then
                            Attributes.Item(8).TextString = ""
                        Else
                            If TextBox28P111.Text = "" Then
                                Attributes.Item(8).TextString = TextBox28P11.Text
                            Else

                                Attributes.Item(8).TextString = TextBox28P11.Text & "x" & TextBox28P111.Text

                            End If
                        End If
                        Attributes.Item(11).TextString = TextBox28L12.Text
                        Attributes.Item(DISTANCE).TextString = TextBox28P12.Text
                        Attributes.Item(13).TextString = TextBox28L2.Text
                        Attributes.Item(12).TextString = TextBox28P2.Text

                        Attributes.Item(15).TextString = TextBox28L21.Text & "x" & TextBox28L211.Text
                        Attributes.Item(14).TextString = TextBox28P21.Text & "x" & TextBox28P211.Text
                        Attributes.Item(17).TextString = TextBox28L22.Text
                        Attributes.Item(16).TextString = TextBox28P22.Text
                    End If


                    ' For the joint, this replaces the packed string written to attribute 5 above
                    ' with TextBox31.
                    Attributes.Item(5).TextString = TextBox31.Text
                Catch ex As Exception

                End Try

            End If

            Try

                ' Update makes AutoCAD redraw the block with the new attributes and properties. A
                ' failure here is ignored, and the save is still reported.
                acObj.Update
            Catch ex As Exception

            End Try
            ' sohr is set whenever this point is reached, even if some of the inner writes failed
            ' silently.
            sohr = 1
            ' The toast text depends on koffBL: the joint message for 2 and the cable-line message
            ' for anything else. Errors while showing it are ignored.
            If koffBL = 2 Then

                Try
                    Dim ts As New ToastForm(rng.Next(2000, 2000), "Изменения муфты сохранены!!!")
                    ts.Height = rng.Next(100, 100)
                    ts.Show()
                Catch ex As Exception

                End Try
            Else
                Try
                    Dim ts As New ToastForm(rng.Next(2000, 2000), "Изменения кабельной линии сохранены!!!")
                    ts.Height = rng.Next(100, 100)
                    ts.Show()
                Catch ex As Exception

                End Try


            End If
        Catch ex As Exception
            MsgBox(ex.Message, vbCritical + vbSystemModal, "Ошибка")
        End Try
1:

    End Sub


End Class

' Pushes the form's values into one existing AutoCAD dynamic block, found by the handle in
' ObhandleKL. When progIDstr names AutoCAD, it first attaches to the running instance and refuses
' to go on if AutoCAD is busy. It then checks the distance text boxes and sets the block's layer,
' its attribute texts and its dynamic properties from the checkbox combination. After that it
' refreshes fields, widens the block to fit its text and packs the grid rows into one attribute.
' Finally it updates the block, selects it and sets sohr to 1.
Imports System.Runtime.InteropServices

Partial Public Class Кабель_основная
    Inherits System.Windows.Forms.Form

    Private Sub PRIMENITTR()

        ' For any other progIDstr value no attach is attempted, and the Activdoc already held is
        ' used.
        If progIDstr = "AutoCAD.Application" Then
            Try
                ' GetActiveObject throws when no AutoCAD instance is registered as running, so the
                ' catch reports that and leaves.
                AcadApp = Marshal.GetActiveObject(progIDstr)
                Activdoc = AcadApp.ActiveDocument
                AcadApp.Visible = True
            Catch
                MsgBox("Не запущен AutoCAD!!!", vbCritical + vbSystemModal, "Ошибка")
                Exit Sub
            End Try
            Try
                ' A non-quiescent state means a command is in progress; errors from the state
                ' query itself are ignored and processing continues.
                If AcadApp.GetAcadState().IsQuiescent = False Then
                    MsgBox("AutoCAD занят!!!", vbCritical + vbSystemModal, "Ошибка")
                    Exit Sub
                End If
            Catch ex As System.Exception
            End Try
        End If

        Try
            ' Empty distance boxes become "0" so the IsNumeric check below accepts them.
            If TextBox40.Text = "" Or TextBox40.Text = Nothing Then TextBox40.Text = "0"
            If TextBox48.Text = "" Or TextBox48.Text = Nothing Then TextBox48.Text = "0"

        Catch ex As Exception

        End Try

        ' TextBox40 must always be numeric, TextBox48 only when CheckBox25 is on, and
        ' TextBox45/TextBox43 only when CheckBox25 is off and CheckBox23/CheckBox22 are on.
        ' Example: CheckBox25 off, CheckBox23 on, TextBox45 "abc" shows the error and exits.
        If Not IsNumeric(TextBox40.Text) Or (CheckBox25.Checked And Not IsNumeric(TextBox48.Text)) Or
                (Not CheckBox25.Checked And ((CheckBox23.Checked And Not IsNumeric(TextBox45.Text)) Or
                (CheckBox22.Checked And Not IsNumeric(TextBox43.Text)))) Then
            MsgBox("Неверное значение расстояния!!!", vbCritical + vbSystemModal, "Ошибка")
            Exit Sub
        End If

        Try

            Activdoc.Activate()

            Dim objectDyn As Object, tb As Object

            ' Attributes (tb) and dynamic properties (dbz) are addressed by position, so every
            ' index below depends on the order in the block definition.
            objectDyn = Activdoc.HandleToObject(ObhandleKL)
            tb = objectDyn.GetAttributes
            Dim dbz = objectDyn.GetDynamicBlockProperties


            '"Кабель_основная"
            Try
                objectDyn.Layer = TextBox10T.Text
            Catch ex As System.Exception
                ' Assigning a missing layer throws; the layer is then created with the colour and
                ' lineweight copied from "Кабель_КЛ". If that layer is absent too, nothing is
                ' created and the block keeps its layer.
                Try
                    Dim NewCol34 As Object
                    Dim lys = Activdoc.Layers
                    For i3 = 0 To lys.count - 1
                        If lys(i3).Name = "Кабель_КЛ" Then
                            NewCol34 = Activdoc.Layers.Add(TextBox10T.Text)
                            NewCol34.TrueColor = lys(i3).truecolor
                            NewCol34.Linetype = "Continuous"
                            NewCol34.Lineweight = lys(i3).Lineweight
                            Exit For
                        End If
                    Next
                    objectDyn.Layer = TextBox10T.Text
                Catch
                End Try
            End Try

            ' %%C is AutoCAD's text control code for the diameter sign.
            tb(3).TextString = TextBox12T.Text.Replace("Ø", "%%C")




            tb(0).TextString = TextBox14T.Text


            Try
                ' CheckBox25 overrides the other checkboxes. Distances are divided by 1000, and
                ' TextBox48 by 2000, so 710 gives 0.355 in both dbz(23) and dbz(25).
                If CheckBox25.Checked = True Then
                    dbz(5).value = ("4) С футляром d710")

                    tb(1).TextString = TextBox42.Text

                    dbz(15).value = CDbl(TextBox40.Text) / 1000
                    dbz(17).value = CDbl(TextBox40.Text) / 1000

                    dbz(23).value = CDbl(TextBox48.Text) / 2000
                    dbz(25).value = CDbl(TextBox48.Text) / 2000

                Else
                    ' Only one of the four CheckBox23/CheckBox22 combinations matches. dbz(15) is
                    ' always the first distance and dbz(17) the running total.
                    If CheckBox23.Checked = False And CheckBox22.Checked = False Then
                        dbz(15).value = CDbl(TextBox40.Text) / 1000
                        dbz(17).value = CDbl(TextBox40.Text) / 1000


                        ' CheckBox26 picks the road variant of the visibility value and also
                        ' writes TextBox46 into attribute 4.
                        If CheckBox26.Checked = True Then
                            dbz(5).value = ("6) Под дорогой 1 Линия")
                            tb(4).TextString = TextBox46.Text
                        Else
                            dbz(5).value = ("1) На 1 ЛИНИЮ")
                        End If
                    End If

                    If CheckBox23.Checked = True And CheckBox22.Checked = False Then

                        dbz(19).value = CDbl(TextBox45.Text) / 1000

                        dbz(15).value = CDbl(TextBox40.Text) / 1000
                        dbz(17).value = (CDbl(TextBox40.Text) / 1000) + (CDbl(TextBox45.Text) / 1000)


                        If CheckBox26.Checked = True Then
                            dbz(5).value = ("7) Под дорогой 2 Линии")
                            tb(4).TextString = TextBox46.Text
                        Else
                            dbz(5).value = ("2) На 2 ЛИНИИ")
                        End If

                    End If


                    If CheckBox23.Checked = False And CheckBox22.Checked = True Then
                        dbz(19).value = CDbl(TextBox43.Text) / 1000

                        dbz(15).value = CDbl(TextBox40.Text) / 1000
                        dbz(17).value = CDbl(TextBox40.Text) / 1000 + CDbl(TextBox43.Text) / 1000

                        If CheckBox26.Checked = True Then
                            dbz(5).value = ("7) Под дорогой 2 Линии")
                            tb(4).TextString = TextBox46.Text
                        Else
                            dbz(5).value = ("2) На 2 ЛИНИИ")
                        End If

                    End If


                    ' Example: TextBox40=500, TextBox45=300, TextBox43=200 gives dbz(15)=0.5,
                    ' dbz(19)=0.3, dbz(21)=0.5, dbz(17)=1.0.
                    If CheckBox23.Checked = True And CheckBox22.Checked = True Then
                        dbz(19).value = CDbl(TextBox45.Text) / 1000
                        dbz(21).value = (CDbl(TextBox45.Text) / 1000) + (CDbl(TextBox43.Text) / 1000)


                        dbz(15).value = CDbl(TextBox40.Text) / 1000
                        dbz(17).value = (CDbl(TextBox40.Text) / 1000) + (CDbl(TextBox45.Text) / 1000) + (CDbl(TextBox43.Text) / 1000)


                        If CheckBox26.Checked = True Then
                            dbz(5).value = ("8) Под дорогой 3 Линии")
                            tb(4).TextString = TextBox46.Text
                        Else
                            dbz(5).value = ("3) На 3 ЛИНИИ")
                        End If

                    End If
                End If
            Catch ex As System.Exception

            End Try

            Try
                Dim co = objectDyn
                ' The (handent "...") LISP expression picks the block by handle as the command's
                ' object; the extra carriage return ends the command.
                Dim cmd As String = "_UPDATEFIELD "
                Dim hnd As String = "(handent """ + co.Handle + """" + ")"
                cmd = cmd & hnd & vbCr
                Activdoc.SendCommand(cmd & vbCr)
            Catch ex As System.Exception

            End Try


            Dim zar13 As Double = 0
            Try
                ' dbz(13) is held at zero while the text extents are measured and restored
                ' afterwards. If the read fails, zar13 stays 0 and 0 is written back.
                zar13 = dbz(13).value
                dbz(13).value = 0.0
            Catch ex As System.Exception

            End Try


            Try
                ' RAZtruba goes through CDbl, so a non-numeric value skips all three height
                ' changes.
                tb(3).Height = CDbl(RAZtruba)
                tb(5).Height = CDbl(RAZtruba)
                tb(7).Height = CDbl(RAZtruba)

            Catch ex As System.Exception

            End Try


            Try


                ' Width comes from the horizontal gap between insertion and alignment point of
                ' attribute 3 versus attribute 5 (or 7 for the casing variant), taking the larger.
                ' Example: gaps 12.5 and 8 give dbz(27)=25 and dbz(33)=12.5. When progIDstr is not
                ' AutoCAD, only attribute 3 is measured.
                If dbz(5).value <> "4) С футляром d710" Then
                    Dim xmrsez As Double = Math.Abs(tb(3).InsertionPoint(0) - tb(3).TextAlignmentPoint(0))

                    Dim xmrsres As Double = 0
                    If progIDstr = "AutoCAD.Application" Then
                        xmrsres = Math.Abs(tb(5).InsertionPoint(0) - tb(5).TextAlignmentPoint(0))
                    End If

                    If xmrsez > xmrsres Then

                        dbz(27).value = xmrsez * 2
                        dbz(33).value = dbz(27).value / 2
                    Else
                        dbz(27).value = xmrsres * 2
                        dbz(33).value = dbz(27).value / 2
                    End If
                Else
                    Dim xmrsez As Double = Math.Abs(tb(3).InsertionPoint(0) - tb(3).TextAlignmentPoint(0))

                    Dim xmrsres As Double = 0
                    If progIDstr = "AutoCAD.Application" Then
                        xmrsres = Math.Abs(tb(7).InsertionPoint(0) - tb(7).TextAlignmentPoint(0))
                    End If


                    If xmrsez > xmrsres Then

                        dbz(27).value = xmrsez * 2
                        dbz(33).value = dbz(27).value / 2
                    Else
                        dbz(27).value = xmrsres * 2
                        dbz(33).value = dbz(27).value / 2
                    End If

                End If

            Catch ex As System.Exception

            End Try
            Try
                dbz(13).value = zar13
            Catch ex As System.Exception
            End Try


            Try
                If DataGridView100.RowCount > 0 Then
                    Dim rrs As String

                    Try
                        ' Walking backwards keeps RemoveAt from shifting rows not yet visited.
                        ' Null second cells become "", and rows with an empty first cell are
                        ' dropped.
                        For i = DataGridView100.RowCount - 1 To 0 Step -1
                            If DataGridView100(2, i).Value = Nothing Then
                                DataGridView100(2, i).Value = ""
                            End If
                            If DataGridView100(1, i).Value = "" Or
                                    DataGridView100(1, i).Value = Nothing Then
                                DataGridView100.Rows.RemoveAt(i)
                            End If

                        Next

                    Catch ex As System.Exception

                    End Try
                    rrs = ""


                    ' Rows are joined as "first*second" with "^" between rows, with dots in the
                    ' second value turned into commas. Example: rows (A,1.5),(B,2) and ComboBox7
                    ' "X" give "X#A*1,5^B*2". An empty grid leaves attribute 6 unchanged.
                    For i = 0 To DataGridView100.RowCount - 1
                        If i = 0 Then
                            rrs = CStr(DataGridView100(1, i).Value) & "*" & CStr(DataGridView100(2, i).Value).Replace(".", ",")

                        Else
                            rrs = rrs & "^" &
                                CStr(DataGridView100(1, i).Value) & "*" & CStr(DataGridView100(2, i).Value).Replace(".", ",")

                        End If

                    Next
                    tb(6).TextString = ComboBox7.Text & "#" & rrs

                End If
            Catch ex As System.Exception

            End Try

            Try
                ' Update makes the property and attribute changes show in the drawing.
                objectDyn.Update()

            Catch ex As System.Exception

            End Try

            Try
                Dim sbr = ""

                sbr = sbr & "(handent " & Chr(34) & objectDyn.handle &
                    Chr(34) & ")" & Chr(13)

                ' The trailing carriage return ends the SELECT prompt after the one block has been
                ' picked by handle.
                Activdoc.SendCommand("_SELECT" & vbCr & sbr & vbCr)

            Catch ex As System.Exception

            End Try

            ' sohr is set even when inner steps failed silently; only an exception escaping the
            ' outer Try skips it.
            sohr = 1

            Try
                ' The confirmation toast is shown last; a failure to create it is ignored.
                Dim ts As New ToastForm(rng.Next(2000, 2000), "Изменения трубного блока сохранены!!!")
                ts.Height = rng.Next(100, 100)
                Dim tst = ts
                tst.Show()

            Catch ex As System.Exception

            End Try


        Catch ex As System.Exception

        End Try

    End Sub

End Class

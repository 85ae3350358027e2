' Handles a change of selection in ComboBox5V. It updates one or more pole records in masBLOCK2023
' together with the matching CAD blocks: their colour, their specification text and, for dynamic
' blocks, the construction type. When Form1.kolBLOK is 1, it works on the block already loaded
' into Form1.BlockPAM and its attribute or dynamic-property collections. Otherwise it walks poles
' 1 to Kolvl, loading each block and its collections from columns 51, 52 and 53 and pointing
' Form1.kolBLOK at that pole, so every write indexed by kolBLOK lands on the current pole.
' Form1.koffBL picks the flavour: 5 writes attributes and the array, while 50 writes the array and
' dynamic property 5 and then calls SOHRAN2023. Most steps have their own Try with an empty Catch,
' so a failing step is skipped silently and the steps after it still run.
Partial Class Корректировка_новая
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Also runs when the index is set from code, because WinForms raises SelectedIndexChanged for
    ''' any change. Any exception that escapes the inner Try blocks reaches the final Catch, which
    ''' only hides the progress bar. Form1.kolBLOK is then left on whichever pole was being
    ''' processed.
    ''' </summary>
    Private Sub ComboBox5_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox5V.SelectedIndexChanged
        Try
            ' The handler does nothing unless koff is 0, so code that changes ComboBox5V while
            ' koff is non-zero causes no block or array updates.
            If koff = 0 Then
                ' A value of 1 means single-pole mode: the current Form1.BlockPAM,
                ' varAttributesBlPAM and vardynamicblockpropertiesBlPAM are used as they stand.
                ' Any other value goes to the batch loop over all Kolvl poles.
                If Form1.kolBLOK = 1 Then
                    Try
                        ' Attribute-based block. The selected index is stored as text ("0" or "1")
                        ' in attribute 19 and in column 13, so the block and the array record the
                        ' same choice.
                        If Form1.koffBL = 5 Then '"Изменение исполнения стоек через меню динамических"
                            Form1.varAttributesBlPAM(19).TextString = CStr(ComboBox5V.SelectedIndex)
                            masBLOCK2023(Form1.kolBLOK, 13) = CStr(ComboBox5V.SelectedIndex)
                            ' Colour step. It is wrapped on its own, so a failure here does not
                            ' stop the specification update that follows.
                            Try '"Для самонесущего изолированного провода"
                                ' When the two text boxes hold the same text, the colour comes
                                ' from Form1.Button11.ForeColor. Otherwise it comes from the wire
                                ' record stored in the drawing's custom properties.
                                If TextBox6V.Text = Form1.TextBox1.Text Then
                                    Try
                                        ' Keeps Form1.ComboBox20 on the same index. Setting
                                        ' SelectedIndex from code can fire that combo's own change
                                        ' handler on Form1 before the colour below is applied.
                                        Form1.ComboBox20.SelectedIndex = ComboBox5V.SelectedIndex
                                        ' With CheckBox7 unchecked the block gets an explicit
                                        ' colour. With it checked the block falls back to colour
                                        ' 256.
                                        If Not Form1.CheckBox7.Checked Then
                                            ' On NanoCAD the colour is written as a palette index
                                            ' found by RGB lookup. Other hosts receive the RGB
                                            ' directly through TrueColor.
                                            If Form1.progIDstr = "NanoCAD.Application" Then
                                                ' Linear search of the 256 rows of Form1.ColorCAD,
                                                ' each holding R, G and B in columns 0 to 2. Only an
                                                ' exact match on all three sets Color. If no row
                                                ' matches, Color is left as it was, because this
                                                ' branch does not reset it to 256 first.
                                                For Kolvo2 As Integer = 0 To 255
                                                    If Form1.ColorCAD(Kolvo2, 0) = Form1.Button11.ForeColor.R And
                                               Form1.ColorCAD(Kolvo2, 1) = Form1.Button11.ForeColor.G And
                                               Form1.ColorCAD(Kolvo2, 2) = Form1.Button11.ForeColor.B Then
                                                        Form1.BlockPAM.Color = Kolvo2 ' без индекса "10" - белый цвет, "1" - красный, "2" желтый, "3" салатовый, "4" голубой, "5" синие, "6" - фиолетовый, "7" - белый(0-255)
                                                        Exit For
                                                    End If
                                                Next Kolvo2
                                            Else
                                                ' The TrueColor object is read, changed with SetRGB
                                                ' and written back to the block's TrueColor
                                                ' property.
                                                Dim SetColorCAD = Form1.BlockPAM.TrueColor
                                                SetColorCAD.SetRGB(Form1.Button11.ForeColor.R, Form1.Button11.ForeColor.G, Form1.Button11.ForeColor.B)
                                                Form1.BlockPAM.TrueColor = SetColorCAD
                                            End If
                                        Else
                                            ' 256 is the ByLayer colour index in AutoCAD-style
                                            ' colour numbering.
                                            Form1.BlockPAM.Color = 256
                                        End If

                                    Catch ex As Exception

                                    End Try

                                Else
                                    ' Color is reset to 256 before the lookup. If any check below
                                    ' fails through Exit Try or an exception, the block stays
                                    ' ByLayer.
                                    Form1.BlockPAM.Color = 256
                                    Try
                                        Dim mat As String = ""
                                        Dim proba2 As String = ""
                                        ' Reads the custom document property "Построение_TALRIVIO"
                                        ' into mat. Records are separated by "$" and fields inside
                                        ' a record by "^".
                                        Form1.Activdoc.SummaryInfo.GetCustomByKey("Построение_TALRIVIO", mat)
                                        ' Field 1 of each record is compared with TextBox6V.Text,
                                        ' and the first match wins. If mat is empty, Split returns
                                        ' one empty record whose field 1 does not exist. subs2(1)
                                        ' then throws and the Catch leaves the colour at 256.
                                        Dim subs = mat.Split("$"c)
                                        For Kolvo2 As Integer = 0 To subs.Length - 1
                                            Dim subs2 = subs(Kolvo2).Split("^"c)
                                            If subs2(1) = TextBox6V.Text Then
                                                proba2 = subs(Kolvo2)
                                                Exit For
                                            End If
                                        Next Kolvo2
                                        ' No record matched, so the colour stays 256.
                                        If proba2 = "" Then Exit Try
                                        Dim proba = proba2.Split("^"c)
                                        ' A record is used only when it has exactly DISTANCE "^"
                                        ' fields, because field 8 must exist and hold the colour
                                        ' list.
                                        If proba.Length <> DISTANCE Then Exit Try
                                        ' Field 8 is a "*" list that must have six entries. The
                                        ' entry at SelectedIndex + 2 is used: index 0 reads sl(2)
                                        ' and index 1 reads sl(3).
                                        Dim sl = proba(8).Split("*"c)
                                        If sl.Length <> 6 Then Exit Try 'проверка на количество проводов

                                        If Form1.progIDstr = "NanoCAD.Application" Then
                                            For Kolvo2 As Integer = 0 To 255
                                                ' The entry is a decimal string converted implicitly
                                                ' to Integer for Color.FromArgb. For example,
                                                ' "-65536" gives R 255, G 0, B 0. A non-numeric
                                                ' entry throws, and the Catch leaves colour 256.
                                                If Form1.ColorCAD(Kolvo2, 0) = Color.FromArgb(sl(ComboBox5V.SelectedIndex + 2)).R And
                                               Form1.ColorCAD(Kolvo2, 1) = Color.FromArgb(sl(ComboBox5V.SelectedIndex + 2)).G And
                                               Form1.ColorCAD(Kolvo2, 2) = Color.FromArgb(sl(ComboBox5V.SelectedIndex + 2)).B Then
                                                    Form1.BlockPAM.Color = Kolvo2
                                                    Exit For
                                                End If
                                            Next
                                        Else
                                            ' Same read–SetRGB–write-back sequence as the Button11
                                            ' case, fed with the stored wire colour.
                                            Dim cb = Form1.BlockPAM.TrueColor
                                            cb.SetRGB(Color.FromArgb(sl(ComboBox5V.SelectedIndex + 2)).R, Color.FromArgb(sl(ComboBox5V.SelectedIndex + 2)).G, Color.FromArgb(sl(ComboBox5V.SelectedIndex + 2)).B)
                                            Form1.BlockPAM.TrueColor = cb
                                        End If
                                    Catch ex As Exception

                                    End Try
                                End If
                            Catch ex As Exception
                            End Try

                            '"Добавление Спецификации"
                            Try
                                ' Index 1 keeps only the first two "*" fields of attribute 7 and
                                ' sets the count to zero. For example, "A*B*3*шт.*X" becomes
                                ' "A*B*0*шт.". Strings with two or fewer fields are left
                                ' unchanged.
                                If ComboBox5V.SelectedIndex = 1 Then
                                    Dim rasshif2029 As String() = Form1.varAttributesBlPAM(7).TextString.Split("*")
                                    If rasshif2029.Length > 2 Then
                                        Form1.svoistva(11) = rasshif2029(0) & "*" & rasshif2029(1) & "*" & "0" & "*" & "шт."
                                        Form1.varAttributesBlPAM(7).TextString = Form1.svoistva(11)
                                        ' Clears svoistva(30) and svoistva(29) along with
                                        ' attributes 17 and 16, so no leftover detail text remains
                                        ' on a zero-count specification.
                                        Form1.svoistva(30) = ""
                                        Form1.varAttributesBlPAM(17).TextString = Form1.svoistva(30)
                                        Form1.svoistva(29) = ""
                                        Form1.varAttributesBlPAM(16).TextString = ""

                                        ' The same values go into columns 7, 19 and 18, keeping
                                        ' the array in step with the attributes just written.
                                        ' SOHRAN2023 is not called on this koffBL 5 path.
                                        masBLOCK2023(Form1.kolBLOK, 7) = Form1.svoistva(11)
                                        masBLOCK2023(Form1.kolBLOK, 19) = Form1.svoistva(30)
                                        masBLOCK2023(Form1.kolBLOK, 18) = ""

                                        Try
                                            ' Tray notification through NI. The icon is made
                                            ' visible before ShowBalloonTip, whose argument is a
                                            ' timeout in milliseconds. Its Catch keeps a tray
                                            ' failure from undoing the updates already made.
                                            NI.Text = My.Application.Info.Title
                                            NI.BalloonTipTitle = "Примечание:"
                                            NI.BalloonTipIcon = ToolTipIcon.Info
                                            NI.Icon = Me.Icon
                                            NI.BalloonTipText = "Спецификация опоры изменилась!!!"
                                            NI.Visible = True
                                            NI.ShowBalloonTip(2)
                                        Catch ex As Exception
                                        End Try
                                    End If
                                End If
                                ' Index 0 rebuilds the specification from the reference grid in
                                ' Первоначальная_База instead of zeroing it.
                                If ComboBox5V.SelectedIndex = 0 Then
                                    ' Looks for the row whose column 1 equals ComboBox4V.Text and
                                    ' whose column 11 equals ComboBox3V.Text. Because And is used,
                                    ' both comparisons are always evaluated, and the first
                                    ' matching row ends the scan.
                                    For Kolvo2 As Integer = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1 Step 1
                                        If Первоначальная_База.DataGridView3.Item(1, Kolvo2).Value = ComboBox4V.Text And Первоначальная_База.DataGridView3.Item(11, Kolvo2).Value = ComboBox3V.Text Then
                                            '"3 параметры (Вид крепления, клеммы, количество крепления)"
                                            Dim raz() As String = Первоначальная_База.DataGridView3.Item(12, Kolvo2).Value.ToString().Split("^"c) '"вид крепления"
                                            ' Only the first "^" field of columns 4 and 5 is used.
                                            ' Column 12 (raz) keeps all its fields, because fields
                                            ' 0, 4 and 5 are read below.
                                            Dim raz1() As String = Первоначальная_База.DataGridView3.Item(4, Kolvo2).Value.ToString().Split("^"c) '"клеммовое"
                                            Dim raz2() As String = Первоначальная_База.DataGridView3.Item(5, Kolvo2).Value.ToString().Split("^"c) '"коллич"
                                            ' Builds the "*" specification. For example, raz1(0)
                                            ' "K1", raz2(0) "4" and raz(0) "M*N*P" give
                                            ' "K1*4*шт.*M*N*P".
                                            Dim TotS As String = raz1(0) & "*" & raz2(0) & "*" & "шт." & "*" & raz(0)
                                            ' NameSv joins column 0 of every DataGridView1 row
                                            ' with "; ". For example, rows "A" and "B" give "A;
                                            ' B". If a cell fails, the text joined up to that row
                                            ' is kept.
                                            Dim NameSv As String = ""
                                            Try
                                                For Vv As Integer = 0 To DataGridView1.RowCount - 1 Step 1
                                                    If Vv = 0 Then
                                                        NameSv = DataGridView1.Item(0, Vv).Value
                                                    Else
                                                        NameSv = NameSv + "; " + DataGridView1.Item(0, Vv).Value
                                                    End If
                                                Next
                                            Catch ex As Exception
                                            End Try
                                            ' Comment stays empty on this path and is passed to
                                            ' SPEC as is.
                                            Dim Comment As String = ""
                                            Dim Comment1 As String = ""
                                            ' dlina is the number of field groups of three in
                                            ' raz(0), used to judge whether raz(5) already has its
                                            ' leading field.
                                            Dim dlina As Integer = 0
                                            Try
                                                Dim raz3() As String = raz(0).Split("*"c)
                                                ' The Double result of the division is rounded when
                                                ' stored into an Integer. 6 fields give 2, 7 give 2
                                                ' (2.33) and 8 give 3 (2.67), because VB rounds to
                                                ' nearest.
                                                dlina = raz3.Length / 3
                                            Catch ex As Exception

                                            End Try
                                            ' Without raz(5) (the four-field form, or five),
                                            ' Comment1 stays "".
                                            If raz.Length < 6 Then '"Ответвление изолированным проводом"

                                            Else
                                                ' If raz(5) has exactly dlina + 1 parts it is kept
                                                ' as is; otherwise a leading "*" is added. With
                                                ' dlina 2, "x*y*z" stays "x*y*z", while "x*y"
                                                ' becomes "*x*y".
                                                If raz(5) <> "" Then
                                                    Dim sravnenie = raz(5).Split("*"c)
                                                    If (dlina + 1) <> sravnenie.Length Then
                                                        Comment1 = "*" & raz(5)
                                                    Else
                                                        Comment1 = raz(5)
                                                    End If
                                                End If
                                            End If
                                            ' On this single-pole path SPEC receives the row names
                                            ' in the second argument and an empty Comment in the
                                            ' third. The batch path passes column 5 and an empty
                                            ' name instead.
                                            SPEC(TotS, NameSv, Comment, Comment1)
                                            ' Attribute 7 receives TotS, and attribute 17 receives
                                            ' Comment1 via svoistva(30).
                                            Form1.varAttributesBlPAM(7).TextString = TotS
                                            Form1.svoistva(30) = Comment1
                                            Form1.varAttributesBlPAM(17).TextString = Form1.svoistva(30)
                                            Try
                                                ' raz(4) is read only when column 12 had at least
                                                ' five "^" fields; otherwise svoistva(29) is
                                                ' cleared.
                                                If raz.Length > 4 Then
                                                    Form1.svoistva(29) = raz(4)
                                                Else
                                                    Form1.svoistva(29) = ""
                                                End If
                                            Catch ex As Exception
                                            End Try
                                            ' Attribute 16 and column 18 both take svoistva(29),
                                            ' and column 19 takes Comment1, so attributes and
                                            ' array match.
                                            Form1.varAttributesBlPAM(16).TextString = Form1.svoistva(29)
                                            masBLOCK2023(Form1.kolBLOK, 7) = TotS
                                            masBLOCK2023(Form1.kolBLOK, 18) = Form1.svoistva(29)
                                            masBLOCK2023(Form1.kolBLOK, 19) = Comment1

                                            Try
                                                NI.Text = My.Application.Info.Title
                                                NI.BalloonTipTitle = "Примечание:"
                                                NI.BalloonTipIcon = ToolTipIcon.Info
                                                NI.Icon = Me.Icon
                                                NI.BalloonTipText = "Спецификация опоры изменилась!!!"
                                                NI.Visible = True
                                                NI.ShowBalloonTip(2)
                                            Catch ex As Exception
                                            End Try
                                            ' Only the first matching row is used. If no row
                                            ' matches, the specification is left unchanged and no
                                            ' notification is shown.
                                            Exit For
                                        End If
                                    Next
                                End If

                            Catch ex As Exception
                            End Try
                        End If
                        ' Dynamic-block flavour. Attribute 19 is not touched here; the index is
                        ' stored only in column 13, and the block itself is changed through
                        ' dynamic property 5.
                        If Form1.koffBL = 50 Then
                            masBLOCK2023(Form1.kolBLOK, 13) = CStr(ComboBox5V.SelectedIndex)
                            Try '"Для самонесущего изолированного провода"
                                ' Same colour rule as in the koffBL 5 branch: Button11 colour when
                                ' the text boxes agree, the stored wire colour otherwise.
                                If TextBox6V.Text = Form1.TextBox1.Text Then
                                    Try
                                        Form1.ComboBox20.SelectedIndex = ComboBox5V.SelectedIndex
                                        If Not Form1.CheckBox7.Checked Then
                                            If Form1.progIDstr = "NanoCAD.Application" Then
                                                For Kolvo2 As Integer = 0 To 255
                                                    If Form1.ColorCAD(Kolvo2, 0) = Form1.Button11.ForeColor.R And
                                               Form1.ColorCAD(Kolvo2, 1) = Form1.Button11.ForeColor.G And
                                               Form1.ColorCAD(Kolvo2, 2) = Form1.Button11.ForeColor.B Then
                                                        Form1.BlockPAM.Color = Kolvo2 ' без индекса "10" - белый цвет, "1" - красный, "2" желтый, "3" салатовый, "4" голубой, "5" синие, "6" - фиолетовый, "7" - белый(0-255)
                                                        Exit For
                                                    End If
                                                Next Kolvo2
                                            Else
                                                Dim SetColorCAD = Form1.BlockPAM.TrueColor
                                                SetColorCAD.SetRGB(Form1.Button11.ForeColor.R, Form1.Button11.ForeColor.G, Form1.Button11.ForeColor.B)
                                                Form1.BlockPAM.TrueColor = SetColorCAD
                                            End If
                                        Else
                                            Form1.BlockPAM.Color = 256
                                        End If

                                    Catch ex As Exception

                                    End Try

                                Else
                                    ' ByLayer first, so an early exit from the lookup below leaves
                                    ' the block at 256.
                                    Form1.BlockPAM.Color = 256
                                    Try
                                        Dim mat As String = ""
                                        Dim proba2 As String = ""
                                        ' Same record search: "$" records, "^" fields, field 1
                                        ' equal to TextBox6V.Text, exactly DISTANCE fields, and a
                                        ' six-entry list in field 8.
                                        Form1.Activdoc.SummaryInfo.GetCustomByKey("Построение_TALRIVIO", mat)
                                        Dim subs = mat.Split("$"c)
                                        For Kolvo2 As Integer = 0 To subs.Length - 1
                                            Dim subs2 = subs(Kolvo2).Split("^"c)
                                            If subs2(1) = TextBox6V.Text Then
                                                proba2 = subs(Kolvo2)
                                                Exit For
                                            End If
                                        Next Kolvo2
                                        If proba2 = "" Then Exit Try
                                        Dim proba = proba2.Split("^"c)
                                        If proba.Length <> DISTANCE Then Exit Try
                                        Dim sl = proba(8).Split("*"c)
                                        ' Fewer or more than six "*" entries abandons the colour
                                        ' change and keeps ByLayer.
                                        If sl.Length <> 6 Then Exit Try 'проверка на количество проводов

                                        If Form1.progIDstr = "NanoCAD.Application" Then
                                            For Kolvo2 As Integer = 0 To 255
                                                ' Index 0 takes sl(2) and index 1 takes sl(3), the
                                                ' same offset as the attribute branch.
                                                If Form1.ColorCAD(Kolvo2, 0) = Color.FromArgb(sl(ComboBox5V.SelectedIndex + 2)).R And
                                               Form1.ColorCAD(Kolvo2, 1) = Color.FromArgb(sl(ComboBox5V.SelectedIndex + 2)).G And
                                               Form1.ColorCAD(Kolvo2, 2) = Color.FromArgb(sl(ComboBox5V.SelectedIndex + 2)).B Then
                                                    Form1.BlockPAM.Color = Kolvo2
                                                    Exit For
                                                End If
                                            Next
                                        Else
                                            Dim cb = Form1.BlockPAM.TrueColor
                                            cb.SetRGB(Color.FromArgb(sl(ComboBox5V.SelectedIndex + 2)).R, Color.FromArgb(sl(ComboBox5V.SelectedIndex + 2)).G, Color.FromArgb(sl(ComboBox5V.SelectedIndex + 2)).B)
                                            Form1.BlockPAM.TrueColor = cb
                                        End If
                                    Catch ex As Exception

                                    End Try
                                End If
                            Catch ex As Exception
                            End Try

                            ' Index 1 on a dynamic block zeroes the count in column 7 and then
                            ' switches the construction type to its existing-post variant.
                            If ComboBox5V.SelectedIndex = 1 Then
                                '"Спецификация"
                                Try
                                    ' Works on column 7 of the array rather than attribute 7,
                                    ' since this flavour keeps its specification only in
                                    ' masBLOCK2023.
                                    Dim rasshif2029 As String() = masBLOCK2023(Form1.kolBLOK, 7).Split("*")
                                    If rasshif2029.Length > 2 Then
                                        Form1.svoistva(11) = rasshif2029(0) & "*" & rasshif2029(1) & "*" & "0" & "*" & "шт."
                                        masBLOCK2023(Form1.kolBLOK, 7) = Form1.svoistva(11)
                                        Form1.svoistva(30) = ""
                                        masBLOCK2023(Form1.kolBLOK, 19) = Form1.svoistva(30)
                                        Form1.svoistva(29) = ""
                                        ' Columns 19 and 18 are cleared along with svoistva(30)
                                        ' and svoistva(29), matching the attribute branch.
                                        masBLOCK2023(Form1.kolBLOK, 18) = ""

                                        Try
                                            NI.Text = My.Application.Info.Title
                                            NI.BalloonTipTitle = "Примечание:"
                                            NI.BalloonTipIcon = ToolTipIcon.Info
                                            NI.Icon = Me.Icon
                                            NI.BalloonTipText = "Спецификация опоры изменилась!!!"
                                            NI.Visible = True
                                            NI.ShowBalloonTip(2)
                                        Catch ex As Exception
                                        End Try
                                    End If
                                Catch ex As Exception
                                End Try
                                Try '"Замена конструктива (динамические блоки)"
                                    ' Maps each of nine construction types to its "Существующая"
                                    ' (existing) counterpart, for example "2. Стойка + 1 подкос"
                                    ' to "13. Существующая стойка + 1 подкос". Any value not
                                    ' listed, including one already numbered 12 to 20, passes
                                    ' through unchanged.
                                    Dim raz2029 As String = masBLOCK2023(Form1.kolBLOK, 26)
                                    If raz2029 = "1. Стойка" Then raz2029 = "12. Существующая стойка"
                                    If raz2029 = "8. Стойка (выноска)" Then raz2029 = "15. Существующая стойка (выноска)"
                                    If raz2029 = "2. Стойка + 1 подкос" Then raz2029 = "13. Существующая стойка + 1 подкос"
                                    If raz2029 = "9. Стойка + 1 подкос (выноска)" Then raz2029 = "16. Существующая стойка + 1 подкос (выноска)"
                                    If raz2029 = "3. Стойка + 2 подкоса" Then raz2029 = "14. Существующая стойка + 2 подкоса"
                                    If raz2029 = "10. Стойка + 2 подкоса (выноска)" Then raz2029 = "17. Существующая стойка + 2 подкоса (выноска)"
                                    If raz2029 = "5. Стойка (только опора)" Then raz2029 = "18. Существующая стойка (только опора)"
                                    If raz2029 = "6. Стойка + 1 подкос (только опора)" Then raz2029 = "19. Существующая стойка + 1 подкос (только опора)"
                                    If raz2029 = "7. Стойка + 2 подкоса (только опора)" Then raz2029 = "20. Существующая стойка + 2 подкоса (только опора)"
                                    ' Uses the dynamic-property collection currently held in
                                    ' Form1, which the single-pole path does not reload. Property
                                    ' 5 and column 26 receive the same text.
                                    Form1.vardynamicblockpropertiesBlPAM(5).value = raz2029
                                    masBLOCK2023(Form1.kolBLOK, 26) = raz2029
                                Catch ex As Exception

                                End Try
                            End If
                            ' Index 0 on a dynamic block rebuilds the specification from the grid
                            ' and maps the construction type back.
                            If ComboBox5V.SelectedIndex = 0 Then
                                '"Добавление Спецификации"
                                Try
                                    For Kolvo2 As Integer = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1 Step 1
                                        ' Matching uses ComboBox4V and ComboBox3V, as in the
                                        ' attribute branch, and the first matching row wins.
                                        If Первоначальная_База.DataGridView3.Item(1, Kolvo2).Value = ComboBox4V.Text And Первоначальная_База.DataGridView3.Item(11, Kolvo2).Value = ComboBox3V.Text Then
                                            '"3 параметры (Вид крепления, клеммы, количество крепления)"
                                            Dim raz() As String = Первоначальная_База.DataGridView3.Item(12, Kolvo2).Value.ToString().Split("^"c) '"вид крепления"
                                            Dim raz1() As String = Первоначальная_База.DataGridView3.Item(4, Kolvo2).Value.ToString().Split("^"c) '"клеммовое"
                                            Dim raz2() As String = Первоначальная_База.DataGridView3.Item(5, Kolvo2).Value.ToString().Split("^"c) '"коллич"
                                            ' Same "K1*4*шт.*..." layout as before. Only column 7
                                            ' of the array receives it, since there are no
                                            ' attributes to write.
                                            Dim TotS As String = raz1(0) & "*" & raz2(0) & "*" & "шт." & "*" & raz(0)
                                            Dim NameSv As String = ""
                                            Try
                                                For Vv As Integer = 0 To DataGridView1.RowCount - 1 Step 1
                                                    If Vv = 0 Then
                                                        NameSv = DataGridView1.Item(0, Vv).Value
                                                    Else
                                                        NameSv = NameSv + "; " + DataGridView1.Item(0, Vv).Value
                                                    End If
                                                Next
                                            Catch ex As Exception
                                            End Try
                                            Dim Comment As String = ""
                                            Dim Comment1 As String = ""
                                            Dim dlina As Integer = 0
                                            Try
                                                Dim raz3() As String = raz(0).Split("*"c)
                                                ' Rounded as in the attribute branch, so 7 fields
                                                ' count as 2 groups and 8 as 3.
                                                dlina = raz3.Length / 3
                                            Catch ex As Exception

                                            End Try
                                            ' Same rule as at 141.
                                            If raz.Length < 6 Then '"Ответвление изолированным проводом"

                                            Else
                                                If raz(5) <> "" Then
                                                    Dim sravnenie = raz(5).Split("*"c)
                                                    If (dlina + 1) <> sravnenie.Length Then
                                                        Comment1 = "*" & raz(5)
                                                    Else
                                                        Comment1 = raz(5)
                                                    End If
                                                End If
                                            End If
                                            ' Same argument order as the single-pole attribute
                                            ' branch: the row names second, empty Comment third.
                                            SPEC(TotS, NameSv, Comment, Comment1)
                                            masBLOCK2023(Form1.kolBLOK, 7) = TotS
                                            Try
                                                If raz.Length > 4 Then
                                                    Form1.svoistva(29) = raz(4)
                                                Else
                                                    Form1.svoistva(29) = ""
                                                End If
                                            Catch ex As Exception
                                            End Try
                                            ' Column 18 gets raz(4) when present, else an empty
                                            ' string, and column 19 gets Comment1.
                                            masBLOCK2023(Form1.kolBLOK, 18) = Form1.svoistva(29)
                                            masBLOCK2023(Form1.kolBLOK, 19) = Comment1

                                            Try
                                                NI.Text = My.Application.Info.Title
                                                NI.BalloonTipTitle = "Примечание:"
                                                NI.BalloonTipIcon = ToolTipIcon.Info
                                                NI.Icon = Me.Icon
                                                NI.BalloonTipText = "Спецификация опоры изменилась!!!"
                                                NI.Visible = True
                                                NI.ShowBalloonTip(2)
                                            Catch ex As Exception
                                            End Try
                                            ' Stops after the first matching row; with no match
                                            ' the array keeps its old specification.
                                            Exit For
                                        End If
                                    Next
                                Catch ex As Exception
                                End Try
                                Try '"Замена конструктива (динамические блоки)"
                                    ' Reverse of the index 1 table, so choosing 1 and then 0
                                    ' restores the type. For example, "8. Стойка (выноска)"
                                    ' becomes "15. Существующая стойка (выноска)" and then "8.
                                    ' Стойка (выноска)" again. Unlisted values stay as they are.
                                    Dim raz2029 As String = masBLOCK2023(Form1.kolBLOK, 26)
                                    If raz2029 = "12. Существующая стойка" Then raz2029 = "1. Стойка"
                                    If raz2029 = "15. Существующая стойка (выноска)" Then raz2029 = "8. Стойка (выноска)"
                                    If raz2029 = "13. Существующая стойка + 1 подкос" Then raz2029 = "2. Стойка + 1 подкос"
                                    If raz2029 = "16. Существующая стойка + 1 подкос (выноска)" Then raz2029 = "9. Стойка + 1 подкос (выноска)"
                                    If raz2029 = "14. Существующая стойка + 2 подкоса" Then raz2029 = "3. Стойка + 2 подкоса"
                                    If raz2029 = "17. Существующая стойка + 2 подкоса (выноска)" Then raz2029 = "10. Стойка + 2 подкоса (выноска)"
                                    If raz2029 = "18. Существующая стойка (только опора)" Then raz2029 = "5. Стойка (только опора)"
                                    If raz2029 = "19. Существующая стойка + 1 подкос (только опора)" Then raz2029 = "6. Стойка + 1 подкос (только опора)"
                                    If raz2029 = "20. Существующая стойка + 2 подкоса (только опора)" Then raz2029 = "7. Стойка + 2 подкоса (только опора)"
                                    ' Same property slot and column as the forward mapping, so the
                                    ' block and the array agree.
                                    Form1.vardynamicblockpropertiesBlPAM(5).value = raz2029
                                    masBLOCK2023(Form1.kolBLOK, 26) = raz2029
                                Catch ex As Exception

                                End Try
                            End If
                            Try
                                ' Index 0 calls Proverca. Any other index resets four labels to
                                ' black and column 2 of every DataGridView1 row to a white
                                ' background with the same tooltip text.
                                If ComboBox5V.SelectedIndex = 0 Then
                                    Proverca()
                                Else
                                    Label34.ForeColor = Color.Black
                                    Label5V.ForeColor = Color.Black
                                    Label1000.ForeColor = Color.Black
                                    Label31.ForeColor = Color.Black
                                    Try
                                        For Kolv As Integer = 0 To DataGridView1.Rows.Count - 1
                                            DataGridView1.Item(2, Kolv).Style.BackColor = Color.White
                                            DataGridView1.Item(2, Kolv).ToolTipText = "Параметры провода!"
                                        Next
                                    Catch ex As Exception
                                    End Try
                                End If
                            Catch ex As Exception
                            End Try
                            ' Saving runs after all column updates, so SOHRAN2023 receives the
                            ' final record for the current kolBLOK.
                            Call SOHRAN2023(Form1.BlockPAM, Form1.kolBLOK)
                        End If
                        ' Runs for any koffBL value, including ones that match neither 5 nor 50,
                        ' so the block is refreshed after whatever changes were made.
                        Form1.BlockPAM.Update()
                    Catch ex As Exception
                    End Try

                Else
                    ' Batch mode: the bar counts one step per pole from 0 to Kolvl.
                    ProgressBar1.Visible = True
                    ProgressBar1.Minimum = 0
                    ProgressBar1.Maximum = Kolvl
                    ProgressBar1.Value = 0
                    ProgressBar1.Step = 1
                    ' Untyped, so it holds the late-bound TrueColor object. It is carried across
                    ' loop passes and applied to every pole after the first on non-NanoCAD hosts.
                    Dim BlockPAMColor
                    ' Palette index reused for later poles on NanoCAD. It keeps 256 unless the
                    ' first pole's search finds an exact match.
                    Dim ColorBltmp As Integer = 256
                    ' If Kolvl is below 1 the loop body never runs, but the notification below can
                    ' still appear for index 0 or 1.
                    For Kolkan As Integer = 1 To Kolvl Step 1
                        ' Pointing Form1.kolBLOK at the current pole makes every
                        ' masBLOCK2023(Form1.kolBLOK, n) write below target this pole.
                        Form1.kolBLOK = Kolkan
                        ProgressBar1.PerformStep()
                        ' Column 51 holds the pole's block object. Without this load, every pass
                        ' would change the same block.
                        Form1.BlockPAM = masBLOCK2023(Kolkan, 51)

                        ' The colour is resolved and Form1.ComboBox20 is synced only for the first
                        ' pole. Later poles reuse ColorBltmp or BlockPAMColor. ColorBltmp starts
                        ' at 256, so if the first pass finds no palette match, the later poles get
                        ' ByLayer.
                        If Kolkan = 1 Then
                            Try
                                ' Same decision as in single-pole mode, made once on the first
                                ' pole and reused for all others.
                                If TextBox6V.Text = Form1.TextBox1.Text Then
                                    Try
                                        Form1.ComboBox20.SelectedIndex = ComboBox5V.SelectedIndex
                                        If Not Form1.CheckBox7.Checked Then
                                            If Form1.progIDstr = "NanoCAD.Application" Then
                                                For Kolvo2 As Integer = 0 To 255
                                                    If Form1.ColorCAD(Kolvo2, 0) = Form1.Button11.ForeColor.R And
                                                    Form1.ColorCAD(Kolvo2, 1) = Form1.Button11.ForeColor.G And
                                                    Form1.ColorCAD(Kolvo2, 2) = Form1.Button11.ForeColor.B Then
                                                        Form1.BlockPAM.Color = Kolvo2 ' без индекса "10" - белый цвет, "1" - красный, "2" желтый, "3" салатовый, "4" голубой, "5" синие, "6" - фиолетовый, "7" - белый(0-255)
                                                        ' Remembers the matched index so later poles can
                                                        ' receive it without searching again.
                                                        ColorBltmp = Kolvo2
                                                        Exit For
                                                    End If
                                                Next Kolvo2
                                            Else
                                                ' The modified colour object stays in BlockPAMColor
                                                ' and is assigned to each later pole's TrueColor.
                                                BlockPAMColor = Form1.BlockPAM.TrueColor
                                                BlockPAMColor.SetRGB(Form1.Button11.ForeColor.R, Form1.Button11.ForeColor.G, Form1.Button11.ForeColor.B)
                                                Form1.BlockPAM.TrueColor = BlockPAMColor
                                            End If
                                        Else
                                            Form1.BlockPAM.Color = 256
                                        End If

                                    Catch ex As Exception

                                    End Try

                                Else
                                    Form1.BlockPAM.Color = 256
                                    ' On non-NanoCAD hosts BlockPAMColor is taken from the block
                                    ' right after it is set to 256. If the lookup exits early,
                                    ' later poles receive this value.
                                    If Form1.progIDstr <> "NanoCAD.Application" Then BlockPAMColor = Form1.BlockPAM.TrueColor
                                    Try
                                        Dim mat As String = ""
                                        Dim proba2 As String = ""
                                        ' Same stored-record search as single-pole mode, with all
                                        ' its length checks.
                                        Form1.Activdoc.SummaryInfo.GetCustomByKey("Построение_TALRIVIO", mat)
                                        Dim subs = mat.Split("$"c)
                                        For Kolvo2 As Integer = 0 To subs.Length - 1
                                            Dim subs2 = subs(Kolvo2).Split("^"c)
                                            If subs2(1) = TextBox6V.Text Then
                                                proba2 = subs(Kolvo2)
                                                Exit For
                                            End If
                                        Next Kolvo2
                                        If proba2 = "" Then Exit Try
                                        Dim proba = proba2.Split("^"c)
                                        If proba.Length <> DISTANCE Then Exit Try
                                        Dim sl = proba(8).Split("*"c)
                                        ' Fewer or more than six entries stops the lookup, leaving
                                        ' ColorBltmp at 256 and BlockPAMColor as captured above.
                                        If sl.Length <> 6 Then Exit Try 'проверка на количество проводов

                                        If Form1.progIDstr = "NanoCAD.Application" Then
                                            For Kolvo2 As Integer = 0 To 255
                                                If Form1.ColorCAD(Kolvo2, 0) = Color.FromArgb(sl(ComboBox5V.SelectedIndex + 2)).R And
                                               Form1.ColorCAD(Kolvo2, 1) = Color.FromArgb(sl(ComboBox5V.SelectedIndex + 2)).G And
                                               Form1.ColorCAD(Kolvo2, 2) = Color.FromArgb(sl(ComboBox5V.SelectedIndex + 2)).B Then
                                                    Form1.BlockPAM.Color = Kolvo2
                                                    ' Only a successful palette match changes what the
                                                    ' later poles receive.
                                                    ColorBltmp = Kolvo2
                                                    Exit For
                                                End If
                                            Next
                                        Else
                                            ' Overwrites the value captured earlier with the
                                            ' stored wire colour, so later poles get that colour.
                                            BlockPAMColor = Form1.BlockPAM.TrueColor
                                            BlockPAMColor.SetRGB(Color.FromArgb(sl(ComboBox5V.SelectedIndex + 2)).R, Color.FromArgb(sl(ComboBox5V.SelectedIndex + 2)).G, Color.FromArgb(sl(ComboBox5V.SelectedIndex + 2)).B)
                                            Form1.BlockPAM.TrueColor = BlockPAMColor
                                        End If

                                    Catch ex As Exception
                                    End Try
                                End If
                            Catch ex As Exception
                            End Try
                        Else
                            Try
                                ' For poles after the first, only CheckBox7 is checked again. The
                                ' text comparison and the lookup are not repeated.
                                If Not Form1.CheckBox7.Checked Then
                                    If Form1.progIDstr = "NanoCAD.Application" Then
                                        Form1.BlockPAM.Color = ColorBltmp
                                    Else
                                        ' If BlockPAMColor was never assigned, this assignment
                                        ' throws, and the Catch leaves the pole's colour
                                        ' unchanged.
                                        Form1.BlockPAM.TrueColor = BlockPAMColor
                                    End If
                                Else
                                    ' Checked CheckBox7 forces 256 on every later pole.
                                    Form1.BlockPAM.Color = 256
                                End If
                            Catch ex As Exception
                            End Try
                        End If
                        ' Attribute flavour in batch mode.
                        If Form1.koffBL = 5 Then
                            ' Loads this pole's attribute collection from column 52. Without it,
                            ' the writes below would go to the previous pole's attributes.
                            Form1.varAttributesBlPAM = masBLOCK2023(Kolkan, 52)
                            ' Attribute 19 and column 13 get the index text for each pole in turn.
                            Form1.varAttributesBlPAM(19).TextString = CStr(ComboBox5V.SelectedIndex)
                            masBLOCK2023(Form1.kolBLOK, 13) = CStr(ComboBox5V.SelectedIndex)

                            '"Добавление Спецификации"
                            If ComboBox5V.SelectedIndex = 1 Then
                                ' This part has no Try of its own. A failure here ends the whole
                                ' loop through the outer Catch, leaves the remaining poles
                                ' unprocessed and leaves kolBLOK on this pole.
                                Dim rasshif2029 As String() = Form1.varAttributesBlPAM(7).TextString.Split("*")
                                If rasshif2029.Length > 2 Then
                                    ' Same zero-count rewrite as single-pole mode. For example,
                                    ' "A*B*3*шт." becomes "A*B*0*шт.".
                                    Form1.svoistva(11) = rasshif2029(0) & "*" & rasshif2029(1) & "*" & "0" & "*" & "шт."
                                    Form1.varAttributesBlPAM(7).TextString = Form1.svoistva(11)
                                    Form1.svoistva(30) = ""
                                    Form1.varAttributesBlPAM(17).TextString = Form1.svoistva(30)
                                    Form1.svoistva(29) = ""
                                    Form1.varAttributesBlPAM(16).TextString = ""

                                    ' The array columns follow the attributes, as in single-pole
                                    ' mode. No notification is shown per pole; one is shown after
                                    ' the loop.
                                    masBLOCK2023(Form1.kolBLOK, 7) = Form1.svoistva(11)
                                    masBLOCK2023(Form1.kolBLOK, 19) = Form1.svoistva(30)
                                    masBLOCK2023(Form1.kolBLOK, 18) = ""

                                End If
                            End If
                            If ComboBox5V.SelectedIndex = 0 Then
                                For Kolvo2 As Integer = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1 Step 1
                                    ' Each pole is matched on its own columns 2 and 3 instead of
                                    ' the form's ComboBox4V and ComboBox3V. This lets poles of
                                    ' different types pick different reference rows.
                                    If Первоначальная_База.DataGridView3.Item(1, Kolvo2).Value = masBLOCK2023(Form1.kolBLOK, 2) And Первоначальная_База.DataGridView3.Item(11, Kolvo2).Value = masBLOCK2023(Form1.kolBLOK, 3) Then
                                        '"3 параметры (Вид крепления, клеммы, количество крепления)"
                                        Dim raz() As String = Первоначальная_База.DataGridView3.Item(12, Kolvo2).Value.ToString().Split("^"c) '"вид крепления"
                                        Dim raz1() As String = Первоначальная_База.DataGridView3.Item(4, Kolvo2).Value.ToString().Split("^"c) '"клеммовое"
                                        Dim raz2() As String = Первоначальная_База.DataGridView3.Item(5, Kolvo2).Value.ToString().Split("^"c) '"коллич"
                                        Dim TotS As String = raz1(0) & "*" & raz2(0) & "*" & "шт." & "*" & raz(0)
                                        ' Column 5 of the pole record is passed to SPEC in the
                                        ' second argument.
                                        Dim Komm As String = masBLOCK2023(Form1.kolBLOK, 5)
                                        ' No DataGridView1 names are gathered in batch mode, so an
                                        ' empty third argument goes to SPEC.
                                        Dim NameSv As String = ""
                                        Dim Comment1 As String = ""
                                        Dim dlina As Integer = 0
                                        Try
                                            Dim raz3() As String = raz(0).Split("*"c)
                                            ' Same rounding as elsewhere, for example 8 "*" fields
                                            ' giving 3.
                                            dlina = raz3.Length / 3
                                        Catch ex As Exception

                                        End Try
                                        If raz.Length < 6 Then '"Ответвление изолированным проводом"

                                        Else
                                            If raz(5) <> "" Then
                                                Dim sravnenie = raz(5).Split("*"c)
                                                ' Same rule as single-pole mode: the raw text when
                                                ' the part count equals dlina + 1, otherwise with a
                                                ' leading "*".
                                                If (dlina + 1) <> sravnenie.Length Then
                                                    Comment1 = "*" & raz(5)
                                                Else
                                                    Comment1 = raz(5)
                                                End If
                                            End If
                                        End If
                                        ' The batch argument order (TotS, Komm, NameSv, Comment1)
                                        ' differs from the single-pole call.
                                        SPEC(TotS, Komm, NameSv, Comment1)
                                        ' Attribute 7 and column 7 both receive the rebuilt TotS.
                                        Form1.varAttributesBlPAM(7).TextString = TotS
                                        Form1.svoistva(30) = Comment1
                                        Form1.varAttributesBlPAM(17).TextString = Form1.svoistva(30)
                                        Try
                                            If raz.Length > 4 Then
                                                ' raz(4) is copied only when column 12 had at least
                                                ' five "^" fields.
                                                Form1.svoistva(29) = raz(4)
                                            Else
                                                Form1.svoistva(29) = ""
                                            End If
                                        Catch ex As Exception
                                        End Try
                                        Form1.varAttributesBlPAM(16).TextString = Form1.svoistva(29)
                                        masBLOCK2023(Form1.kolBLOK, 7) = TotS
                                        masBLOCK2023(Form1.kolBLOK, 18) = Form1.svoistva(29)
                                        masBLOCK2023(Form1.kolBLOK, 19) = Comment1
                                        ' Only the first matching row is used. A pole with no
                                        ' match keeps its old specification.
                                        Exit For
                                    End If
                                Next
                            End If
                        End If
                        ' Dynamic flavour in batch mode. Only the array and dynamic property 5
                        ' change, and SOHRAN2023 saves each pole.
                        If Form1.koffBL = 50 Then
                            ' Column 13 records the chosen index for every pole.
                            masBLOCK2023(Form1.kolBLOK, 13) = CStr(ComboBox5V.SelectedIndex)
                            '"Добавление Спецификации"
                            If ComboBox5V.SelectedIndex = 1 Then
                                Try
                                    ' Column 7 is reduced to a zero count when it has more than
                                    ' two "*" fields.
                                    Dim rasshif2029 As String() = masBLOCK2023(Form1.kolBLOK, 7).Split("*")
                                    If rasshif2029.Length > 2 Then
                                        Form1.svoistva(11) = rasshif2029(0) & "*" & rasshif2029(1) & "*" & "0" & "*" & "шт."
                                        masBLOCK2023(Form1.kolBLOK, 7) = Form1.svoistva(11)
                                        Form1.svoistva(30) = ""
                                        masBLOCK2023(Form1.kolBLOK, 19) = Form1.svoistva(30)
                                        Form1.svoistva(29) = ""
                                        masBLOCK2023(Form1.kolBLOK, 18) = ""
                                    End If
                                Catch ex As Exception
                                End Try
                                Try '"Замена конструктива (динамические блоки)"
                                    ' Loads this pole's dynamic-property collection from column 53
                                    ' before property 5 is changed. Without it, the previous
                                    ' pole's collection would be changed.
                                    Form1.vardynamicblockpropertiesBlPAM = masBLOCK2023(Form1.kolBLOK, 53)
                                    Dim raz2029 As String = masBLOCK2023(Form1.kolBLOK, 26)
                                    ' Same forward table as single-pole mode; values not listed
                                    ' pass through.
                                    If raz2029 = "1. Стойка" Then raz2029 = "12. Существующая стойка"
                                    If raz2029 = "8. Стойка (выноска)" Then raz2029 = "15. Существующая стойка (выноска)"
                                    If raz2029 = "2. Стойка + 1 подкос" Then raz2029 = "13. Существующая стойка + 1 подкос"
                                    If raz2029 = "9. Стойка + 1 подкос (выноска)" Then raz2029 = "16. Существующая стойка + 1 подкос (выноска)"
                                    If raz2029 = "3. Стойка + 2 подкоса" Then raz2029 = "14. Существующая стойка + 2 подкоса"
                                    If raz2029 = "10. Стойка + 2 подкоса (выноска)" Then raz2029 = "17. Существующая стойка + 2 подкоса (выноска)"
                                    If raz2029 = "5. Стойка (только опора)" Then raz2029 = "18. Существующая стойка (только опора)"
                                    If raz2029 = "6. Стойка + 1 подкос (только опора)" Then raz2029 = "19. Существующая стойка + 1 подкос (только опора)"
                                    If raz2029 = "7. Стойка + 2 подкоса (только опора)" Then raz2029 = "20. Существующая стойка + 2 подкоса (только опора)"
                                    Form1.vardynamicblockpropertiesBlPAM(5).value = raz2029
                                    masBLOCK2023(Form1.kolBLOK, 26) = raz2029
                                Catch ex As Exception

                                End Try
                            End If
                            ' Index 0 rebuilds the specification and then applies the reverse
                            ' construction table.
                            If ComboBox5V.SelectedIndex = 0 Then
                                Try '"Добавление Спецификации"
                                    For Kolvo2 As Integer = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1 Step 1
                                        ' Matched on the pole's own columns 2 and 3, with the
                                        ' first matching row winning.
                                        If Первоначальная_База.DataGridView3.Item(1, Kolvo2).Value = masBLOCK2023(Form1.kolBLOK, 2) And Первоначальная_База.DataGridView3.Item(11, Kolvo2).Value = masBLOCK2023(Form1.kolBLOK, 3) Then
                                            '"3 параметры (Вид крепления, клеммы, количество крепления)"
                                            Dim raz() As String = Первоначальная_База.DataGridView3.Item(12, Kolvo2).Value.ToString().Split("^"c) '"вид крепления"
                                            Dim raz1() As String = Первоначальная_База.DataGridView3.Item(4, Kolvo2).Value.ToString().Split("^"c) '"клеммовое"
                                            Dim raz2() As String = Первоначальная_База.DataGridView3.Item(5, Kolvo2).Value.ToString().Split("^"c) '"коллич"
                                            ' Only column 7 of the array receives the rebuilt
                                            ' specification here.
                                            Dim TotS As String = raz1(0) & "*" & raz2(0) & "*" & "шт." & "*" & raz(0)
                                            Dim Komm As String = masBLOCK2023(Form1.kolBLOK, 5)
                                            Dim NameSv As String = ""
                                            Dim Comment1 As String = ""
                                            Dim dlina As Integer = 0
                                            Try
                                                Dim raz3() As String = raz(0).Split("*"c)
                                                ' Integer rounding as in the other branches.
                                                dlina = raz3.Length / 3
                                            Catch ex As Exception

                                            End Try
                                            If raz.Length < 6 Then '"Ответвление изолированным проводом"

                                            Else
                                                If raz(5) <> "" Then
                                                    Dim sravnenie = raz(5).Split("*"c)
                                                    If (dlina + 1) <> sravnenie.Length Then
                                                        Comment1 = "*" & raz(5)
                                                    Else
                                                        Comment1 = raz(5)
                                                    End If
                                                End If
                                            End If
                                            ' Same batch argument order as the attribute branch:
                                            ' Komm second, empty names third.
                                            SPEC(TotS, Komm, NameSv, Comment1)
                                            masBLOCK2023(Form1.kolBLOK, 7) = TotS
                                            Try
                                                If raz.Length > 4 Then
                                                    Form1.svoistva(29) = raz(4)
                                                Else
                                                    Form1.svoistva(29) = ""
                                                End If
                                            Catch ex As Exception
                                            End Try
                                            ' Column 18 gets raz(4) or an empty string, and column
                                            ' 19 gets Comment1.
                                            masBLOCK2023(Form1.kolBLOK, 18) = Form1.svoistva(29)
                                            masBLOCK2023(Form1.kolBLOK, 19) = Comment1
                                            Exit For
                                        End If
                                    Next
                                Catch ex As Exception
                                End Try
                                Try '"Замена конструктива (динамические блоки)"
                                    ' The collection is loaded again, since the specification step
                                    ' above may have run with a different collection in Form1.
                                    Form1.vardynamicblockpropertiesBlPAM = masBLOCK2023(Form1.kolBLOK, 53)
                                    Dim raz2029 As String = masBLOCK2023(Form1.kolBLOK, 26)
                                    ' Reverse table, turning existing-post types 12 to 20 back
                                    ' into types 1 to 3 and 5 to 10.
                                    If raz2029 = "12. Существующая стойка" Then raz2029 = "1. Стойка"
                                    If raz2029 = "15. Существующая стойка (выноска)" Then raz2029 = "8. Стойка (выноска)"
                                    If raz2029 = "13. Существующая стойка + 1 подкос" Then raz2029 = "2. Стойка + 1 подкос"
                                    If raz2029 = "16. Существующая стойка + 1 подкос (выноска)" Then raz2029 = "9. Стойка + 1 подкос (выноска)"
                                    If raz2029 = "14. Существующая стойка + 2 подкоса" Then raz2029 = "3. Стойка + 2 подкоса"
                                    If raz2029 = "17. Существующая стойка + 2 подкоса (выноска)" Then raz2029 = "10. Стойка + 2 подкоса (выноска)"
                                    If raz2029 = "18. Существующая стойка (только опора)" Then raz2029 = "5. Стойка (только опора)"
                                    If raz2029 = "19. Существующая стойка + 1 подкос (только опора)" Then raz2029 = "6. Стойка + 1 подкос (только опора)"
                                    If raz2029 = "20. Существующая стойка + 2 подкоса (только опора)" Then raz2029 = "7. Стойка + 2 подкоса (только опора)"
                                    Form1.vardynamicblockpropertiesBlPAM(5).value = raz2029
                                    masBLOCK2023(Form1.kolBLOK, 26) = raz2029
                                Catch ex As Exception

                                End Try
                            End If
                            ' Each dynamic pole is saved inside the loop, after its columns 7, 13,
                            ' 18, 19 and 26 have been updated.
                            Call SOHRAN2023(Form1.BlockPAM, Form1.kolBLOK)
                        End If
                        ' Every pole's block is refreshed, whatever its koffBL flavour.
                        Form1.BlockPAM.Update()
                    Next Kolkan
                    ' One notification for the whole batch, shown only for index 0 or 1. It
                    ' appears even if no reference row matched.
                    If ComboBox5V.SelectedIndex = 1 Or ComboBox5V.SelectedIndex = 0 Then
                        Try
                            NI.Text = My.Application.Info.Title
                            NI.BalloonTipTitle = "Примечание:"
                            NI.BalloonTipIcon = ToolTipIcon.Info
                            NI.Icon = Me.Icon
                            NI.BalloonTipText = "Спецификация опоры изменилась!!!"
                            NI.Visible = True
                            NI.ShowBalloonTip(2)
                        Catch ex As Exception
                        End Try
                    End If
                    ' Leaves Form1.kolBLOK at 2 whatever Kolvl was. Unless something else sets it
                    ' back to 1, the next change event takes the batch branch again.
                    Form1.kolBLOK = 2
                    ' The bar is hidden and reset only after every pole has been handled.
                    ProgressBar1.Visible = False
                    ProgressBar1.Value = 0
                End If
            End If
        Catch ex As Exception
            ' Hides and resets the progress bar when an unhandled step ends the handler early.
            ' Poles already processed keep their changes.
            ProgressBar1.Visible = False
            ProgressBar1.Value = 0
        End Try
    End Sub

End Class

' Adds one or more subscriber branch blocks to the pole open in the editor, for either of two pole
' block kinds. Each branch is recorded in the drawing, in DataGridView5 and, for the 2023 block,
' in Form1.masBLOCK2023. A click runs up to two stages. The first inserts a fresh branch block and
' fills its geometry, attributes and specification; it runs only when no DataGridView5 row already
' matches the chosen phase kind. The second copies that block, or the existing matching one, once
' per remaining requested branch, along with its grid row. Branch ends come from points the user
' picks or, in automatic mode, from a fixed span length and the first direction not within a set
' angle of any direction already used at the pole. Both stages share massvstavOPORA and vibor2 as
' the list of occupied directions, plus the Form1 fields Nomotv, Obhandle, Marca, Magis and Linia;
' every early stop jumps to Zavershenie, which clears koff.
Imports System.Runtime.InteropServices
Imports Newtonsoft.Json
Imports Microsoft.Win32
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Partial Public Class Редактор_опоры
    Inherits Form

    ''' <summary>
    ''' Click handler for the branch command. ToolStripComboBox4 picks three-phase (index 0) or
    ''' single-phase, ToolStripComboBox5 picks manual (index 0) or automatic (index 1) placement,
    ''' and ToolStripComboBox3 holds how many branches to add in this click. Almost every step sits
    ''' in its own empty Try/Catch, so a failing step is skipped and the code after it still runs
    ''' with whatever values were set before the failure.
    ''' </summary>
    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        Try
            Dim t = 0
            ' FunCADprov receives t, and when t comes back as 1 the handler returns at once,
            ' before the question is shown and before koff is touched.
            FunCADprov(t)
            If t = 1 Then
                Exit Sub
            End If
            Dim Message0 As String = "ДОБАВИТЬ абонентское ответвление?"
            Dim Style0 As MsgBoxStyle = MsgBoxStyle.YesNoCancel
            Dim Title0 As String = "Сообщение"
            Dim Response0 As MsgBoxResult = MsgBox(Message0, Style0 + MsgBoxStyle.Question + TopMostMsg, Title0)
            ' Only Yes goes on; No, Cancel and the other listed results all leave through
            ' Zavershenie, which resets koff to 0.
            If Response0 = MsgBoxResult.No Or Response0 = MsgBoxResult.Cancel Or Response0 = MsgBoxResult.Abort Or Response0 = MsgBoxResult.Ignore Then
                GoTo Zavershenie
            End If
            ' massvstavOPORA collects directions in radians that are already in use at the pole,
            ' and vibor2 is both the count of filled slots and the index of the next free one. An
            ' upper bound of 100 gives 101 slots, which must hold the parent span, the back span,
            ' every listed branch and every branch added in this click.
            Dim massvstavOPORA(100)
            ' vibor0 = 1 means a template block exists and the second stage will run; vibor1 is
            ' the template's grid row; chechvibor is the first loop index of the second stage, 0
            ' when the template was already on the pole and 1 when the first stage made it.
            Dim vibor2 As Integer = 0
            Dim vibor0 As Integer = 0
            Dim vibor1 As Integer = 0
            Dim chechvibor As Integer = 0
            ' tipizmerenie1 holds the template block object that the second stage copies.
            Dim tipizmerenie1 = Nothing
            ' Looks for an existing branch of the chosen kind by comparing the text of
            ' ToolStripComboBox4 with column 1 of each row, where the first stage writes
            ' phase-kind texts. The first match becomes the template, so the first stage is
            ' skipped and every requested branch becomes a copy of that block and its row.
            For i = 0 To DataGridView5.RowCount - 1
                If ToolStripComboBox4.Text = DataGridView5.Rows(i).Cells(1).Value Then
                    ' Column 2 holds the branch block's handle; HandleToObject turns it back into
                    ' the drawing object.
                    Dim Id = Activdoc.HandleToObject(DataGridView5.Rows(i).Cells(2).Value)
                    tipizmerenie1 = Id
                    vibor0 = 1
                    vibor1 = i
                    Exit For
                End If
            Next
            ' The next branch number is one past the rows already listed: 3 rows give 4.
            Form1.Nomotv = DataGridView5.RowCount + 1
            ' The 2023 pole block is handled here and the other supported block kind further down;
            ' for any other block name neither branch runs and only the final reset of Nomotv and
            ' Obhandle happens.
            If ImaBlocka = "Блок_ЛЭП_ПРО_Опора2023" Then

                Activdoc.Layers.item("Блок_атрибут").Lock = False

                Try
                    ' First stage: no template exists, so a new block is inserted and built from
                    ' scratch.
                    If vibor0 = 0 Then
                        Dim tipizmerenie = Nothing
                        ' Form1.TextBox1 receives the text of whichever label is current, Label10
                        ' while Panel2 is visible and Label11 otherwise, before Form1's routines
                        ' are called.
                        If Panel2.Visible = True Then
                            Form1.TextBox1.Text = Label10.Text
                        Else
                            Form1.TextBox1.Text = Label11.Text
                        End If
                        Try
                            ' With the span limit switched on (ComboBox7 not at index 0), or in
                            ' automatic mode, a zero limit stops the command. Automatic mode uses
                            ' this value as the branch length even with the limit switched off,
                            ' and a limit of 0 would give a zero-length branch.
                            If Form1.ComboBox7.SelectedIndex <> 0 Or ToolStripComboBox5.SelectedIndex = 1 Then
                                If Form1.DLINAPROLET(11) = 0 Then
                                    MsgBox("Установите длину пролёта до абонента или уберите ограничение !!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Ошибка")
                                    GoTo Zavershenie
                                End If
                            End If
                        Catch ex As Exception
                        End Try
                        ' koff is 1 while this stage builds the branch and set back to 0 when it
                        ' ends; Zavershenie also clears it on every early exit.
                        koff = 1
                        Try 'перебор блоков далее
                            ' In manual mode Form1.FunActiv runs before the user picks points; in
                            ' automatic mode the directions already taken at the pole are gathered
                            ' into massvstavOPORA instead.
                            If ToolStripComboBox5.SelectedIndex = 0 Then
                                Form1.FunActiv()
                            End If
                            If ToolStripComboBox5.SelectedIndex = 1 Then 'авто
                                ' Slot 0 gets param1 as it stands, treated as an angle; the next
                                ' slot gets the direction of the span on the BlockPAM1 side.
                                massvstavOPORA(vibor2) = param1
                                vibor2 = vibor2 + 1
                                Dim Poin0(2), Poin00(2) As Double
                                ' The span's far end is BlockPAM1's insertion point shifted by
                                ' dynamic properties 61 and 62, which therefore hold the span's X
                                ' and Y offsets. Example: insertion point (100, 50) with offsets
                                ' 30 and −40 gives (130, 10).
                                Poin0 = BlockPAM1.InsertionPoint

                                Poin00(0) = vardynamicblockpropertiesBlPAM1(61).value + Poin0(0)
                                Poin00(1) = vardynamicblockpropertiesBlPAM1(62).value + Poin0(1)
                                Poin00(2) = 0
                                Dim Napravl0 As Double = 0
                                ' With the NanoCAD program ID the angle is read from a temporary
                                ' line that is drawn and deleted straight away; otherwise
                                ' Utility.AngleFromXAxis returns it directly. If the
                                ' temporary-line route fails, the error is ignored and Napravl0
                                ' keeps its previous value, here 0.
                                If Form1.progIDstr = "NanoCAD.Application" Then
                                    Try
                                        Dim atr0 = Activdoc.ModelSpace.AddLine(Poin0, Poin00)
                                        Napravl0 = atr0.Angle
                                        atr0.delete()
                                    Catch ex As Exception
                                    End Try
                                Else
                                    Napravl0 = Activdoc.Utility.AngleFromXAxis(Poin0, Poin00)
                                End If
                                ' The span is seen from the other pole, so the stored direction is
                                ' turned by π to point back along it. The result stays in [0, 2π).
                                ' Example: 3.64 becomes 0.50 and 0.50 becomes 3.64.
                                If Napravl0 > Math.PI Then
                                    massvstavOPORA(vibor2) = Napravl0 - Math.PI
                                Else
                                    massvstavOPORA(vibor2) = Math.PI + Napravl0
                                End If
                                vibor2 = vibor2 + 1

                                ' Each listed branch adds its own direction, measured from its
                                ' insertion point to the end given by its properties 61 and 62,
                                ' and column 8 is refreshed with that distance in drawing units
                                ' with two decimals, so offsets 30 and 40 show as 50.00. A row
                                ' whose handle no longer resolves throws, and the catch below ends
                                ' the collection at that row.
                                For i = 0 To DataGridView5.RowCount - 1
                                    Dim Id = Activdoc.HandleToObject(DataGridView5.Rows(i).Cells(2).Value)
                                    Dim maker7 = Id.GetDynamicBlockProperties
                                    Poin0 = Id.InsertionPoint
                                    Poin00(0) = maker7(61).value + Poin0(0)
                                    Poin00(1) = maker7(62).value + Poin0(1)
                                    Poin00(2) = 0
                                    If Form1.progIDstr = "NanoCAD.Application" Then
                                        Try
                                            Dim atr0 = Activdoc.ModelSpace.AddLine(Poin0, Poin00)
                                            Napravl0 = atr0.Angle
                                            atr0.delete()
                                        Catch ex As Exception
                                        End Try
                                    Else
                                        Napravl0 = Activdoc.Utility.AngleFromXAxis(Poin0, Poin00)
                                    End If
                                    ' Branch directions are stored as measured from the branch's
                                    ' own insertion point, without the π turn applied to the back
                                    ' span.
                                    massvstavOPORA(vibor2) = Napravl0
                                    DataGridView5.Rows(i).Cells(8).Value = Format(Math.Sqrt((Poin0(0) - Poin00(0)) ^ 2 + (Poin0(1) - Poin00(1)) ^ 2), "0.00")
                                    vibor2 = vibor2 + 1
                                Next
                            End If
                        Catch ex As Exception
                        End Try

                        Try
                            Dim Mashtab As Double = 0
                            Dim Napravl As Double = 0

                            Dim Poin1(2), Poin2(2) As Double

                            Try
                                ' Every branch starts at the parent pole's insertion point Poin2;
                                ' Poin1 becomes its far end.
                                Poin2 = BlockPAM.InsertionPoint
                                If ToolStripComboBox5.SelectedIndex = 0 Then
                                    ' Manual mode: GetPoint draws a rubber band from Poin2 and
                                    ' waits for a pick. Any error raised while picking or
                                    ' measuring lands in the catch below, which shows a "point not
                                    ' specified" toast and stops the command.
                                    Poin1 = Activdoc.Utility.GetPoint(Poin2, "Укажите точку подключения абонента №" & 1)

                                    If Form1.progIDstr = "NanoCAD.Application" Then
                                        Try
                                            Dim atr = Activdoc.ModelSpace.AddLine(Poin2, Poin1)
                                            Napravl = atr.Angle
                                            atr.delete()

                                        Catch ex As Exception
                                        End Try
                                    Else
                                        Napravl = Activdoc.Utility.AngleFromXAxis(Poin2, Poin1)
                                    End If
                                    ' Mashtab is the picked distance in drawing units; from here
                                    ' on it is the branch length.
                                    Mashtab = Math.Sqrt((Poin2(0) - Poin1(0)) * (Poin2(0) - Poin1(0)) + (Poin2(1) - Poin1(1)) * (Poin2(1) - Poin1(1)))
                                    ' A non-zero DLINAPROLET(11) caps the span: multiplied by
                                    ' Form1.MASHTAB it gives the limit in drawing units, and a
                                    ' longer pick is shortened along the same direction. Example:
                                    ' limit 25, MASHTAB 2 and a pick 80 units east of (10, 10)
                                    ' give Mashtab 50 and Poin1 (60, 10). Shorter picks are kept
                                    ' as they are.
                                    If Form1.DLINAPROLET(11) <> 0 Then
                                        If Form1.DLINAPROLET(11) * Form1.MASHTAB < Mashtab Then
                                            Mashtab = Form1.DLINAPROLET(11) * Form1.MASHTAB
                                            Poin1 = {Poin2(0) + Mashtab * Math.Cos(Napravl), Poin2(1) + Mashtab * Math.Sin(Napravl), 0}
                                        End If
                                    End If

                                End If
                                ' Automatic mode: the span is always the limit times MASHTAB, and
                                ' the direction search starts from angle 0, the positive X axis.
                                If ToolStripComboBox5.SelectedIndex = 1 Then
                                    Mashtab = Form1.DLINAPROLET(11) * Form1.MASHTAB
                                    ' L1 is both the search step and the minimum gap kept to every
                                    ' occupied direction. It starts at π/4 and drops to π/6 for a
                                    ' second, finer sweep.
                                    Dim L1 As Double = Math.PI / 4

' GoTo Line0 jumps back here after every shift, so the new candidate is checked against the full
' list again.
Line0:
                                    ' A candidate within L1 of an occupied direction moves on by
                                    ' L1. The second test catches an occupied angle just below 2π
                                    ' against a candidate just above 0: occupied 6.2 and candidate
                                    ' 0 give 2π − 6.2 + 0 ≈ 0.08, under π/4. Example: occupied
                                    ' {0.1, 3.2} move the candidate from 0 to π/4 (0.685 from 0.1,
                                    ' still too close) and then to π/2, which clears both and is
                                    ' accepted.
                                    For i = 0 To vibor2 - 1
                                        If Math.Abs(massvstavOPORA(i) - Napravl) < L1 Or (2 * Math.PI - massvstavOPORA(i) + Napravl) < L1 Then
                                            Napravl = Napravl + L1
                                            ' Reaching a full turn means no gap of width L1 was
                                            ' found. The first time, the sweep restarts at 0 with
                                            ' the narrower π/6 step; if that sweep also reaches
                                            ' 2π, the user is told to draw the branch by hand and
                                            ' the command stops.
                                            If Napravl >= 2 * Math.PI Then

                                                If L1 = Math.PI / 6 Then
                                                    MsgBox("Постройте ответвление вручную!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Ошибка")
                                                    GoTo Zavershenie
                                                End If
                                                L1 = Math.PI / 6
                                                Napravl = 0
                                            End If
                                            ' Restarting from the first entry after each shift
                                            ' makes sure a shifted candidate that lands near an
                                            ' angle checked earlier is still rejected.
                                            GoTo Line0

                                        End If
                                    Next
                                    ' The far end follows from the chosen direction and span:
                                    ' Poin2 (0, 0), span 40 and direction π/2 give Poin1 (0, 40),
                                    ' up to rounding.
                                    Poin1(0) = Poin2(0) + Mashtab * Math.Cos(Napravl)
                                    Poin1(1) = Poin2(1) + Mashtab * Math.Sin(Napravl)
                                End If
                            Catch ex As Exception
                                Try
                                    ' rng.Next(2000, 2000) always returns 2000 because both bounds
                                    ' are equal, so the toast always gets 2000 and rng.Next(100,
                                    ' 100) always sets a height of 100.
                                    Dim Toast0 = New ToastForm(rng.Next(2000, 2000), "Не указана точка!!!")
                                    Toast0.Height = rng.Next(100, 100)
                                    Toast0.Show()
                                Catch
                                End Try
                                GoTo Zavershenie
                            End Try
                            ' Magis is rebuilt from column 5 of the parent's record, a list split
                            ' by ";". Each part containing "х(" keeps only what follows it:
                            ' everything before "х(" is removed, then "х(" and every ")" are
                            ' dropped. Example: "A 3х(50);B" becomes "50;B". An empty column gives
                            ' an empty Magis.
                            Dim slovoprov = Form1.masBLOCK2023(500, 5)
                            Try
                                Dim Slovo As String() = slovoprov.Split(";")
                                For i = 0 To Slovo.Length - 1
                                    If Slovo(i).Contains("х(") Then
                                        Dim index As Integer = Slovo(i).IndexOf("х(")
                                        Slovo(i) = Slovo(i).Remove(0, index).Replace("х(", "").Replace(")", "")
                                    End If
                                Next
                                ' The parts are joined again with ";" in their original order,
                                ' empty parts included, so the Linia-th entry can later be picked
                                ' by position.
                                slovoprov = ""
                                For i = 0 To Slovo.Length - 1
                                    If i = 0 Then
                                        slovoprov = Slovo(i)
                                    Else
                                        slovoprov = slovoprov & ";" & Slovo(i)
                                    End If
                                Next
                            Catch ex As Exception

                            End Try
                            ' Magis is reused below for the phase argument of SPECotv and SPECdop,
                            ' for record column 37 and for grid column 12.
                            Form1.Magis = slovoprov
                            Dim volo1001 As String = ""
                            Dim volo1 As String = ""
                            ' stroka is the parent's pole type from record column 3; the catalogue
                            ' lookup below compares it with catalogue column 11.
                            Dim stroka = Form1.masBLOCK2023(500, 3)

                            Try
                                Dim vaa0 = ComboBox1.Text
                                ' Finds the catalogue row for this pole type (cell 11) and the
                                ' chosen fitting set (cell 1). Cell 12 is split by "^". Part 2 is
                                ' required for a three-phase branch, part 1 for a single-phase
                                ' one. If either is missing or empty, the branch cannot be specified and the
                                ' command stops. If no row matches, volo1001 stays "" and the
                                ' checks are skipped.
                                For i = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1
                                    If Первоначальная_База.DataGridView3.Rows(i).Cells(11).Value = stroka Then
                                        If Первоначальная_База.DataGridView3.Rows(i).Cells(1).Value = vaa0 Then
                                            Dim mass2 = Первоначальная_База.DataGridView3.Rows(i).Cells(12).Value.ToString.Split("^")
                                            If ToolStripComboBox4.SelectedIndex = 0 Then
                                                If mass2.Length < 3 OrElse mass2(2) = "" OrElse mass2(2) = Nothing Then
                                                    MsgBox("Нельзя построить ответвление для данной марки опоры! Не заполнена спецификация", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Ошибка")
                                                    GoTo Zavershenie
                                                End If

                                            Else
                                                If mass2.Length < 2 OrElse mass2(1) = "" OrElse mass2(1) = Nothing Then
                                                    MsgBox("Нельзя построить ответвление для данной марки опоры! Не заполнена спецификация", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Ошибка")
                                                    GoTo Zavershenie
                                                End If

                                            End If
                                            ' SpecDopol gets catalogue columns 16 and 24 combined
                                            ' with +, which for two text cells joins them; the
                                            ' extra-item search later splits the result by "^".
                                            Form1.SpecDopol = Первоначальная_База.DataGridView3.Rows(i).Cells(16).Value + Первоначальная_База.DataGridView3.Rows(i).Cells(24).Value

                                            ' volo1001 keeps the whole "^"-separated specification
                                            ' cell. Its part 2 (three-phase) or part 1
                                            ' (single-phase) is later prefixed with load data and
                                            ' passed to SPECotv.
                                            volo1001 = Первоначальная_База.DataGridView3.Rows(i).Cells(12).Value
                                            volo1 = Первоначальная_База.DataGridView3.Rows(i).Cells(19).Value
                                            Exit For
                                        End If
                                    End If
                                Next
                            Catch ex As Exception

                            End Try
                            Try
                                ' Column 7 of the parent record, unless it is "" or "0", is split
                                ' by "*" into marcaOPOR and zavodOPOR. A value without "*" throws
                                ' on the second part after marcaOPOR has been set, leaving
                                ' zavodOPOR unchanged.
                                Dim perem = Form1.masBLOCK2023(500, 7)
                                If perem <> "" And perem <> "0" Then
                                    Dim DLINAPROLET = perem.Split("*")
                                    Form1.marcaOPOR = DLINAPROLET(0)
                                    Form1.zavodOPOR = DLINAPROLET(1)

                                End If
                            Catch ex As Exception
                            End Try
                            ' The branch is another instance of the same 2023 block, inserted at
                            ' the parent's point with unit scale and zero rotation; its shape is
                            ' then set through its dynamic properties and attributes.
                            tipizmerenie = Activdoc.ModelSpace.InsertBlock(Poin2, "Блок_ЛЭП_ПРО_Опора2023", 1, 1, 1, 0)

                            ' Attributes and dynamic properties are read once as arrays and
                            ' addressed by position, so every index used below depends on the
                            ' order of the block definition.
                            Dim varAttributesOTV = tipizmerenie.GetAttributes
                            Dim vardynamicblockpropertiesOTV = tipizmerenie.GetDynamicBlockProperties

                            Poin1(2) = 0
                            Poin2(2) = 0
                            ' Obhandle carries the new block's handle into the record and into the
                            ' parent's handle list.
                            Form1.Obhandle = tipizmerenie.Handle
                            Try
                                ' Column 23 of the parent record is a "^"-joined list of its
                                ' branch handles, where "0" or "" means none yet. Example: ""
                                ' becomes "H1", then "H1" becomes "H1^H2". The list reaches the
                                ' drawing when SOHRAN2023 saves row 500 after the branch is
                                ' finished.
                                If Form1.masBLOCK2023(500, 23) = "0" Or Form1.masBLOCK2023(500, 23) = "" Then
                                    Form1.masBLOCK2023(500, 23) = Form1.Obhandle
                                Else
                                    Form1.masBLOCK2023(500, 23) = Form1.masBLOCK2023(500, 23) & "^" & Form1.Obhandle
                                End If
                            Catch ex As Exception
                            End Try
                            ' KONEC receives the far end, the start point and the new block's
                            ' dynamic properties.
                            Form1.KONEC(Poin1, Poin2, vardynamicblockpropertiesOTV)
                            ' Property 51 first takes the parent's value and is overwritten below
                            ' with VIDPROVO; if reading column 9 fails, the parent's value stays.
                            vardynamicblockpropertiesOTV(51).value = vardynamicblockpropertiesBlPAM(51).value

                            ' Property 5 starts as the plain branch state text; the leader option
                            ' below may replace it, and the final text is also stored in record
                            ' column 26.
                            vardynamicblockpropertiesOTV(5).value = "4. Ответвление"

                            ' POVOROTPROV receives the branch direction in radians and the new
                            ' block's attributes.
                            Form1.POVOROTPROV(Napravl, varAttributesOTV)
                            tipizmerenie.Layer = BlockPAM.Layer
                            Try
                                BlockPAM1.TrueColor = BlockPAM.TrueColor

                            Catch ex As Exception
                            End Try
                            Try
                                ' A parent marked "Высокое напряжение" gets a branch marked
                                ' "Низкое напряжение"; any other value of column 9 passes through
                                ' unchanged.
                                Form1.VIDPROVO = Form1.masBLOCK2023(500, 9)
                                If Form1.VIDPROVO = "Высокое напряжение" Then
                                    Form1.VIDPROVO = "Низкое напряжение"
                                End If
                                vardynamicblockpropertiesOTV(51).value = Form1.VIDPROVO
                            Catch ex As Exception
                            End Try
                            ' The default cable mark depends only on the phase choice: the 4х16
                            ' mark for three-phase, the 2х16 mark for single-phase. It goes to
                            ' attributes 2, 3 and 7, to record columns 4 and 5 and to grid column
                            ' 11.
                            If ToolStripComboBox4.SelectedIndex = 0 Then
                                Form1.Marca = "TELREVAN-4 4х16"
                            Else
                                Form1.Marca = "TELREVAN-4 2х16"
                            End If
                            Dim NomotvINT As String = ""

                            Try

                                ' NomotvINT is the pole number taken from this form's TextBox1. A
                                ' single digit run is used alone; otherwise the text from the
                                ' first digit run to the end is kept. Examples: "Оп. 12" gives
                                ' "12" and "12/3" gives "12/3". Text without digits makes words(0)
                                ' throw, and NomotvINT stays "".
                                If TextBox1.Text <> "" Then

                                    Dim slova As String = TextBox1.Text
                                    ' The escaped bracket matches a literal "[", so "5[2" counts
                                    ' as one match; other separators split the number into several
                                    ' matches.
                                    Dim words() As String = (From m As Match In Regex.Matches(slova, "[0-9]+(\[0-9]+)?") Select m.Value).ToArray()
                                    If words.Length = 1 Then
                                        NomotvINT = words(0)
                                    Else
                                        NomotvINT = slova.Substring(slova.IndexOf(words(0)), slova.Length - slova.IndexOf(words(0)))
                                    End If
                                End If
                            Catch ex As Exception

                            End Try
                            ' The block stays hidden while it is filled and is shown only after
                            ' SOHRAN2023 has written its record.
                            tipizmerenie.Visible = False
                            ' Row 201 of masBLOCK2023 is the branch's record and row 500 the
                            ' parent's. Columns 0, 2, 3, 10 and 13 are inherited, 4 and 5 get the
                            ' cable mark, 8 the handle and 9 the voltage text.
                            Form1.masBLOCK2023(201, 0) = Form1.masBLOCK2023(500, 0)
                            ' The branch number joins the pole number and Nomotv: pole "12" and
                            ' Nomotv 4 give "12-4"; without a pole number it is "-4".
                            Form1.masBLOCK2023(201, 1) = NomotvINT & "-" & Form1.Nomotv
                            Form1.masBLOCK2023(201, 2) = Form1.masBLOCK2023(500, 2)
                            Form1.masBLOCK2023(201, 3) = Form1.masBLOCK2023(500, 3)
                            Form1.masBLOCK2023(201, 4) = Form1.Marca
                            Form1.masBLOCK2023(201, 5) = Form1.Marca
                            Form1.masBLOCK2023(201, 6) = "Ответвительная линия"
                            Form1.masBLOCK2023(201, 7) = ""
                            Form1.masBLOCK2023(201, 8) = Form1.Obhandle
                            Form1.masBLOCK2023(201, 9) = Form1.VIDPROVO
                            Form1.masBLOCK2023(201, 10) = Form1.masBLOCK2023(500, 10)
                            Form1.masBLOCK2023(201, 11) = "Нет"
                            Form1.masBLOCK2023(201, 12) = ""
                            Form1.masBLOCK2023(201, 13) = Form1.masBLOCK2023(500, 13)
                            Dim pppp = "4. Ответвление"
                            ' nastrBLOCK2023 is a "^"-separated settings string read by position.
                            ' Part 14 "1" enables cable labels, part 16 "1" with part 18 "0" or
                            ' "1" puts the label in attribute 7 or 2, part 15 "1" adds a leader,
                            ' 17 is the label height, and parts 19 and 20 switch on and size the
                            ' subscriber number. A string with too few parts throws, and the rest
                            ' of this block is skipped.
                            Dim MassVinos = Form1.nastrBLOCK2023.Split("^")
                            Try
                                varAttributesOTV(7).TextString = Form1.Marca
                                varAttributesOTV(2).TextString = Form1.Marca
                                varAttributesOTV(3).TextString = Form1.Marca
                                If MassVinos(14) = "1" Then
                                    If MassVinos(16) = "1" And MassVinos(18) = "0" Then
                                        ' CDbl reads the height with the current culture, so the
                                        ' setting must use that culture's decimal separator.
                                        varAttributesOTV(7).Height = CDbl(MassVinos(17))
                                        Try
                                            If MassVinos(14) = "1" And MassVinos(16) = "1" Then
                                                ' Labels follow the branch direction but are turned
                                                ' by −π when it lies in (π/2, 3π/2], so text never
                                                ' reads upside down. Example: direction 2.5 gives a
                                                ' rotation of 2.5 − π ≈ −0.64, while direction 1.0
                                                ' stays 1.0.
                                                varAttributesOTV(7).Rotation = Napravl
                                                If Napravl > Math.PI / 2 And Napravl <= 3 * Math.PI / 2 Then

                                                    varAttributesOTV(7).Rotation = varAttributesOTV(7).Rotation - Math.PI
                                                End If

                                            End If
                                        Catch ex As Exception
                                        End Try
                                    End If

                                    ' With part 18 "1" the label goes to attribute 2 instead of 7,
                                    ' with the same height and rotation rule.
                                    If MassVinos(16) = "1" And MassVinos(18) = "1" Then
                                        varAttributesOTV(2).Height = CDbl(MassVinos(17))
                                        Try
                                            If MassVinos(14) = "1" And MassVinos(16) = "1" Then
                                                varAttributesOTV(2).Rotation = Napravl
                                                If Napravl > Math.PI / 2 And Napravl <= 3 * Math.PI / 2 Then
                                                    varAttributesOTV(2).Rotation = varAttributesOTV(2).Rotation - Math.PI
                                                End If
                                            End If
                                        Catch ex As Exception
                                        End Try
                                    End If
                                    ' The leader option switches property 5 and the record's state
                                    ' text to the leader variant and sets both leader texts,
                                    ' attributes 3 and 4, to the label height.
                                    If MassVinos(15) = "1" Then


                                        vardynamicblockpropertiesOTV(5).value = "11. Ответвление (выноска)"
                                        pppp = "11. Ответвление (выноска)"
                                        varAttributesOTV(3).Height = CDbl(MassVinos(17))
                                        varAttributesOTV(4).Height = CDbl(MassVinos(17))
                                        Try
                                            ' Property 36 gets twice the larger horizontal offset
                                            ' between insertion point and alignment point of
                                            ' attributes 3 and 4, so it is sized for the wider
                                            ' text: offsets 12 and 9 give 24.
                                            Dim o1 As Double = Math.Abs(varAttributesOTV(3).InsertionPoint(0) - varAttributesOTV(3).TextAlignmentPoint(0))
                                            Dim o2 As Double = Math.Abs(varAttributesOTV(4).InsertionPoint(0) - varAttributesOTV(4).TextAlignmentPoint(0))
                                            If o1 > o2 Then
                                                vardynamicblockpropertiesOTV(36).value = o1 * 2
                                            Else
                                                vardynamicblockpropertiesOTV(36).value = o2 * 2
                                            End If
                                        Catch ex As Exception
                                        End Try
                                        Try
                                            ' Properties 34 and 35 get half of Poin2 − Poin1, and
                                            ' 32 and 33 the same half vector shifted by +10 in X
                                            ' and ±10 in Y, depending on where Poin1 lies relative
                                            ' to Poin2. Example: Poin2 (0, 0) and Poin1 (−40, 30)
                                            ' give 34 = 20, 35 = −15, 32 = 30, 33 = −5. When Poin1
                                            ' is neither left of nor below Poin2, the half vector
                                            ' is taken as Poin1 − Poin2 instead.
                                            vardynamicblockpropertiesOTV(34).value = (Poin2(0) - Poin1(0)) / 2
                                            vardynamicblockpropertiesOTV(35).value = (Poin2(1) - Poin1(1)) / 2
                                            If Poin1(0) < Poin2(0) Then
                                                If Poin1(1) > Poin2(1) Then
                                                    vardynamicblockpropertiesOTV(32).value = (Poin2(0) - Poin1(0)) / 2 + 10
                                                    vardynamicblockpropertiesOTV(33).value = (Poin2(1) - Poin1(1)) / 2 + 10

                                                End If
                                                If Poin1(1) <= Poin2(1) Then
                                                    vardynamicblockpropertiesOTV(32).value = (Poin2(0) - Poin1(0)) / 2 + 10
                                                    vardynamicblockpropertiesOTV(33).value = (Poin2(1) - Poin1(1)) / 2 - 10
                                                End If

                                            Else
                                                If Poin1(1) < Poin2(1) Then
                                                    vardynamicblockpropertiesOTV(32).value = (Poin2(0) - Poin1(0)) / 2 + 10
                                                    vardynamicblockpropertiesOTV(33).value = (Poin2(1) - Poin1(1)) / 2 + 10

                                                End If
                                                If Poin1(1) >= Poin2(1) Then
                                                    vardynamicblockpropertiesOTV(32).value = (Poin1(0) - Poin2(0)) / 2 + 10
                                                    vardynamicblockpropertiesOTV(33).value = (Poin1(1) - Poin2(1)) / 2 - 10

                                                End If

                                            End If
                                        Catch ex As Exception
                                        End Try

                                    End If
                                End If
                                ' Part 19 "1" adds the "аб.№" number label and places it through
                                ' properties 65 and 66 five drawing units past Poin1 along the
                                ' branch; otherwise 65 and 66 point at Poin1 itself.
                                If MassVinos(19) = "1" Then
                                    varAttributesOTV(8).TextString = "аб.№" & Form1.Nomotv
                                    varAttributesOTV(8).Height = CDbl(MassVinos(20))
                                    Dim poin33(2) As Double
                                    ' Dividing by Mashtab, the branch length, turns Poin1 − Poin2
                                    ' into a unit vector. Example: Poin2 (0, 0), Poin1 (60, 0) and
                                    ' Mashtab 60 give poin33 (65, 0), so property 65 = 65 and 66 =
                                    ' 0.
                                    poin33(0) = Poin1(0) + 5 * (Poin1(0) - Poin2(0)) / Mashtab
                                    poin33(1) = Poin1(1) + 5 * (Poin1(1) - Poin2(1)) / Mashtab
                                    vardynamicblockpropertiesOTV(65).value = poin33(0) - Poin2(0)
                                    vardynamicblockpropertiesOTV(66).value = poin33(1) - Poin2(1)
                                Else
                                    vardynamicblockpropertiesOTV(65).value = Poin1(0) - Poin2(0)
                                    vardynamicblockpropertiesOTV(66).value = Poin1(1) - Poin2(1)
                                End If
                            Catch ex As Exception
                            End Try

                            Form1.Linia = 1
                            ' Linia selects which ";" part of Magis is used, counting from 1. It
                            ' is 2 when the main cable label contains "TELREVAN-3" and 1 otherwise. It
                            ' falls back to 1 when Magis has fewer parts.
                            If LabelMarka2.Text.Contains("TELREVAN-3") Then
                                Form1.Linia = 2
                            End If
                            ' Three-phase: part 2 of the catalogue specification is prefixed with
                            ' load data and passed to SPECotv together with the Linia-th Magis
                            ' entry and the cable mark. Record column 14 gets the power text with
                            ' Linia, 15 gets Cos3 and 40 the prefixed string.
                            If ToolStripComboBox4.SelectedIndex = 0 Then
                                Try
                                    Dim MASSFaz11 As String() = volo1001.Split("^")
                                    Dim FAZAvid As String = ""
                                    Dim MARKAfaz As String = ""

                                    Dim Slovo As String() = Form1.Magis.Split(";")
                                    ' When volo1001 is empty, the split yields a single part, so
                                    ' indexing part 2 throws and the record columns below stay
                                    ' unset.
                                    If Slovo.Length < Form1.Linia Then
                                        Form1.Linia = 1
                                    End If
                                    Try
                                        ' Only one leading space is removed from the chosen entry:
                                        ' "  X" becomes " X".
                                        If Slovo(CInt(Form1.Linia) - 1).StartsWith(" ") = True Then

                                            Slovo(CInt(Form1.Linia) - 1) = Slovo(CInt(Form1.Linia) - 1).Remove(0, 1)
                                        End If
                                        FAZAvid = Slovo(CInt(Form1.Linia) - 1)
                                        MARKAfaz = Form1.Marca

                                        ' The prefix joins "3ф", the power text with Linia, Cos3
                                        ' and the catalogue part with "*". Example: P3 "5", Linia
                                        ' 1, Cos3 "0.95" and part "S" give "3ф*5 (3ф.);1*0.95*S".
                                        MASSFaz11(2) = "3ф*" & Form1.P3 & " (3ф.);" & Form1.Linia & "*" & Form1.Cos3 & "*" & MASSFaz11(2)
                                        Form1.SPECotv(MASSFaz11(2), FAZAvid, MARKAfaz)
                                    Catch ex As Exception
                                    End Try
                                    ' Column 14 is later split at ";" to fill the grid, and column
                                    ' 40 decides whether the grid gets the power and phase cells
                                    ' at all: "" or "0" skips them.
                                    Form1.masBLOCK2023(201, 14) = Form1.P3 & " (3ф.);" & Form1.Linia
                                    Form1.masBLOCK2023(201, 15) = Form1.Cos3
                                    Form1.masBLOCK2023(201, 40) = MASSFaz11(2)
                                Catch ex As Exception
                                End Try
                                Try
                                    ' When an extra item is chosen in SpecDopolVIB, the first "^"
                                    ' entry of SpecDopol whose name matches it is tagged with
                                    ' Linia and passed to SPECdop, then stored in record column
                                    ' 16. Any other entries are ignored.
                                    If Form1.SpecDopolVIB <> "" Then
                                        Dim DOPmass As String() = Form1.SpecDopol.Split("^")
                                        For i = 0 To DOPmass.Length - 1
                                            Dim mass As String() = DOPmass(i).Split("*")
                                            Dim namepos As String = ""
                                            If mass(0).Contains("]") Then
                                                namepos = mass(0).Remove(0, mass(0).IndexOf("]") + 1)
                                            Else
                                                namepos = mass(0)
                                            End If
                                            ' The name is part 0 of the "*"-split entry with
                                            ' everything up to the first "]" removed. Example:
                                            ' entry "[2]Item*3*pcs" with SpecDopolVIB "Item" and
                                            ' Linia 1 becomes "[2]Item;1*3*pcs".
                                            If namepos = Form1.SpecDopolVIB Then
                                                mass(0) = mass(0) & ";" & Form1.Linia
                                                Dim Rezult As String = ""
                                                For j = 0 To mass.Length - 1
                                                    If j = 0 Then
                                                        Rezult = mass(j)
                                                    Else
                                                        Rezult = Rezult & "*" & mass(j)
                                                    End If
                                                Next
                                                Dim faz As String = ""
                                                Dim Marka As String = ""
                                                Dim Sloafaz As String() = Form1.Magis.Split(";")
                                                ' Entries whose part 0 contains "абонент" in any
                                                ' letter case get the cable mark as phase argument
                                                ' and an empty mark. Others get the Linia-th Magis
                                                ' entry, minus one leading space, with the cable
                                                ' mark.
                                                If mass(0).ToLower.Contains("абонент") Then
                                                    faz = Form1.Marca
                                                    Marka = ""
                                                    Form1.SPECdop(Rezult, faz, Marka)
                                                Else
                                                    faz = Sloafaz(CInt(Form1.Linia) - 1)
                                                    If faz.StartsWith(" ") Then
                                                        faz = faz.Remove(0, 1)
                                                    End If
                                                    Marka = Form1.Marca
                                                    Form1.SPECdop(Rezult, faz, Marka)
                                                End If
                                                Form1.masBLOCK2023(201, 16) = Rezult
                                                Exit For
                                            End If
                                        Next
                                    End If

                                Catch ex As Exception
                                End Try
                            Else
                                ' Single-phase: the same steps as the three-phase branch, but
                                ' using part 1 of the specification, P1 and Cos1, and the phase
                                ' number Faza + 1 in the power text.
                                Try
                                    Dim MASSFaz11 As String() = volo1001.Split("^")
                                    Dim FAZAvid As String = ""
                                    Dim MARKAfaz As String = ""

                                    Dim Slovo As String() = Form1.Magis.Split(";")
                                    If Slovo.Length < Form1.Linia Then
                                        Form1.Linia = 1
                                    End If
                                    Try
                                        If Slovo(CInt(Form1.Linia) - 1).StartsWith(" ") = True Then

                                            Slovo(CInt(Form1.Linia) - 1) = Slovo(CInt(Form1.Linia) - 1).Remove(0, 1)
                                        End If
                                        FAZAvid = Slovo(CInt(Form1.Linia) - 1)
                                        MARKAfaz = Form1.Marca

                                        ' Addition binds tighter than &, so Faza + 1 is added
                                        ' before joining. Example: P1 "3", Faza 1, Linia 2, Cos1
                                        ' "1" and part "S" give "1ф*3 (1ф.№2);2*1*S".
                                        MASSFaz11(1) = "1ф*" & Form1.P1 & " (1ф.№" & Form1.Faza + 1 & ");" & Form1.Linia & "*" & Form1.Cos1 & "*" & MASSFaz11(1)
                                        Form1.SPECotv(MASSFaz11(1), FAZAvid, MARKAfaz)
                                    Catch ex As Exception
                                    End Try
                                    Form1.masBLOCK2023(201, 14) = Form1.P1 & " (1ф.№" & Form1.Faza + 1 & ");" & Form1.Linia
                                    Form1.masBLOCK2023(201, 15) = Form1.Cos1
                                    Form1.masBLOCK2023(201, 40) = MASSFaz11(1)
                                Catch ex As Exception

                                End Try
                                Try
                                    ' The extra item is picked, tagged and stored exactly as for
                                    ' three-phase; only the Linia and cable mark in effect differ.
                                    If Form1.SpecDopolVIB <> "" Then
                                        Dim DOPmass As String() = Form1.SpecDopol.Split("^")
                                        For i = 0 To DOPmass.Length - 1
                                            Dim mass As String() = DOPmass(i).Split("*")
                                            Dim namepos As String = ""
                                            If mass(0).Contains("]") Then
                                                namepos = mass(0).Remove(0, mass(0).IndexOf("]") + 1)
                                            Else
                                                namepos = mass(0)
                                            End If
                                            If namepos = Form1.SpecDopolVIB Then
                                                mass(0) = mass(0) & ";" & Form1.Linia
                                                Dim Rezult As String = ""
                                                For j = 0 To mass.Length - 1
                                                    If j = 0 Then
                                                        Rezult = mass(j)
                                                    Else
                                                        Rezult = Rezult & "*" & mass(j)
                                                    End If
                                                Next
                                                Dim faz As String = ""
                                                Dim Marka As String = ""
                                                Dim Sloafaz As String() = Form1.Magis.Split(";")
                                                If mass(0).ToLower.Contains("абонент") Then
                                                    faz = Form1.Marca
                                                    Marka = ""
                                                    Form1.SPECdop(Rezult, faz, Marka)
                                                Else
                                                    faz = Sloafaz(CInt(Form1.Linia) - 1)
                                                    If faz.StartsWith(" ") Then
                                                        faz = faz.Remove(0, 1)
                                                    End If
                                                    Marka = Form1.Marca
                                                    Form1.SPECdop(Rezult, faz, Marka)
                                                End If
                                                Form1.masBLOCK2023(201, 16) = Rezult
                                                Exit For
                                            End If
                                        Next
                                    End If

                                Catch ex As Exception
                                End Try
                            End If
                            ' The remaining record columns: 21 inherits the parent's column 8, 25
                            ' holds the branch number, 26 the state text, 32 the record type, 33
                            ' to 36 fixed values and 37 the cleaned Magis; 27 to 31, 38 and 39 are
                            ' inherited and the rest are blanked.
                            Form1.masBLOCK2023(201, 17) = ""
                            Form1.masBLOCK2023(201, 18) = ""
                            Form1.masBLOCK2023(201, 19) = ""
                            Form1.masBLOCK2023(201, 20) = ""
                            Form1.masBLOCK2023(201, 21) = Form1.masBLOCK2023(500, 8)
                            Form1.masBLOCK2023(201, 22) = ""
                            Form1.masBLOCK2023(201, 23) = ""
                            Form1.masBLOCK2023(201, 24) = ""
                            Form1.masBLOCK2023(201, 25) = Form1.Nomotv
                            Form1.masBLOCK2023(201, 26) = pppp
                            Form1.masBLOCK2023(201, 27) = Form1.masBLOCK2023(500, 27)
                            Form1.masBLOCK2023(201, 28) = Form1.masBLOCK2023(500, 28)
                            Form1.masBLOCK2023(201, 29) = Form1.masBLOCK2023(500, 29)
                            Form1.masBLOCK2023(201, 30) = Form1.masBLOCK2023(500, 30)
                            Form1.masBLOCK2023(201, 31) = Form1.masBLOCK2023(500, 31)

                            Form1.masBLOCK2023(201, 32) = "Абонентское ответвление"
                            Form1.masBLOCK2023(201, 33) = "0"
                            Form1.masBLOCK2023(201, 34) = "0"
                            Form1.masBLOCK2023(201, 35) = "1"
                            Form1.masBLOCK2023(201, 36) = "1"
                            Form1.masBLOCK2023(201, 37) = Form1.Magis
                            Form1.masBLOCK2023(201, 38) = Form1.masBLOCK2023(500, 38)
                            Form1.masBLOCK2023(201, 39) = Form1.masBLOCK2023(500, 39)
                            ' FunLvinoska2023 receives the attributes, properties, block, 0 and
                            ' the branch number; the record is then written into the block with
                            ' SOHRAN2023, before the block is shown and updated.
                            Form1.FunLvinoska2023(varAttributesOTV, vardynamicblockpropertiesOTV, tipizmerenie, 0, Form1.Nomotv)
                            Form1.SOHRAN2023(tipizmerenie, 201)
                            tipizmerenie.Visible = True

                            tipizmerenie.Update()
                            ' The parent record, whose column 23 now lists the new handle, is
                            ' saved back onto BlockPAM.
                            Form1.SOHRAN2023(BlockPAM, 500)
                            Try
                                ' The new grid row mirrors the record. Column 0 is a combo of the
                                ' entries "1" to chep, with its tag "1" selected when present;
                                ' columns 6 and 7 get the power and Cos from record columns 14 and
                                ' 15, and column 1 gets the phase kind read from the suffix of the
                                ' power text.
                                DataGridView5.Rows.Add()
                                Try
                                    DataGridView5.Rows(DataGridView5.RowCount - 1).Cells(0).Tag = "1"
                                    ' Example: column 14 "5 (1ф.№2);1" gives column 6 "5" and
                                    ' column 1 "1-фазное (фаза №2)"; "3 (3ф.);2" gives "3" and
                                    ' "3-фазное".
                                    If Form1.masBLOCK2023(201, 40) <> "" And Form1.masBLOCK2023(201, 40) <> "0" Then
                                        Dim MARKAStr = Form1.masBLOCK2023(201, 14).ToString.Split(";")
                                        DataGridView5.Rows(DataGridView5.RowCount - 1).Cells(6).Value = MARKAStr(0).Replace(" (3ф.)", "").Replace(" (1ф.№1)", "").Replace(" (1ф.№2)", "").Replace(" (1ф.№3)", "")
                                        DataGridView5.Rows(DataGridView5.RowCount - 1).Cells(7).Value = Form1.masBLOCK2023(201, 15)
                                        If MARKAStr(0).Contains("(1ф.№1)") Then
                                            DataGridView5.Rows(DataGridView5.RowCount - 1).Cells(1).Value = "1-фазное (фаза №1)"

                                        End If
                                        If MARKAStr(0).Contains("(1ф.№2)") Then
                                            DataGridView5.Rows(DataGridView5.RowCount - 1).Cells(1).Value = "1-фазное (фаза №2)"

                                        End If
                                        If MARKAStr(0).Contains("(1ф.№3)") Then
                                            DataGridView5.Rows(DataGridView5.RowCount - 1).Cells(1).Value = "1-фазное (фаза №3)"

                                        End If
                                        If MARKAStr(0).Contains("(3ф.)") Then
                                            DataGridView5.Rows(DataGridView5.RowCount - 1).Cells(1).Value = "3-фазное"

                                        End If
                                    End If

                                    Dim riite As DataGridViewComboBoxCell = DataGridView5.Rows(DataGridView5.RowCount - 1).Cells(0)
                                    ' chep sets how many entries column 0 offers; with chep below
                                    ' 1 the list stays empty and the tag "1" is not selected.
                                    For i = 0 To chep - 1
                                        riite.Items.Add(CStr(i + 1))
                                    Next
                                    Dim ghost = riite.Items.Contains(DataGridView5.Rows(DataGridView5.RowCount - 1).Cells(0).Tag)
                                    If ghost = True Then
                                        DataGridView5.Rows(DataGridView5.RowCount - 1).Cells(0).Value = DataGridView5.Rows(DataGridView5.RowCount - 1).Cells(0).Tag
                                    End If
                                Catch ex As Exception
                                End Try
                                DataGridView5.Rows(DataGridView5.RowCount - 1).Cells(2).Value = tipizmerenie.Handle
                                DataGridView5.Rows(DataGridView5.RowCount - 1).Cells(3).Value = NomotvINT & "-" & Form1.Nomotv

                                ' Column 8 shows Mashtab as it stands, in drawing units, while
                                ' copies made in the second stage show Mashtab divided by MASHTAB;
                                ' the tag keeps the direction in radians.
                                DataGridView5.Rows(DataGridView5.RowCount - 1).Cells(8).Value = Format(Mashtab, "0.00")
                                DataGridView5.Rows(DataGridView5.RowCount - 1).Cells(8).Tag = Napravl
                                DataGridView5.Rows(DataGridView5.RowCount - 1).Cells(9).Value = ComboBox1.Text
                                DataGridView5.Rows(DataGridView5.RowCount - 1).Cells(10).Value = ""
                                Try
                                    ' Column 11 offers the three cross-sections that match the
                                    ' phase kind in column 1 and starts at the default mark;
                                    ' column 12 keeps the cleaned Magis.
                                    Dim stoyka11 As DataGridViewComboBoxCell = DataGridView5.Rows(DataGridView5.RowCount - 1).Cells(11)
                                    stoyka11.Items.Clear()
                                    If DataGridView5.Rows(DataGridView5.RowCount - 1).Cells(1).Value = "3-фазное" Then
                                        stoyka11.Items.Add("TELREVAN-4 4х16")
                                        stoyka11.Items.Add("TELREVAN-4 4х25")
                                        stoyka11.Items.Add("TELREVAN-4 4х35")
                                    Else
                                        stoyka11.Items.Add("TELREVAN-4 2х16")
                                        stoyka11.Items.Add("TELREVAN-4 2х25")
                                        stoyka11.Items.Add("TELREVAN-4 2х35")
                                    End If

                                    DataGridView5.Rows(DataGridView5.RowCount - 1).Cells(11).Value = Form1.Marca
                                    DataGridView5.Rows(DataGridView5.RowCount - 1).Cells(12).Value = Form1.Magis
                                Catch ex As Exception
                                End Try

                                DataGridView5.Rows(DataGridView5.RowCount - 1).Cells(13).Value = "Редактирование"
                                DataGridView5.Rows(DataGridView5.RowCount - 1).Cells(14).ToolTipText = "Удалить абонента!"
                            Catch ex As Exception
                            End Try
                        Catch ex As Exception
                        End Try
                        koff = 0
                        ' With more than one branch requested, the block just made becomes the
                        ' template. chechvibor 1 starts the second stage at branch two, vibor1
                        ' points at the new row, and Nomotv moves to one past the row count.
                        ' Otherwise a success toast ends the command. Non-numeric text in
                        ' ToolStripComboBox3 throws here and ends the work for this block kind.
                        If CInt(ToolStripComboBox3.Text) > 1 Then
                            vibor0 = 1
                            chechvibor = 1
                            vibor1 = DataGridView5.RowCount - 1
                            Form1.Nomotv = DataGridView5.RowCount + 1
                            tipizmerenie1 = tipizmerenie

                        Else
                            Try
                                Dim Toast0 = New ToastForm(rng.Next(2000, 2000), "Команда выполнена успешно!!!")
                                Toast0.Height = rng.Next(100, 100)
                                Toast0.Show()
                            Catch ex As Exception
                            End Try
                        End If
                    End If

                    ' Second stage: it runs right after the first when more branches were
                    ' requested, or on its own when a branch of the chosen kind was already
                    ' listed. In the second case chechvibor is 0, so every requested branch is a
                    ' copy.
                    If vibor0 = 1 Then
                        koff = 1
                        ' The first stage's check for a zero span limit, which a pole that already
                        ' has a branch of this kind skips.
                        If (Form1.ComboBox7.SelectedIndex <> 0 Or ToolStripComboBox5.SelectedIndex = 1) And Form1.DLINAPROLET(11) = 0 Then
                            MsgBox("Установите длину пролёта до абонента или уберите ограничение !!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Ошибка")
                            GoTo Zavershenie
                        End If
                        ' The occupied list is rebuilt from scratch, so it includes any branch the
                        ' first stage has just listed in the grid.
                        vibor2 = 0
                        Try 'перебор блоков далее
                            If ToolStripComboBox5.SelectedIndex = 0 Then
                                Form1.FunActiv()
                            End If
                            If ToolStripComboBox5.SelectedIndex = 1 Then 'авто
                                massvstavOPORA(vibor2) = param1
                                vibor2 = vibor2 + 1
                                Dim Poin0(2), Poin00(2) As Double
                                Poin0 = BlockPAM1.InsertionPoint

                                Poin00(0) = vardynamicblockpropertiesBlPAM1(61).value + Poin0(0)
                                Poin00(1) = vardynamicblockpropertiesBlPAM1(62).value + Poin0(1)
                                Poin00(2) = 0
                                Dim Napravl0 As Double = 0
                                If Form1.progIDstr = "NanoCAD.Application" Then
                                    Try
                                        Dim atr0 = Activdoc.ModelSpace.AddLine(Poin0, Poin00)
                                        Napravl0 = atr0.Angle
                                        atr0.delete()
                                    Catch ex As Exception
                                    End Try
                                Else
                                    Napravl0 = Activdoc.Utility.AngleFromXAxis(Poin0, Poin00)
                                End If
                                If Napravl0 > Math.PI Then
                                    massvstavOPORA(vibor2) = Napravl0 - Math.PI
                                Else
                                    massvstavOPORA(vibor2) = Math.PI + Napravl0
                                End If
                                vibor2 = vibor2 + 1

                                For i = 0 To DataGridView5.RowCount - 1
                                    Dim Id = Activdoc.HandleToObject(DataGridView5.Rows(i).Cells(2).Value)
                                    Dim maker7 = Id.GetDynamicBlockProperties
                                    Poin0 = Id.InsertionPoint
                                    Poin00(0) = maker7(61).value + Poin0(0)
                                    Poin00(1) = maker7(62).value + Poin0(1)
                                    Poin00(2) = 0
                                    If Form1.progIDstr = "NanoCAD.Application" Then
                                        Try
                                            Dim atr0 = Activdoc.ModelSpace.AddLine(Poin0, Poin00)
                                            Napravl0 = atr0.Angle
                                            atr0.delete()
                                        Catch ex As Exception
                                        End Try
                                    Else
                                        Napravl0 = Activdoc.Utility.AngleFromXAxis(Poin0, Poin00)
                                    End If
                                    massvstavOPORA(vibor2) = Napravl0
                                    DataGridView5.Rows(i).Cells(8).Value = Format(Math.Sqrt((Poin0(0) - Poin00(0)) ^ 2 + (Poin0(1) - Poin00(1)) ^ 2), "0.00")
                                    vibor2 = vibor2 + 1
                                Next
                            End If
                        Catch ex As Exception
                        End Try

                        Try
                            ' e0 numbers the branch within this click, from chechvibor to the
                            ' requested count minus 1, and the prompt shows e0 + 1. Example: 3
                            ' requested after the first stage gives e0 = 1 and 2, with prompts
                            ' ending in №2 and №3.
                            For e0 = chechvibor To CInt(ToolStripComboBox3.Text) - 1

                                Dim Mashtab As Double = 0
                                Dim Napravl As Double = 0

                                Dim Poin1(2), Poin2(2) As Double

                                Try
                                    ' Point picking, length capping and the automatic gap search
                                    ' follow the same rules as in the first stage.
                                    Poin2 = BlockPAM.InsertionPoint
                                    If ToolStripComboBox5.SelectedIndex = 0 Then
                                        Poin1 = Activdoc.Utility.GetPoint(Poin2, "Укажите точку подключения абонента №" & e0 + 1)

                                        If Form1.progIDstr = "NanoCAD.Application" Then
                                            Try
                                                Dim atr = Activdoc.ModelSpace.AddLine(Poin2, Poin1)
                                                Napravl = atr.Angle
                                                atr.delete()

                                            Catch ex As Exception
                                            End Try
                                        Else
                                            Napravl = Activdoc.Utility.AngleFromXAxis(Poin2, Poin1)
                                        End If
                                        Mashtab = Math.Sqrt((Poin2(0) - Poin1(0)) * (Poin2(0) - Poin1(0)) + (Poin2(1) - Poin1(1)) * (Poin2(1) - Poin1(1)))
                                        If Form1.DLINAPROLET(11) <> 0 Then
                                            If Form1.DLINAPROLET(11) * Form1.MASHTAB < Mashtab Then
                                                Mashtab = Form1.DLINAPROLET(11) * Form1.MASHTAB
                                                Poin1 = {Poin2(0) + Mashtab * Math.Cos(Napravl), Poin2(1) + Mashtab * Math.Sin(Napravl), 0}
                                            End If
                                        End If

                                    End If
                                    If ToolStripComboBox5.SelectedIndex = 1 Then
                                        Mashtab = Form1.DLINAPROLET(11) * Form1.MASHTAB
                                        Dim L1 As Double = Math.PI / 4

Line1:
                                        For i = 0 To vibor2 - 1
                                            If Math.Abs(massvstavOPORA(i) - Napravl) < L1 Or (2 * Math.PI - massvstavOPORA(i) + Napravl) < L1 Then
                                                Napravl = Napravl + L1
                                                If Napravl >= 2 * Math.PI Then

                                                    If L1 = Math.PI / 6 Then
                                                        MsgBox("Постройте ответвление вручную!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Ошибка")
                                                        GoTo Zavershenie
                                                    End If
                                                    L1 = Math.PI / 6
                                                    Napravl = 0
                                                End If
                                                GoTo Line1

                                            End If
                                        Next
                                        Poin1(0) = Poin2(0) + Mashtab * Math.Cos(Napravl)
                                        Poin1(1) = Poin2(1) + Mashtab * Math.Sin(Napravl)
                                    End If
                                Catch ex As Exception
                                    Try
                                        Dim Toast0 = New ToastForm(rng.Next(2000, 2000), "Не указана точка!!!")
                                        Toast0.Height = rng.Next(100, 100)
                                        Toast0.Show()
                                    Catch
                                    End Try
                                    GoTo Zavershenie
                                End Try

                                ' A new grid row is added based on the template row; its cell
                                ' values are filled one by one below.
                                DataGridView5.Rows.AddCopy(vibor1)
                                Dim NewRow As String = ""
                                Try
                                    If TextBox1.Text <> "" Then

                                        Dim slovaTB As String = TextBox1.Text
                                        Dim wordsTB() As String = (From m As Match In Regex.Matches(slovaTB, "[0-9]+(\[0-9]+)?") Select m.Value).ToArray()
                                        If wordsTB.Length = 1 Then
                                            NewRow = wordsTB(0)
                                        Else
                                            NewRow = slovaTB.Substring(slovaTB.IndexOf(wordsTB(0)), slovaTB.Length - slovaTB.IndexOf(wordsTB(0)))
                                        End If
                                    End If
                                Catch ex As Exception
                                End Try

                                ' Copy duplicates the template block in the drawing, so the copy
                                ' starts with the template's attributes and properties. KONEC then
                                ' receives the new end points and the copy's properties.
                                Dim NewBlock = tipizmerenie1.Copy
                                Dim poina = NewBlock.GetAttributes
                                Dim poinb = NewBlock.GetDynamicBlockProperties
                                Form1.KONEC(Poin1, Poin2, poinb)
                                ' The new direction is added to the occupied list, so the next
                                ' automatic branch in this loop keeps clear of it.
                                massvstavOPORA(vibor2) = Napravl
                                vibor2 = vibor2 + 1

                                Form1.Obhandle = NewBlock.Handle
                                ' InfoBLOCK2023 is called with the copy and row 201 before row
                                ' 201's handle and number are overwritten and saved for the copy.
                                Form1.InfoBLOCK2023(NewBlock, 201)

                                ' The copy's handle is appended to the parent's "^" list in column
                                ' 23 by the same rule as in the first stage.
                                Try
                                    If Form1.masBLOCK2023(500, 23) = "0" Or Form1.masBLOCK2023(500, 23) = "" Then
                                        Form1.masBLOCK2023(500, 23) = Form1.Obhandle
                                    Else
                                        Form1.masBLOCK2023(500, 23) = Form1.masBLOCK2023(500, 23) & "^" & Form1.Obhandle
                                    End If
                                Catch ex As Exception
                                End Try
                                DataGridView5.Rows(DataGridView5.RowCount - 1).Cells(0).Value = DataGridView5.Rows(vibor1).Cells(0).Value
                                DataGridView5.Rows(DataGridView5.RowCount - 1).Cells(1).Value = DataGridView5.Rows(vibor1).Cells(1).Value
                                DataGridView5.Rows(DataGridView5.RowCount - 1).Cells(2).Value = Form1.Obhandle
                                ' The visible number uses the grid row count, which already
                                ' includes this row: pole number "12" with 5 rows gives "12-5".
                                ' Record column 1 gets the same text.
                                DataGridView5.Rows(DataGridView5.RowCount - 1).Cells(3).Value = NewRow & "-" & DataGridView5.RowCount
                                DataGridView5.Rows(DataGridView5.RowCount - 1).Cells(4).Value = DataGridView5.Rows(vibor1).Cells(4).Value
                                DataGridView5.Rows(DataGridView5.RowCount - 1).Cells(5).Value = DataGridView5.Rows(vibor1).Cells(5).Value
                                DataGridView5.Rows(DataGridView5.RowCount - 1).Cells(6).Value = DataGridView5.Rows(vibor1).Cells(6).Value
                                DataGridView5.Rows(DataGridView5.RowCount - 1).Cells(7).Value = DataGridView5.Rows(vibor1).Cells(7).Value
                                ' The span is shown divided by MASHTAB: a Mashtab of 60 with
                                ' MASHTAB 2 shows 30.00.
                                DataGridView5.Rows(DataGridView5.RowCount - 1).Cells(8).Value = Format(Mashtab / Form1.MASHTAB, "0.00")
                                DataGridView5.Rows(DataGridView5.RowCount - 1).Cells(8).Tag = Napravl
                                DataGridView5.Rows(DataGridView5.RowCount - 1).Cells(9).Value = DataGridView5.Rows(vibor1).Cells(9).Value
                                DataGridView5.Rows(DataGridView5.RowCount - 1).Cells(10).Value = ""
                                DataGridView5.Rows(DataGridView5.RowCount - 1).Cells(15).Value = DataGridView5.Rows(vibor1).Cells(15).Value

                                DataGridView5.Rows(DataGridView5.RowCount - 1).Cells(11).Value = DataGridView5.Rows(vibor1).Cells(11).Value

                                DataGridView5.Rows(DataGridView5.RowCount - 1).Cells(12).Value = DataGridView5.Rows(vibor1).Cells(12).Value

                                DataGridView5.Rows(DataGridView5.RowCount - 1).Cells(13).Value = "Редактирование"
                                DataGridView5.Rows(DataGridView5.RowCount - 1).Cells(14).ToolTipText = "Удалить абонента!"
                                Dim MassVinos = Form1.nastrBLOCK2023.Split("^")
                                Try
                                    ' The number label keeps the copied attribute's height; only
                                    ' its text and its position, five units past Poin1, are set.
                                    If MassVinos(19) = "1" Then


                                        poina(8).TextString = "аб.№" & Form1.Nomotv

                                        Dim poin33(2) As Double

                                        poin33(0) = Poin1(0) + 5 * (Poin1(0) - Poin2(0)) / Mashtab
                                        poin33(1) = Poin1(1) + 5 * (Poin1(1) - Poin2(1)) / Mashtab
                                        poinb(65).value = poin33(0) - Poin2(0)
                                        poinb(66).value = poin33(1) - Poin2(1)
                                    Else
                                        poinb(65).value = Poin1(0) - Poin2(0)
                                        poinb(66).value = Poin1(1) - Poin2(1)
                                    End If
                                Catch ex As Exception
                                End Try

                                ' POVOROTPROV and FunLvinoska2023 run on the copy, which is then
                                ' saved as row 201 with its own handle and number; Nomotv then
                                ' advances for the next copy.
                                Form1.POVOROTPROV(Napravl, poina)
                                Form1.FunLvinoska2023(poina, poinb, NewBlock, 0, Form1.Nomotv)
                                Form1.masBLOCK2023(201, 8) = Form1.Obhandle
                                Form1.masBLOCK2023(201, 1) = NewRow & "-" & DataGridView5.RowCount
                                Form1.SOHRAN2023(NewBlock, 201)
                                Form1.Nomotv = Form1.Nomotv + 1


                                NewBlock.Update()
                            Next
                            ' The parent record, holding all appended handles, is saved once after
                            ' the loop; an error inside the loop lands in the catch and skips this
                            ' save.
                            Form1.SOHRAN2023(BlockPAM, 500)
                        Catch ex As Exception
                        End Try
                        koff = 0
                        Try
                            Dim Toast0 = New ToastForm(rng.Next(2000, 2000), "Команда выполнена успешно!!!")
                            Toast0.Height = rng.Next(100, 100)
                            Toast0.Show()
                        Catch ex As Exception
                        End Try


                    End If
                Catch ex As Exception
                End Try
                ' The attribute layer is locked again once both stages have run.
                Activdoc.Layers.item("Блок_атрибут").Lock = True
            End If

            ' Second supported block kind. Here a branch's length and direction sit directly in
            ' dynamic properties 0 and 1, and its data are kept in attributes and in "KVL_proekt"
            ' extended data rather than in masBLOCK2023.
            If ImaBlocka = "Блок_Опора_Нилед" Then
                If vibor0 = 0 Then
                    Dim tipizmerenie = Nothing
                    If Panel2.Visible = True Then
                        Form1.TextBox1.Text = Label10.Text
                    Else
                        Form1.TextBox1.Text = Label11.Text
                    End If
                    Try
                        If Form1.ComboBox7.SelectedIndex <> 0 Or ToolStripComboBox5.SelectedIndex = 1 Then
                            If Form1.DLINAPROLET(11) = 0 Then
                                MsgBox("Установите длину пролёта до абонента или уберите ограничение !!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Ошибка")
                                GoTo Zavershenie
                            End If
                        End If
                    Catch ex As Exception
                    End Try
                    koff = 1
                    Try 'перебор блоков далее
                        If ToolStripComboBox5.SelectedIndex = 0 Then
                            Form1.FunActiv()
                        End If
                        If ToolStripComboBox5.SelectedIndex = 1 Then 'авто
                            ' Occupied directions are read straight from property 1: the parent's
                            ' as stored, BlockPAM1's turned by π so it stays in [0, 2π), and each
                            ' listed branch's as stored.
                            massvstavOPORA(vibor2) = vardynamicblockpropertiesBlPAM(1).value
                            vibor2 = vibor2 + 1
                            If vardynamicblockpropertiesBlPAM1(1).value > Math.PI Then
                                massvstavOPORA(vibor2) = vardynamicblockpropertiesBlPAM1(1).value - Math.PI
                            Else
                                massvstavOPORA(vibor2) = Math.PI + vardynamicblockpropertiesBlPAM1(1).value
                            End If
                            vibor2 = vibor2 + 1
                            For i = 0 To DataGridView5.RowCount - 1
                                Dim Id = Activdoc.HandleToObject(DataGridView5.Rows(i).Cells(2).Value)
                                Dim maker7 = Id.GetDynamicBlockProperties
                                ' Column 8 of each existing row is refreshed with its property 0
                                ' divided by MASHTAB.
                                massvstavOPORA(vibor2) = maker7(1).value
                                DataGridView5.Rows(i).Cells(8).Value = Format(maker7(0).value / (Form1.MASHTAB), "0.00")
                                vibor2 = vibor2 + 1
                            Next
                        End If

                        Try
                            Dim Mashtab As Double = 0
                            Dim Napravl As Double = 0

                            Try
                                ' Manual mode: the direction always comes from AngleFromXAxis, and
                                ' a span longer than the limit is only shortened in Mashtab; the
                                ' picked point itself is not kept.
                                If ToolStripComboBox5.SelectedIndex = 0 Then
                                    Dim pin1(2), pin2(2) As Double
                                    pin2 = BlockPAM.InsertionPoint
                                    pin1 = Activdoc.Utility.GetPoint(pin2, "Укажите точку подключения абонента №" & 1)
                                    Napravl = Activdoc.Utility.AngleFromXAxis(pin2, pin1)

                                    Mashtab = Math.Sqrt((pin2(0) - pin1(0)) * (pin2(0) - pin1(0)) + (pin2(1) - pin1(1)) * (pin2(1) - pin1(1)))
                                    If Form1.DLINAPROLET(11) <> 0 Then
                                        If Form1.DLINAPROLET(11) * Form1.MASHTAB < Mashtab Then
                                            Mashtab = Form1.DLINAPROLET(11) * Form1.MASHTAB
                                        End If
                                    End If
                                End If
                                ' The same gap search as for the 2023 block, with the same π/4 and
                                ' π/6 sweeps; it yields only the direction, since the end point
                                ' follows from properties 0 and 1.
                                If ToolStripComboBox5.SelectedIndex = 1 Then
                                    Mashtab = Form1.DLINAPROLET(11) * Form1.MASHTAB
                                    Dim L1 As Double = Math.PI / 4
Line2:
                                    For i = 0 To vibor2 - 1
                                        If Math.Abs(massvstavOPORA(i) - Napravl) < L1 Or (2 * Math.PI - massvstavOPORA(i) + Napravl) < L1 Then
                                            Napravl = Napravl + L1
                                            If Napravl >= 2 * Math.PI Then

                                                If L1 = Math.PI / 6 Then
                                                    MsgBox("Постройте ответвление вручную!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Ошибка")
                                                    GoTo Zavershenie
                                                End If
                                                L1 = Math.PI / 6
                                                Napravl = 0
                                            End If
                                            GoTo Line2

                                        End If
                                    Next
                                End If
                            Catch ex As Exception
                                Try
                                    Dim Toast0 = New ToastForm(rng.Next(2000, 2000), "Не указана точка!!!")
                                    Toast0.Height = rng.Next(100, 100)
                                    Toast0.Show()
                                Catch
                                End Try
                                GoTo Zavershenie
                            End Try
                            Try
                                ' Magis is cleared and then passed to OBRVIN with the parent's
                                ' attributes and its attribute 2 text.
                                Form1.Magis = ""
                                Form1.OBRVIN(varAttributesBlPAM, varAttributesBlPAM(2).TextString, Form1.Magis)
                            Catch ex As Exception
                            End Try
                            Dim volo1001 As String = ""
                            Dim volo1 As String = ""
                            ' For this block kind the pole type is attribute 2 of the parent
                            ' rather than a record column; the catalogue lookup below follows the
                            ' rules described for the 2023 block.
                            Dim stroka As String = varAttributesBlPAM(2).TextString
                            Try
                                Dim vaa0 = ComboBox1.Text
                                For i = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1
                                    If Первоначальная_База.DataGridView3.Rows(i).Cells(11).Value = stroka Then
                                        If Первоначальная_База.DataGridView3.Rows(i).Cells(1).Value = vaa0 Then

                                            Dim mass2 = Первоначальная_База.DataGridView3.Rows(i).Cells(12).Value.ToString.Split("^")
                                            If ToolStripComboBox4.SelectedIndex = 0 Then
                                                If mass2.Length < 3 OrElse mass2(2) = "" OrElse mass2(2) = Nothing Then
                                                    MsgBox("Нельзя построить ответвление для данной марки опоры! Не заполнена спецификация", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Ошибка")
                                                    GoTo Zavershenie
                                                End If

                                            Else
                                                If mass2.Length < 2 OrElse mass2(1) = "" OrElse mass2(1) = Nothing Then
                                                    MsgBox("Нельзя построить ответвление для данной марки опоры! Не заполнена спецификация", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Ошибка")
                                                    GoTo Zavershenie
                                                End If

                                            End If
                                            Form1.SpecDopol = Первоначальная_База.DataGridView3.Rows(i).Cells(16).Value + Первоначальная_База.DataGridView3.Rows(i).Cells(24).Value

                                            volo1001 = Первоначальная_База.DataGridView3.Rows(i).Cells(12).Value
                                            volo1 = Первоначальная_База.DataGridView3.Rows(i).Cells(19).Value
                                            Exit For
                                        End If
                                    End If
                                Next
                            Catch ex As Exception

                            End Try
                            Try
                                ' The parent's attribute 7 is split by "*" as for the 2023 block,
                                ' but only marcaOPOR is taken from it.
                                Dim perem As String = varAttributesBlPAM(7).TextString
                                If perem <> "" And perem <> "0" Then
                                    Dim DLINAPROLET = perem.Split("*")
                                    Form1.marcaOPOR = DLINAPROLET(0)

                                End If
                            Catch ex As Exception
                            End Try
                            Dim rtt(2), dof(2) As Double
                            rtt = BlockPAM.InsertionPoint
                            ' The branch is inserted hidden at the parent's insertion point with
                            ' unit scale and zero rotation, and stays hidden until FunLvinoska has
                            ' run.
                            tipizmerenie = Activdoc.ModelSpace.InsertBlock(rtt, "Блок_Опора_Нилед", 1, 1, 1, 0)
                            tipizmerenie.Visible = False
                            Dim varAttributesOTV = tipizmerenie.GetAttributes
                            Dim vardynamicblockpropertiesOTV = tipizmerenie.GetDynamicBlockProperties
                            Try
                                ' DXF group code 1001 marks the registered application name and
                                ' 1000 a plain string. The branch stores "KVL_proekt", its
                                ' parent's handle in slot 1 and defaults in slots 2 to 5; the
                                ' parent's own list of branches is rewritten at the end of the
                                ' stage.
                                Dim XData(5) As Short
                                Dim Data(5) As Object
                                XData(0) = 1001
                                XData(1) = 1000
                                XData(2) = 1000
                                XData(3) = 1000
                                XData(4) = 1000
                                XData(5) = 1000
                                Data(0) = "KVL_proekt"
                                Data(1) = BlockPAM.Handle
                                Data(2) = "0"
                                Data(3) = "0"
                                Data(4) = ""
                                Data(5) = "0"
                                tipizmerenie.SetXData(XData, Data)
                                tipizmerenie.Update()
                            Catch ex As Exception
                            End Try
                            Try
                                ' VIDPROVO and the branch's property 64 both take the parent's
                                ' property 64.
                                Form1.VIDPROVO = vardynamicblockpropertiesBlPAM(64).value
                                vardynamicblockpropertiesOTV(64).value = vardynamicblockpropertiesBlPAM(64).value
                            Catch ex As Exception
                            End Try
                            ' Property 0 is the span in drawing units and 1 the direction in
                            ' radians; dof is the far end rebuilt from them. Example: rtt (100,
                            ' 50), span 60 and direction π/2 give dof (100, 110), up to rounding.
                            vardynamicblockpropertiesOTV(0).value = Mashtab
                            vardynamicblockpropertiesOTV(1).value = Napravl
                            dof(0) = rtt(0) + vardynamicblockpropertiesOTV(0).value * Math.Cos(vardynamicblockpropertiesOTV(1).value)
                            dof(1) = rtt(1) + vardynamicblockpropertiesOTV(0).value * Math.Sin(vardynamicblockpropertiesOTV(1).value)
                            dof(2) = 0
                            ' Attributes 3 and 4 and properties 13 and 15 are copied from the
                            ' parent; attribute 2 gets the pole type used in the catalogue lookup.
                            varAttributesOTV(4).TextString = varAttributesBlPAM(4).TextString
                            varAttributesOTV(2).TextString = stroka
                            tipizmerenie.Layer = BlockPAM.Layer
                            Try
                                ' Form1.ComboBox20 is forced to its first entry, and that index,
                                ' "0", is stored in attribute 19. Unless CheckBox7 is ticked, the
                                ' block's true colour takes the RGB of Button11's text colour.
                                Form1.ComboBox20.SelectedIndex = 0
                                varAttributesOTV(19).TextString = CStr(Form1.ComboBox20.SelectedIndex)
                                If Form1.CheckBox7.Checked = False Then
                                    Dim LeadCol = tipizmerenie.TrueColor
                                    LeadCol.SetRGB(Form1.Button11.ForeColor.R, Form1.Button11.ForeColor.G, Form1.Button11.ForeColor.B)
                                    tipizmerenie.TrueColor = LeadCol
                                End If

                            Catch ex As Exception
                            End Try

                            ' Attribute 0 gets the default cable mark for the phase choice;
                            ' Form1.Marca is set to match further down.
                            If ToolStripComboBox4.SelectedIndex = 0 Then
                                varAttributesOTV(0).TextString = "TELREVAN-4 4х16"
                            Else
                                varAttributesOTV(0).TextString = "TELREVAN-4 2х16"
                            End If
                            varAttributesOTV(6).TextString = "Ответвительная линия"
                            vardynamicblockpropertiesOTV(13).value = vardynamicblockpropertiesBlPAM(13).value
                            vardynamicblockpropertiesOTV(15).value = vardynamicblockpropertiesBlPAM(15).value
                            varAttributesOTV(3).TextString = varAttributesBlPAM(3).TextString

                            ' Property 23 gets a provisional state; its final value is chosen by
                            ' CheckBox1 after VINOSKA has run.
                            vardynamicblockpropertiesOTV(23).value = "6. Ответвление (без выноски провода)"
                            varAttributesOTV(16).TextString = ""
                            varAttributesOTV(17).TextString = ""
                            Dim NomotvINT1 As String = ""
                            Try
                                If TextBox1.Text <> "" Then

                                    Dim slova As String = TextBox1.Text
                                    Dim words() As String = (From m As Match In Regex.Matches(slova, "[0-9]+(\[0-9]+)?") Select m.Value).ToArray()
                                    If words.Length = 1 Then
                                        NomotvINT1 = words(0)
                                    Else
                                        NomotvINT1 = slova.Substring(slova.IndexOf(words(0)), slova.Length - slova.IndexOf(words(0)))
                                    End If
                                End If
                            Catch ex As Exception

                            End Try
                            ' Attribute 1 is multiline text: \L turns on underlining inside the
                            ' braces and \P breaks the line, so "Отв. №12-4" appears underlined
                            ' above the text of ComboBox1.
                            varAttributesOTV(1).TextString = "{\LОтв. №" & NomotvINT1 & "-" & Form1.Nomotv & "}\P" & ComboBox1.Text
                            Try
                                ' Property 11 is reset to 0, and label heights come from
                                ' Form1.RAZopora for attribute 1 and RAZprovod for attributes 0
                                ' and 5; a non-numeric setting throws and skips the rest of this
                                ' Try.
                                vardynamicblockpropertiesOTV(11).value = 0.0
                                varAttributesOTV(1).Height = CDbl(Form1.RAZopora)
                                varAttributesOTV(0).Height = CDbl(Form1.RAZprovod)
                                varAttributesOTV(5).Height = CDbl(Form1.RAZprovod)
                            Catch ex As Exception
                            End Try
                            Try
                                ' Property 9 gets twice the larger horizontal offset between
                                ' insertion and alignment points of attributes 0 and 5, and
                                ' property 7 half of that. Example: offsets 14 and 10 give 9 = 28
                                ' and 7 = 14.
                                Dim Otklonenie0 As Double = Math.Abs(varAttributesOTV(0).InsertionPoint(0) - varAttributesOTV(0).TextAlignmentPoint(0))
                                Dim Otklonenie As Double = Math.Abs(varAttributesOTV(5).InsertionPoint(0) - varAttributesOTV(5).TextAlignmentPoint(0))
                                If Otklonenie0 > Otklonenie Then
                                    vardynamicblockpropertiesOTV(9).value = Otklonenie0 * 2
                                    vardynamicblockpropertiesOTV(7).value = vardynamicblockpropertiesOTV(9).value / 2
                                Else
                                    vardynamicblockpropertiesOTV(9).value = Otklonenie * 2
                                    vardynamicblockpropertiesOTV(7).value = vardynamicblockpropertiesOTV(9).value / 2
                                End If
                            Catch ex As Exception
                            End Try
                            Try
                                ' VINOSKA receives the far end dof, the start point rtt and the
                                ' branch's properties.
                                Form1.VINOSKA(dof, rtt, vardynamicblockpropertiesOTV)
                            Catch ex As Exception
                            End Try
                            Try
                                ' A ticked CheckBox1 selects the plain branch state "3.
                                ' Ответвление"; otherwise the state without the cable leader is
                                ' kept.
                                If Form1.CheckBox1.Checked Then
                                    vardynamicblockpropertiesOTV(23).value = "3. Ответвление"
                                Else
                                    vardynamicblockpropertiesOTV(23).value = "6. Ответвление (без выноски провода)"
                                End If
                            Catch ex As Exception
                            End Try

                            Form1.Linia = 1
                            If LabelMarka2.Text.Contains("TELREVAN-3") Then
                                Form1.Linia = 2
                            End If
                            ' The specification steps match the 2023 block but write into
                            ' attributes: 10 gets the power text with Linia, 8 the prefixed
                            ' specification, 11 Magis and 12 the Cos value; Form1.Marca is set
                            ' here.
                            If ToolStripComboBox4.SelectedIndex = 0 Then
                                Form1.Marca = "TELREVAN-4 4х16"
                                Try

                                    Dim MASSFaz11 As String() = volo1001.Split("^")
                                    Dim FAZAvid As String = ""
                                    Dim MARKAfaz As String = ""
                                    Dim Slovo As String() = Form1.Magis.Split(";")
                                    If Slovo.Length < Form1.Linia Then
                                        Form1.Linia = 1
                                    End If
                                    Try
                                        If Slovo(CInt(Form1.Linia) - 1).StartsWith(" ") = True Then

                                            Slovo(CInt(Form1.Linia) - 1) = Slovo(CInt(Form1.Linia) - 1).Remove(0, 1)
                                        End If

                                        FAZAvid = Slovo(CInt(Form1.Linia) - 1)
                                        MARKAfaz = Form1.Marca
                                        MASSFaz11(2) = "3ф*" & Form1.P3 & " (3ф.);" & Form1.Linia & "*" & Form1.Cos3 & "*" & MASSFaz11(2)
                                        Form1.SPECotv(MASSFaz11(2), FAZAvid, MARKAfaz)
                                    Catch ex As Exception
                                    End Try
                                    ' Attribute 10 is parsed later, exactly as record column 14
                                    ' is, to fill grid columns 6 and 1.
                                    varAttributesOTV(10).TextString = Form1.P3 & " (3ф.);" & Form1.Linia
                                    varAttributesOTV(8).TextString = MASSFaz11(2)
                                    varAttributesOTV(11).TextString = Form1.Magis
                                    varAttributesOTV(12).TextString = Form1.Cos3
                                Catch ex As Exception
                                End Try
                                Try

                                    ' Attributes 9 and 13 are cleared first, so a branch without a
                                    ' matching extra item stores none; attribute 9 then receives
                                    ' the tagged entry.
                                    varAttributesOTV(9).TextString = ""
                                    varAttributesOTV(13).TextString = ""
                                    If Form1.SpecDopolVIB <> "" Then
                                        Dim DOPmass As String() = Form1.SpecDopol.Split("^")
                                        For i = 0 To DOPmass.Length - 1
                                            Dim mass As String() = DOPmass(i).Split("*")
                                            Dim namepos As String = ""
                                            If mass(0).Contains("]") Then
                                                namepos = mass(0).Remove(0, mass(0).IndexOf("]") + 1)
                                            Else
                                                namepos = mass(0)
                                            End If
                                            If namepos = Form1.SpecDopolVIB Then
                                                mass(0) = mass(0) & ";" & Form1.Linia
                                                Dim Rezult As String = ""
                                                For j = 0 To mass.Length - 1
                                                    If j = 0 Then
                                                        Rezult = mass(j)
                                                    Else
                                                        Rezult = Rezult & "*" & mass(j)
                                                    End If
                                                Next
                                                Dim faz As String = ""
                                                Dim Marka As String = ""
                                                Dim Sloafaz As String() = Form1.Magis.Split(";")
                                                If mass(0).ToLower.Contains("абонент") Then
                                                    faz = Form1.Marca
                                                    Marka = ""
                                                    Form1.SPECdop(Rezult, faz, Marka)
                                                Else
                                                    faz = Sloafaz(CInt(Form1.Linia) - 1)
                                                    If faz.StartsWith(" ") Then
                                                        faz = faz.Remove(0, 1)
                                                    End If
                                                    Marka = Form1.Marca
                                                    Form1.SPECdop(Rezult, faz, Marka)
                                                End If
                                                varAttributesOTV(9).TextString = Rezult
                                                Exit For
                                            End If
                                        Next
                                    End If

                                Catch ex As Exception
                                End Try
                            Else
                                ' Single-phase counterpart: part 1 of the specification, P1, Cos1
                                ' and phase number Faza + 1; attributes 16 and 17 are cleared once
                                ' more.
                                Form1.Marca = "TELREVAN-4 2х16"
                                Try

                                    Dim MASSFaz11 As String() = volo1001.Split("^")
                                    Dim FAZAvid As String = ""
                                    Dim MARKAfaz As String = ""
                                    Dim Slovo As String() = Form1.Magis.Split(";")
                                    If Slovo.Length < Form1.Linia Then
                                        Form1.Linia = 1
                                    End If
                                    Try
                                        If Slovo(CInt(Form1.Linia) - 1).StartsWith(" ") = True Then

                                            Slovo(CInt(Form1.Linia) - 1) = Slovo(CInt(Form1.Linia) - 1).Remove(0, 1)
                                        End If
                                        FAZAvid = Slovo(CInt(Form1.Linia) - 1)
                                        MARKAfaz = Form1.Marca
                                        ' Example: P1 "3", Faza 0, Linia 1, Cos1 "1" and part "S"
                                        ' give "1ф*3 (1ф.№1);1*1*S".
                                        MASSFaz11(1) = "1ф*" & Form1.P1 & " (1ф.№" & Form1.Faza + 1 & ");" & Form1.Linia & "*" & Form1.Cos1 & "*" & MASSFaz11(1)
                                        Form1.SPECotv(MASSFaz11(1), FAZAvid, MARKAfaz)
                                    Catch ex As Exception
                                    End Try
                                    varAttributesOTV(10).TextString = Form1.P1 & " (1ф.№" & Form1.Faza + 1 & ");" & Form1.Linia
                                    varAttributesOTV(8).TextString = MASSFaz11(1)
                                    varAttributesOTV(11).TextString = Form1.Magis
                                    varAttributesOTV(12).TextString = Form1.Cos1
                                    varAttributesOTV(16).TextString = ""
                                    varAttributesOTV(17).TextString = ""
                                Catch ex As Exception

                                End Try
                                Try
                                    varAttributesOTV(9).TextString = ""
                                    varAttributesOTV(13).TextString = ""
                                    If Form1.SpecDopolVIB <> "" Then
                                        Dim DOPmass As String() = Form1.SpecDopol.Split("^")
                                        For i = 0 To DOPmass.Length - 1
                                            Dim mass As String() = DOPmass(i).Split("*")
                                            Dim namepos As String = ""
                                            If mass(0).Contains("]") Then
                                                namepos = mass(0).Remove(0, mass(0).IndexOf("]") + 1)
                                            Else
                                                namepos = mass(0)
                                            End If
                                            If namepos = Form1.SpecDopolVIB Then
                                                mass(0) = mass(0) & ";" & Form1.Linia
                                                Dim Rezult As String = ""
                                                For j = 0 To mass.Length - 1
                                                    If j = 0 Then
                                                        Rezult = mass(j)
                                                    Else
                                                        Rezult = Rezult & "*" & mass(j)
                                                    End If
                                                Next
                                                Dim faz As String = ""
                                                Dim Marka As String = ""
                                                Dim Sloafaz As String() = Form1.Magis.Split(";")
                                                If mass(0).ToLower.Contains("абонент") Then
                                                    faz = Form1.Marca
                                                    Marka = ""
                                                    Form1.SPECdop(Rezult, faz, Marka)
                                                Else
                                                    faz = Sloafaz(CInt(Form1.Linia) - 1)
                                                    If faz.StartsWith(" ") Then
                                                        faz = faz.Remove(0, 1)
                                                    End If
                                                    Marka = Form1.Marca
                                                    Form1.SPECdop(Rezult, faz, Marka)
                                                End If
                                                varAttributesOTV(9).TextString = Rezult
                                                Exit For
                                            End If
                                        Next
                                    End If
                                Catch ex As Exception
                                End Try
                            End If

                            ' FunLvinoska receives the attributes, properties, block, 0 and the
                            ' branch number; the block is then updated and shown.
                            Form1.FunLvinoska(varAttributesOTV, vardynamicblockpropertiesOTV, tipizmerenie, 0, Form1.Nomotv)
                            tipizmerenie.Update()
                            tipizmerenie.Visible = True

                            ' The grid row is filled from the block's attributes rather than from
                            ' a record, with the same column layout as for the 2023 block.
                            DataGridView5.Rows.Add()

                            Try
                                DataGridView5.Rows(DataGridView5.RowCount - 1).Cells(0).Tag = "1"

                                ' Attribute 10 is parsed like record column 14: "3 (3ф.);2" gives
                                ' column 6 "3" and column 1 "3-фазное", and "" or "0" leaves both
                                ' cells alone.
                                If varAttributesOTV(10).TextString <> "" And varAttributesOTV(10).TextString <> "0" Then
                                    Dim MARKAStr = varAttributesOTV(10).TextString.ToString.Split(";")
                                    DataGridView5.Rows(DataGridView5.RowCount - 1).Cells(6).Value = MARKAStr(0).Replace(" (3ф.)", "").Replace(" (1ф.№1)", "").Replace(" (1ф.№2)", "").Replace(" (1ф.№3)", "")
                                    DataGridView5.Rows(DataGridView5.RowCount - 1).Cells(7).Value = varAttributesOTV(12).TextString

                                    If MARKAStr(0).Contains("(1ф.№1)") Then
                                        DataGridView5.Rows(DataGridView5.RowCount - 1).Cells(1).Value = "1-фазное (фаза №1)"

                                    End If
                                    If MARKAStr(0).Contains("(1ф.№2)") Then
                                        DataGridView5.Rows(DataGridView5.RowCount - 1).Cells(1).Value = "1-фазное (фаза №2)"

                                    End If
                                    If MARKAStr(0).Contains("(1ф.№3)") Then
                                        DataGridView5.Rows(DataGridView5.RowCount - 1).Cells(1).Value = "1-фазное (фаза №3)"

                                    End If
                                    If MARKAStr(0).Contains("(3ф.)") Then
                                        DataGridView5.Rows(DataGridView5.RowCount - 1).Cells(1).Value = "3-фазное"

                                    End If
                                End If

                                Dim riite As DataGridViewComboBoxCell = DataGridView5.Rows(DataGridView5.RowCount - 1).Cells(0)
                                For i = 0 To chep - 1
                                    riite.Items.Add(CStr(i + 1))
                                Next
                                Dim ghost = riite.Items.Contains(DataGridView5.Rows(DataGridView5.RowCount - 1).Cells(0).Tag)
                                If ghost = True Then
                                    DataGridView5.Rows(DataGridView5.RowCount - 1).Cells(0).Value = DataGridView5.Rows(DataGridView5.RowCount - 1).Cells(0).Tag
                                End If
                            Catch ex As Exception
                            End Try
                            DataGridView5.Rows(DataGridView5.RowCount - 1).Cells(2).Value = tipizmerenie.Handle
                            DataGridView5.Rows(DataGridView5.RowCount - 1).Cells(3).Value = NomotvINT1 & "-" & Form1.Nomotv

                            ' Column 8 shows property 0 divided by MASHTAB, and its tag keeps
                            ' property 1, the direction.
                            DataGridView5.Rows(DataGridView5.RowCount - 1).Cells(8).Value = Format(vardynamicblockpropertiesOTV(0).value / Form1.MASHTAB, "0.00")
                            DataGridView5.Rows(DataGridView5.RowCount - 1).Cells(8).Tag = vardynamicblockpropertiesOTV(1).value
                            DataGridView5.Rows(DataGridView5.RowCount - 1).Cells(9).Value = ComboBox1.Text
                            DataGridView5.Rows(DataGridView5.RowCount - 1).Cells(10).Value = ""
                            Try
                                Dim stoyka11 As DataGridViewComboBoxCell = DataGridView5.Rows(DataGridView5.RowCount - 1).Cells(11)
                                stoyka11.Items.Clear()
                                If DataGridView5.Rows(DataGridView5.RowCount - 1).Cells(1).Value = "3-фазное" Then
                                    stoyka11.Items.Add("TELREVAN-4 4х16")
                                    stoyka11.Items.Add("TELREVAN-4 4х25")
                                    stoyka11.Items.Add("TELREVAN-4 4х35")
                                Else
                                    stoyka11.Items.Add("TELREVAN-4 2х16")
                                    stoyka11.Items.Add("TELREVAN-4 2х25")
                                    stoyka11.Items.Add("TELREVAN-4 2х35")
                                End If

                                DataGridView5.Rows(DataGridView5.RowCount - 1).Cells(11).Value = Form1.Marca
                                DataGridView5.Rows(DataGridView5.RowCount - 1).Cells(12).Value = Form1.Magis
                            Catch ex As Exception
                            End Try
                            DataGridView5.Rows(DataGridView5.RowCount - 1).Cells(13).Value = "Редактирование"
                            DataGridView5.Rows(DataGridView5.RowCount - 1).Cells(14).ToolTipText = "Удалить абонента!"
                        Catch ex As Exception
                        End Try
                        ' The parent's "KVL_proekt" data are rewritten: slots 1 and 2 are kept,
                        ' and slot 3 becomes every handle in DataGridView5 followed by every
                        ' handle in DataGridView50, joined by "^". Example: H1 and H2 in
                        ' DataGridView5 and H9 in DataGridView50 give "H1^H2^H9".
                        Try
                            Dim XData(5) As Short
                            Dim Data(5) As Object
                            XData(0) = 1001
                            XData(1) = 1000
                            XData(2) = 1000
                            XData(3) = 1000
                            XData(4) = 1000
                            XData(5) = 1000

                            Dim mass11 As Object = Nothing
                            Dim mass111 As Object = Nothing

                            ' GetXData fills mass111 with the group codes and mass11 with the
                            ' values; if the parent carries no "KVL_proekt" data, indexing mass11
                            ' throws and the whole rewrite is skipped.
                            BlockPAM.GetXData("KVL_proekt", mass111, mass11)

                            Data(0) = "KVL_proekt"
                            Data(1) = mass11(1)
                            Data(2) = mass11(2)
                            ' Slot 3 is "0" only when both grids are empty.
                            If DataGridView5.RowCount = 0 And DataGridView50.RowCount = 0 Then
                                Data(3) = "0"
                            Else
                                Dim volo11 As String = ""
                                For i = 0 To DataGridView5.RowCount - 1
                                    If volo11 = "" Then
                                        volo11 = DataGridView5.Rows(i).Cells(2).Value
                                    Else
                                        volo11 = volo11 + "^" + DataGridView5.Rows(i).Cells(2).Value
                                    End If
                                Next
                                For i = 0 To DataGridView50.RowCount - 1
                                    If volo11 = "" Then
                                        volo11 = DataGridView50.Rows(i).Cells(2).Value
                                    Else
                                        volo11 = volo11 + "^" + DataGridView50.Rows(i).Cells(2).Value
                                    End If
                                Next
                                Data(3) = volo11
                            End If
                            ' Parent data written with fewer than six slots get "" and "0" in
                            ' slots 4 and 5 instead.
                            Try
                                Data(4) = mass11(4)
                                Data(5) = mass11(5)
                            Catch ex As Exception
                                Data(4) = ""
                                Data(5) = "0"
                            End Try
                            BlockPAM.SetXData(XData, Data)
                            BlockPAM.Update()
                        Catch ex As Exception
                        End Try
                    Catch ex As Exception
                    End Try
                    koff = 0
                    ' With more than one branch requested, the block just made becomes the
                    ' template for the copies, as for the 2023 block; otherwise a success toast
                    ' ends the command.
                    If CInt(ToolStripComboBox3.Text) > 1 Then
                        vibor0 = 1
                        chechvibor = 1
                        vibor1 = DataGridView5.RowCount - 1
                        Form1.Nomotv = DataGridView5.RowCount + 1
                        tipizmerenie1 = tipizmerenie

                    Else
                        Try
                            Dim Toast0 = New ToastForm(rng.Next(2000, 2000), "Команда выполнена успешно!!!")
                            Toast0.Height = rng.Next(100, 100)
                            Toast0.Show()
                        Catch ex As Exception
                        End Try
                    End If
                End If

                If vibor0 = 1 Then
                    koff = 1
                    ' The first stage's check for a zero span limit, which a pole that already
                    ' has a branch of this kind skips.
                    If (Form1.ComboBox7.SelectedIndex <> 0 Or ToolStripComboBox5.SelectedIndex = 1) And Form1.DLINAPROLET(11) = 0 Then
                        MsgBox("Установите длину пролёта до абонента или уберите ограничение !!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Ошибка")
                        GoTo Zavershenie
                    End If
                    ' The occupied directions are rebuilt from properties 1 of the parent,
                    ' BlockPAM1 and every listed branch, including one added by the first stage.
                    vibor2 = 0

                    If ToolStripComboBox5.SelectedIndex = 0 Then
                        Form1.FunActiv()
                    End If
                    If ToolStripComboBox5.SelectedIndex = 1 Then 'авто
                        massvstavOPORA(vibor2) = vardynamicblockpropertiesBlPAM(1).value
                        vibor2 = vibor2 + 1
                        If vardynamicblockpropertiesBlPAM1(1).value > Math.PI Then
                            massvstavOPORA(vibor2) = vardynamicblockpropertiesBlPAM1(1).value - Math.PI
                        Else
                            massvstavOPORA(vibor2) = Math.PI + vardynamicblockpropertiesBlPAM1(1).value
                        End If
                        vibor2 = vibor2 + 1
                        For i = 0 To DataGridView5.RowCount - 1
                            Dim Id = Activdoc.HandleToObject(DataGridView5.Rows(i).Cells(2).Value)
                            Dim maker7 = Id.GetDynamicBlockProperties
                            massvstavOPORA(vibor2) = maker7(1).value
                            DataGridView5.Rows(i).Cells(8).Value = Format(maker7(0).value / (Form1.MASHTAB), "0.00")
                            vibor2 = vibor2 + 1
                        Next
                    End If

                    Try
                        ' Each pass picks or searches a direction exactly as in the first stage
                        ' for this block kind; the prompt number is e0 + 1.
                        For e0 = chechvibor To CInt(ToolStripComboBox3.Text) - 1

                            Dim Mashtab As Double = 0
                            Dim Napravl As Double = 0

                            Try
                                If ToolStripComboBox5.SelectedIndex = 0 Then
                                    Dim pin1(2), pin2(2) As Double
                                    pin2 = BlockPAM.InsertionPoint
                                    pin1 = Activdoc.Utility.GetPoint(pin2, "Укажите точку подключения абонента №" & e0 + 1)
                                    Napravl = Activdoc.Utility.AngleFromXAxis(pin2, pin1)

                                    Mashtab = Math.Sqrt((pin2(0) - pin1(0)) * (pin2(0) - pin1(0)) + (pin2(1) - pin1(1)) * (pin2(1) - pin1(1)))
                                    If Form1.DLINAPROLET(11) <> 0 Then
                                        If Form1.DLINAPROLET(11) * Form1.MASHTAB < Mashtab Then
                                            Mashtab = Form1.DLINAPROLET(11) * Form1.MASHTAB
                                        End If
                                    End If
                                End If
                                If ToolStripComboBox5.SelectedIndex = 1 Then
                                    Mashtab = Form1.DLINAPROLET(11) * Form1.MASHTAB
                                    Dim L1 As Double = Math.PI / 4
Line3:
                                    For i = 0 To vibor2 - 1
                                        If Math.Abs(massvstavOPORA(i) - Napravl) < L1 Or (2 * Math.PI - massvstavOPORA(i) + Napravl) < L1 Then
                                            Napravl = Napravl + L1
                                            If Napravl >= 2 * Math.PI Then

                                                If L1 = Math.PI / 6 Then
                                                    MsgBox("Постройте ответвление вручную!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Ошибка")
                                                    GoTo Zavershenie
                                                End If
                                                L1 = Math.PI / 6
                                                Napravl = 0
                                            End If
                                            GoTo Line3

                                        End If
                                    Next
                                End If
                            Catch ex As Exception
                                Try
                                    Dim Toast0 = New ToastForm(rng.Next(2000, 2000), "Не указана точка!!!")
                                    Toast0.Height = rng.Next(100, 100)
                                    Toast0.Show()
                                Catch
                                End Try
                                GoTo Zavershenie
                            End Try
                            ' Copies are made as for the 2023 block, but the copy's geometry is
                            ' only properties 0 and 1, and nothing is written to masBLOCK2023.
                            DataGridView5.Rows.AddCopy(vibor1)
                            Dim NewRow As String = ""
                            Try
                                If TextBox1.Text <> "" Then

                                    Dim slova As String = TextBox1.Text
                                    Dim words() As String = (From m As Match In Regex.Matches(slova, "[0-9]+(\[0-9]+)?") Select m.Value).ToArray()
                                    If words.Length = 1 Then
                                        NewRow = words(0)
                                    Else
                                        NewRow = slova.Substring(slova.IndexOf(words(0)), slova.Length - slova.IndexOf(words(0)))
                                    End If
                                End If
                            Catch ex As Exception

                            End Try

                            ' The copy keeps the template's attributes and properties apart from
                            ' the span, the direction and the text of attribute 1.
                            Dim NewBlock = tipizmerenie1.Copy
                            Dim poina = NewBlock.GetAttributes
                            Dim poinb = NewBlock.GetDynamicBlockProperties
                            ' Setting properties 1 and 0 is enough to turn and size the copy; the
                            ' direction is also added to the occupied list for the next pass.
                            poinb(1).value = Napravl
                            poinb(0).value = Mashtab
                            massvstavOPORA(vibor2) = Napravl
                            vibor2 = vibor2 + 1

                            DataGridView5.Rows(DataGridView5.RowCount - 1).Cells(0).Value = DataGridView5.Rows(vibor1).Cells(0).Value
                            DataGridView5.Rows(DataGridView5.RowCount - 1).Cells(1).Value = DataGridView5.Rows(vibor1).Cells(1).Value
                            DataGridView5.Rows(DataGridView5.RowCount - 1).Cells(2).Value = NewBlock.Handle
                            DataGridView5.Rows(DataGridView5.RowCount - 1).Cells(3).Value = NewRow & "-" & DataGridView5.RowCount
                            DataGridView5.Rows(DataGridView5.RowCount - 1).Cells(4).Value = DataGridView5.Rows(vibor1).Cells(4).Value
                            DataGridView5.Rows(DataGridView5.RowCount - 1).Cells(5).Value = DataGridView5.Rows(vibor1).Cells(5).Value
                            DataGridView5.Rows(DataGridView5.RowCount - 1).Cells(6).Value = DataGridView5.Rows(vibor1).Cells(6).Value
                            DataGridView5.Rows(DataGridView5.RowCount - 1).Cells(7).Value = DataGridView5.Rows(vibor1).Cells(7).Value
                            ' The span is shown in span units: property 0 of 60 with MASHTAB 2
                            ' shows 30.00.
                            DataGridView5.Rows(DataGridView5.RowCount - 1).Cells(8).Value = Format(CDbl(poinb(0).value) / Form1.MASHTAB, "0.00")
                            DataGridView5.Rows(DataGridView5.RowCount - 1).Cells(8).Tag = poinb(1).value
                            DataGridView5.Rows(DataGridView5.RowCount - 1).Cells(9).Value = DataGridView5.Rows(vibor1).Cells(9).Value
                            DataGridView5.Rows(DataGridView5.RowCount - 1).Cells(10).Value = ""
                            DataGridView5.Rows(DataGridView5.RowCount - 1).Cells(15).Value = DataGridView5.Rows(vibor1).Cells(15).Value

                            DataGridView5.Rows(DataGridView5.RowCount - 1).Cells(11).Value = DataGridView5.Rows(vibor1).Cells(11).Value

                            DataGridView5.Rows(DataGridView5.RowCount - 1).Cells(12).Value = DataGridView5.Rows(vibor1).Cells(12).Value

                            DataGridView5.Rows(DataGridView5.RowCount - 1).Cells(13).Value = "Редактирование"
                            DataGridView5.Rows(DataGridView5.RowCount - 1).Cells(14).ToolTipText = "Удалить абонента!"

                            ' Attribute 1 is rebuilt with the row-count-based number, such as
                            ' "12-5", above the text of ComboBox1. FunLvinoska, FunDLINA and
                            ' SEREDINA then receive the copy's properties and attributes.
                            poina(1).TextString = "{\LОтв. №" & NewRow & "-" & DataGridView5.RowCount & "}\P" & ComboBox1.Text
                            Form1.FunLvinoska(poina, poinb, NewBlock, 0, Form1.Nomotv)
                            Form1.FunDLINA(poinb, poina)
                            Form1.SEREDINA(poinb, poina, NewBlock)
                            NewBlock.Update()
                        Next
                    Catch ex As Exception
                    End Try
                    ' After the loop the parent's "KVL_proekt" list is rewritten by the same rule
                    ' as in the first stage, so it now also holds every copy made in this click.
                    Try
                        Dim XData(5) As Short
                        Dim Data(5) As Object
                        XData(0) = 1001
                        XData(1) = 1000
                        XData(2) = 1000
                        XData(3) = 1000
                        XData(4) = 1000
                        XData(5) = 1000

                        Dim mass11 As Object = Nothing
                        Dim mass111 As Object = Nothing

                        BlockPAM.GetXData("KVL_proekt", mass111, mass11)

                        Data(0) = "KVL_proekt"
                        Data(1) = mass11(1)
                        Data(2) = mass11(2)
                        If DataGridView5.RowCount = 0 And DataGridView50.RowCount = 0 Then
                            Data(3) = "0"
                        Else
                            Dim volo11 As String = ""
                            For i = 0 To DataGridView5.RowCount - 1
                                If volo11 = "" Then
                                    volo11 = DataGridView5.Rows(i).Cells(2).Value
                                Else
                                    volo11 = volo11 + "^" + DataGridView5.Rows(i).Cells(2).Value
                                End If
                            Next
                            For i = 0 To DataGridView50.RowCount - 1
                                If volo11 = "" Then
                                    volo11 = DataGridView50.Rows(i).Cells(2).Value
                                Else
                                    volo11 = volo11 + "^" + DataGridView50.Rows(i).Cells(2).Value
                                End If
                            Next
                            Data(3) = volo11
                        End If
                        Try
                            Data(4) = mass11(4)
                            Data(5) = mass11(5)
                        Catch ex As Exception
                            Data(4) = ""
                            Data(5) = "0"
                        End Try
                        BlockPAM.SetXData(XData, Data)
                        BlockPAM.Update()
                    Catch ex As Exception
                    End Try
                    koff = 0
                    Try
                        Dim Toast0 = New ToastForm(rng.Next(2000, 2000), "Команда выполнена успешно!!!")
                        Toast0.Height = rng.Next(100, 100)
                        Toast0.Show()
                    Catch ex As Exception
                    End Try
                End If

            End If
            ' On the paths that reach this point, the next branch number is reset from the final
            ' row count and Obhandle is cleared; jumps to Zavershenie skip these two steps.
            Form1.Nomotv = DataGridView5.RowCount + 1
            Form1.Obhandle = ""

        Catch ex As Exception
        End Try
' Every early stop and the normal end meet here, so koff is back to 0 however the command ended.
' The FunCADprov check at the top is the one exit that returns without passing this label.
Zavershenie:
        koff = 0
    End Sub


End Class

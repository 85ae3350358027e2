' Handles a change of ComboBox12 by moving the sizes of dynamic blocks in the active drawing into
' the property slot that matches the chosen shape. Index 0, 1 and 2 put the main size into
' property 33, 48 or 58, and the competing slots get a near-zero value. The secondary size goes
' into either 35/46 or 31/44, and ComboBox15 picks which slot of the pair gets it. With kolBLOK =
' 1 only the current BlockPAM is changed, using halved sizes typed in TextBox15 and TextBox17.
' Otherwise every handle in Obhandle is loaded, and each block's largest existing sizes are
' carried over to the new slots. The shared flag koff blocks re-entry while either path runs.
Imports System.Security.Cryptography
Imports System.Management
Imports System.Data.OleDb
Imports AxAcroPDFLib
Imports Newtonsoft
Partial Public Class Form1
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' For an index outside 0 to 2, such as -1 after the list is cleared, no size property is
    ''' written, but Update is still called on the block or blocks. ComboBox12's index is read again
    ''' at each branch, so all three checks act on the same selection only because nothing here
    ''' changes ComboBox12 itself.
    ''' </summary>
    Private Sub ComboBox12_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ComboBox12.SelectedIndexChanged
        ' This outer handler catches whatever the inner handlers do not. That includes a handle in
        ' the batch loop that cannot be resolved. It hides the progress bar and shows the message.
        Try
            ' koff is 0 when no update is running. Both paths set it to 1 while they write
            ' properties and back to 0 afterwards. Any re-entry into this handler while that work
            ' runs therefore falls through without touching a block.
            If koff = 0 Then
                ' kolBLOK = 1 takes the single-block path, which writes into the current BlockPAM
                ' and its already loaded property array. Any other value takes the batch path,
                ' which loads each block listed in Obhandle.
                If kolBLOK = 1 Then
                    If koff = 0 Then
                        Try
                            ' Set before ComboBox15 and GEOMETRIA are touched, so the guard above
                            ' already holds while they run.
                            koff = 1
                            ' For index 0 or 1, ComboBox15 is forced to the same index. The paired
                            ' sizes below then go to 35 and 31 for index 0, and to 46 and 44 for
                            ' index 1. For index 2, ComboBox15 keeps the user's choice and is
                            ' enabled further down.
                            If ComboBox12.SelectedIndex = 0 Or ComboBox12.SelectedIndex = 1 Then
                                ComboBox15.SelectedIndex = ComboBox12.SelectedIndex
                            End If

                            ' This call sits outside the Try below. An exception from it skips
                            ' every property write and the Update, lands in the empty Catch at the
                            ' end of this block, and is not shown to the user.
                            GEOMETRIA(0)

                            ' Any exception in the writes below stops at the first failing write,
                            ' skips Update and is shown in a message box. Non-numeric text in
                            ' TextBox15 or TextBox17 that fails the implicit conversion to a
                            ' number is one example. Writes made before the failure stay in the
                            ' property array.
                            Try
                                If ComboBox12.SelectedIndex = 0 Then
                                    ' Label33 is relabelled to width in metres only while its
                                    ' colour is black. Any other colour leaves its text alone.
                                    If Label33.ForeColor = Color.Black Then Label33.Text = "Ширина, м"
                                    ComboBox15.Enabled = False
                                    'превращаем в блок
                                    vardynamicblockpropertiesBlPAM(33).value = TextBox15.Text * MASHTAB / 2
                                    ' Property 33 has just received half of the TextBox15 value
                                    ' times MASHTAB: "3" with MASHTAB 100 gives 150. The competing
                                    ' slot 48 gets 0.0001 × MASHTAB = 0.01 instead of zero. The
                                    ' batch path's largest-of comparison will then pick 33 back
                                    ' out, as long as the real size before scaling exceeds 0.0001.
                                    vardynamicblockpropertiesBlPAM(48).value = 0.0001 * MASHTAB
                                    ' For index 0 and 1, slot 58 is flattened only when NOVIYBlock
                                    ' = 1. Index 2 writes it regardless.
                                    If NOVIYBlock = 1 Then
                                        vardynamicblockpropertiesBlPAM(58).value = 0.0001 * MASHTAB
                                    End If
                                    ' When ComboBox15 is hidden, the Else branch flattens all four
                                    ' secondary slots 31, 44, 35 and 46. A block that carried a
                                    ' secondary size from earlier loses it.
                                    If ComboBox15.Visible = True Then

                                        ' Property 15 above 0.1 counts as a present secondary
                                        ' element for the 35/46 pair. At 0.1 or below, both slots
                                        ' of the pair are flattened.
                                        If vardynamicblockpropertiesBlPAM(15).value > 0.1 Then

                                            ' With ComboBox15 at 0, the halved TextBox17 value
                                            ' goes to 35 and 46 is flattened. For example, "1.2"
                                            ' with MASHTAB 50 gives 35 = 30 and 46 = 0.005. Any
                                            ' ComboBox15 index other than 0 or 1 leaves both slots
                                            ' as they were.
                                            If ComboBox15.SelectedIndex = 0 Then
                                                vardynamicblockpropertiesBlPAM(35).value = TextBox17.Text * MASHTAB / 2
                                                vardynamicblockpropertiesBlPAM(46).value = 0.0001 * MASHTAB
                                            End If


                                            ' Index 1 swaps the roles, so the same TextBox17 size
                                            ' lands in 46 and 35 is flattened.
                                            If ComboBox15.SelectedIndex = 1 Then
                                                vardynamicblockpropertiesBlPAM(46).value = TextBox17.Text * MASHTAB / 2

                                                vardynamicblockpropertiesBlPAM(35).value = 0.0001 * MASHTAB
                                            End If


                                        Else
                                            ' Without a secondary element on this side, neither
                                            ' slot keeps a size, whatever ComboBox15 shows.
                                            vardynamicblockpropertiesBlPAM(35).value = 0.0001 * MASHTAB
                                            vardynamicblockpropertiesBlPAM(46).value = 0.0001 * MASHTAB
                                        End If


                                        ' The 31/44 pair is gated by property 13 in the same way.
                                        ' When 13 is 0.1 or below, the pair may still receive a
                                        ' size under the newer block layout, as decided below.
                                        If vardynamicblockpropertiesBlPAM(13).value > 0.1 Then
                                            If ComboBox15.SelectedIndex = 0 Then
                                                vardynamicblockpropertiesBlPAM(31).value = TextBox17.Text * MASHTAB / 2
                                                vardynamicblockpropertiesBlPAM(44).value = 0.0001 * MASHTAB
                                            End If
                                            ' As with the 35/46 pair, index 1 sends the size to
                                            ' the second slot, 44, and flattens 31.
                                            If ComboBox15.SelectedIndex = 1 Then
                                                vardynamicblockpropertiesBlPAM(44).value = TextBox17.Text * MASHTAB / 2
                                                vardynamicblockpropertiesBlPAM(31).value = 0.0001 * MASHTAB
                                            End If

                                        Else
                                            ' Only the newer layout (NOVIYBlock = 1) gets a second
                                            ' test before the 31/44 pair is flattened. Older
                                            ' blocks have the pair flattened straight away.
                                            If NOVIYBlock = 1 Then
                                                ' This parses as (TextBox4.Text = "0") = False. It
                                                ' is true for any text other than exactly "0",
                                                ' including an empty box.
                                                If TextBox4.Text = "0" = False Then
                                                    ' Properties 52 and 54 are each compared with twice
                                                    ' property 15, with 0.1 of slack. With 15 = 0.5 the
                                                    ' limit is 1.0, so 52 = 0.95 passes (0.95 + 0.1 =
                                                    ' 1.05 ≥ 1.0). If both pass, the pair is flattened.
                                                    ' If 52 passes and 54 does not, ComboBox15 decides
                                                    ' which slot gets the size. If 52 fails, both slots
                                                    ' are flattened.
                                                    If vardynamicblockpropertiesBlPAM(52).value + 0.1 >= 2 * vardynamicblockpropertiesBlPAM(15).value Then
                                                        If vardynamicblockpropertiesBlPAM(54).value + 0.1 >= 2 * vardynamicblockpropertiesBlPAM(15).value Then
                                                            vardynamicblockpropertiesBlPAM(31).value = 0.0001 * MASHTAB
                                                            vardynamicblockpropertiesBlPAM(44).value = 0.0001 * MASHTAB

                                                        Else
                                                            ' Reached only when 52 passes the test and 54 falls
                                                            ' short of it. The pair then follows ComboBox15
                                                            ' exactly as in the property 13 case above.
                                                            If ComboBox15.SelectedIndex = 0 Then
                                                                vardynamicblockpropertiesBlPAM(31).value = TextBox17.Text * MASHTAB / 2
                                                                vardynamicblockpropertiesBlPAM(44).value = 0.0001 * MASHTAB
                                                            End If

                                                            If ComboBox15.SelectedIndex = 1 Then
                                                                vardynamicblockpropertiesBlPAM(44).value = TextBox17.Text * MASHTAB / 2
                                                                vardynamicblockpropertiesBlPAM(31).value = 0.0001 * MASHTAB
                                                            End If
                                                        End If
                                                    Else
                                                        ' Property 52 fell short of twice property 15 even
                                                        ' with the 0.1 slack, so no secondary size is kept
                                                        ' on this side.
                                                        vardynamicblockpropertiesBlPAM(31).value = 0.0001 * MASHTAB
                                                        vardynamicblockpropertiesBlPAM(44).value = 0.0001 * MASHTAB

                                                    End If
                                                Else
                                                    ' Reached when TextBox4 holds exactly "0".
                                                    vardynamicblockpropertiesBlPAM(31).value = 0.0001 * MASHTAB
                                                    vardynamicblockpropertiesBlPAM(44).value = 0.0001 * MASHTAB

                                                End If
                                            Else

                                                ' In the older layout nothing else decides the 31/44
                                                ' pair, so it is flattened.
                                                vardynamicblockpropertiesBlPAM(31).value = 0.0001 * MASHTAB
                                                vardynamicblockpropertiesBlPAM(44).value = 0.0001 * MASHTAB

                                            End If
                                        End If

                                    Else
                                        vardynamicblockpropertiesBlPAM(31).value = 0.0001 * MASHTAB
                                        vardynamicblockpropertiesBlPAM(44).value = 0.0001 * MASHTAB
                                        vardynamicblockpropertiesBlPAM(35).value = 0.0001 * MASHTAB
                                        vardynamicblockpropertiesBlPAM(46).value = 0.0001 * MASHTAB
                                    End If


                                End If
                                ' Index 1 mirrors index 0 with slots 33 and 48 exchanged. The
                                ' halved TextBox15 size goes to 48 and 33 is flattened. The
                                ' secondary-slot rules below are the same as for index 0.
                                If ComboBox12.SelectedIndex = 1 Then
                                    ' The label shows diameter in metres, again only while it is
                                    ' black.
                                    If Label33.ForeColor = Color.Black Then Label33.Text = "Диаметр, м"
                                    ComboBox15.Enabled = False
                                    'превращаем в блок

                                    vardynamicblockpropertiesBlPAM(48).value = TextBox15.Text * MASHTAB / 2
                                    ' For example, TextBox15 "0.8" with MASHTAB 200 gives 48 = 80
                                    ' and 33 = 0.02.
                                    vardynamicblockpropertiesBlPAM(33).value = 0.0001 * MASHTAB

                                    If NOVIYBlock = 1 Then
                                        vardynamicblockpropertiesBlPAM(58).value = 0.0001 * MASHTAB
                                    End If
                                    If ComboBox15.Visible = True Then

                                        ' TextBox17 is converted again for each slot it fills. A
                                        ' bad value therefore fails at its first use here, after
                                        ' 48 and 33 are already written.
                                        If vardynamicblockpropertiesBlPAM(15).value > 0.1 Then

                                            If ComboBox15.SelectedIndex = 0 Then
                                                vardynamicblockpropertiesBlPAM(35).value = TextBox17.Text * MASHTAB / 2
                                                vardynamicblockpropertiesBlPAM(46).value = 0.0001 * MASHTAB
                                            End If
                                            If ComboBox15.SelectedIndex = 1 Then
                                                vardynamicblockpropertiesBlPAM(46).value = TextBox17.Text * MASHTAB / 2

                                                vardynamicblockpropertiesBlPAM(35).value = 0.0001 * MASHTAB
                                            End If

                                        Else
                                            vardynamicblockpropertiesBlPAM(35).value = 0.0001 * MASHTAB
                                            vardynamicblockpropertiesBlPAM(46).value = 0.0001 * MASHTAB
                                        End If


                                        ' Property 13 gates the 31/44 pair exactly as in the width
                                        ' case. The pair is checked after 35/46, so a failure here
                                        ' leaves the 35/46 writes in place.
                                        If vardynamicblockpropertiesBlPAM(13).value > 0.1 Then

                                            If ComboBox15.SelectedIndex = 0 Then
                                                vardynamicblockpropertiesBlPAM(31).value = TextBox17.Text * MASHTAB / 2
                                                vardynamicblockpropertiesBlPAM(44).value = 0.0001 * MASHTAB
                                            End If

                                            If ComboBox15.SelectedIndex = 1 Then
                                                vardynamicblockpropertiesBlPAM(44).value = TextBox17.Text * MASHTAB / 2

                                                vardynamicblockpropertiesBlPAM(31).value = 0.0001 * MASHTAB
                                            End If
                                        Else

                                            ' The same newer-layout fallback as for index 0. The
                                            ' flattening branches below are reached when TextBox4
                                            ' is exactly "0", or when 52 or both 52 and 54 meet
                                            ' the twice-property-15 limit.
                                            If NOVIYBlock = 1 Then
                                                If TextBox4.Text = "0" = False Then
                                                    ' With property 15 at 0, the limit is 0. Any 52 of
                                                    ' -0.1 or more passes, so the outcome then rests on
                                                    ' 54 alone.
                                                    If vardynamicblockpropertiesBlPAM(52).value + 0.1 >= 2 * vardynamicblockpropertiesBlPAM(15).value Then
                                                        If vardynamicblockpropertiesBlPAM(54).value + 0.1 >= 2 * vardynamicblockpropertiesBlPAM(15).value Then
                                                            vardynamicblockpropertiesBlPAM(31).value = 0.0001 * MASHTAB
                                                            vardynamicblockpropertiesBlPAM(44).value = 0.0001 * MASHTAB
                                                        Else
                                                            If ComboBox15.SelectedIndex = 0 Then
                                                                vardynamicblockpropertiesBlPAM(31).value = TextBox17.Text * MASHTAB / 2
                                                                vardynamicblockpropertiesBlPAM(44).value = 0.0001 * MASHTAB
                                                            End If

                                                            If ComboBox15.SelectedIndex = 1 Then
                                                                vardynamicblockpropertiesBlPAM(44).value = TextBox17.Text * MASHTAB / 2

                                                                vardynamicblockpropertiesBlPAM(31).value = 0.0001 * MASHTAB
                                                            End If
                                                        End If
                                                    Else
                                                        vardynamicblockpropertiesBlPAM(31).value = 0.0001 * MASHTAB
                                                        vardynamicblockpropertiesBlPAM(44).value = 0.0001 * MASHTAB


                                                    End If
                                                Else
                                                    vardynamicblockpropertiesBlPAM(31).value = 0.0001 * MASHTAB
                                                    vardynamicblockpropertiesBlPAM(44).value = 0.0001 * MASHTAB


                                                End If
                                            Else
                                                ' In the older layout, a missing element under
                                                ' property 13 always flattens 31 and 44 here.
                                                vardynamicblockpropertiesBlPAM(31).value = 0.0001 * MASHTAB
                                                vardynamicblockpropertiesBlPAM(44).value = 0.0001 * MASHTAB


                                            End If


                                        End If


                                    Else
                                        ' A hidden ComboBox15 clears every secondary slot for the
                                        ' diameter shape too.
                                        vardynamicblockpropertiesBlPAM(31).value = 0.0001 * MASHTAB
                                        vardynamicblockpropertiesBlPAM(44).value = 0.0001 * MASHTAB
                                        vardynamicblockpropertiesBlPAM(35).value = 0.0001 * MASHTAB
                                        vardynamicblockpropertiesBlPAM(46).value = 0.0001 * MASHTAB
                                    End If

                                End If


                                ' Index 2 is the only choice that writes slot 58, and it does so
                                ' without checking NOVIYBlock. It is also the only choice that
                                ' leaves ComboBox15 enabled.
                                If ComboBox12.SelectedIndex = 2 Then
                                    If Label33.ForeColor = Color.Black Then Label33.Text = "Диаметр, м"
                                    ComboBox15.Enabled = True

                                    'превращаем в блок

                                    vardynamicblockpropertiesBlPAM(48).value = 0.0001 * MASHTAB
                                    vardynamicblockpropertiesBlPAM(33).value = 0.0001 * MASHTAB
                                    ' For example, TextBox15 "1" with MASHTAB 100 puts 50 into 58,
                                    ' while 33 and 48 hold 0.01 each.
                                    vardynamicblockpropertiesBlPAM(58).value = TextBox15.Text * MASHTAB / 2

                                    ' Unlike indices 0 and 1, a hidden ComboBox15 leaves all four
                                    ' secondary slots as they were. When property 13 is 0.1 or
                                    ' below, the 31/44 pair is flattened without the NOVIYBlock
                                    ' and TextBox4 tests.
                                    If ComboBox15.Visible = True Then


                                        ' The 35/46 rule matches the other two shapes. Because
                                        ' ComboBox15 is not forced here, its index may be any
                                        ' value the user chose, and an index outside 0 and 1
                                        ' writes neither slot.
                                        If vardynamicblockpropertiesBlPAM(15).value > 0.1 Then
                                            If ComboBox15.SelectedIndex = 0 Then
                                                vardynamicblockpropertiesBlPAM(35).value = TextBox17.Text * MASHTAB / 2
                                                vardynamicblockpropertiesBlPAM(46).value = 0.0001 * MASHTAB
                                            End If

                                            If ComboBox15.SelectedIndex = 1 Then
                                                vardynamicblockpropertiesBlPAM(46).value = TextBox17.Text * MASHTAB / 2

                                                vardynamicblockpropertiesBlPAM(35).value = 0.0001 * MASHTAB
                                            End If
                                        Else
                                            vardynamicblockpropertiesBlPAM(35).value = 0.0001 * MASHTAB
                                            vardynamicblockpropertiesBlPAM(46).value = 0.0001 * MASHTAB
                                        End If

                                        If vardynamicblockpropertiesBlPAM(13).value > 0.1 Then
                                            If ComboBox15.SelectedIndex = 0 Then
                                                vardynamicblockpropertiesBlPAM(31).value = TextBox17.Text * MASHTAB / 2
                                                vardynamicblockpropertiesBlPAM(44).value = 0.0001 * MASHTAB
                                            End If
                                            ' Index 1 of ComboBox15 sends the size to 44 and
                                            ' flattens 31.
                                            If ComboBox15.SelectedIndex = 1 Then
                                                vardynamicblockpropertiesBlPAM(44).value = TextBox17.Text * MASHTAB / 2

                                                vardynamicblockpropertiesBlPAM(31).value = 0.0001 * MASHTAB


                                            End If
                                        Else
                                            ' There is no newer-layout fallback for index 2, so
                                            ' the pair is flattened whenever property 13 is 0.1 or
                                            ' below.
                                            vardynamicblockpropertiesBlPAM(31).value = 0.0001 * MASHTAB
                                            vardynamicblockpropertiesBlPAM(44).value = 0.0001 * MASHTAB
                                        End If


                                    End If

                                End If
                                ' Update runs once after all writes for the chosen index. It is
                                ' skipped if any write above threw.
                                BlockPAM.Update()
                            Catch ex As Exception
                                ' Only the exception text is shown. koff is still reset below,
                                ' because this Catch handles the exception.
                                MsgBox(ex.Message)

                            End Try



                            ' Reached once the inner Try block has finished, whether it succeeded
                            ' or its Catch showed a message. The guard is then released for the
                            ' next selection change.
                            koff = 0
                        Catch

                        End Try
                    End If


                Else

                    ' In batch mode the list is switched to DropDownList, so ComboBox12 accepts
                    ' only listed entries and no typed text.
                    ComboBox12.DropDownStyle = ComboBoxStyle.DropDownList


                    ' Obhandle holds block handles joined by "^", and each piece is resolved
                    ' separately. For example, "A^B" gives two entries.
                    Dim totalshema As String() = Obhandle.Split("^")

                    If totalshema.Length > 0 Then
                        ' The toolbar is swapped for the progress bar while the loop runs. The
                        ' same three settings are restored after the loop and in the outer Catch.
                        ToolStrip4.Visible = False
                        ProgressBar1.Visible = True
                        ProgressBar1.Minimum = 0
                        ' Maximum is one less than the handle count, and PerformStep runs before
                        ' each block. With 3 handles the bar shows 1, then 2, then stays at 2,
                        ' because PerformStep does not go past Maximum.
                        ProgressBar1.Maximum = totalshema.Length - 1
                        ProgressBar1.Value = 0
                        ProgressBar1.Step = 1

                        For ii As Integer = 0 To totalshema.Length - 1

                            ProgressBar1.PerformStep()
                            ' This call is outside any inner Try. A handle that cannot be resolved
                            ' throws to the outer Catch, leaving the remaining handles unprocessed
                            ' and skipping the toast.
                            BlockPAM = Activdoc.HandleToObject(totalshema(ii))

                            ' BlockPAM and the property array are form fields reassigned for each
                            ' block, so after the loop they refer to the last handle in Obhandle.
                            vardynamicblockpropertiesBlPAM = BlockPAM.GetDynamicBlockProperties

                            ' Blocks whose property 23 equals either of the two listed type names
                            ' are left untouched. And evaluates both comparisons every time.
                            If vardynamicblockpropertiesBlPAM(23).value <> "3. Ответвление" And vardynamicblockpropertiesBlPAM(23).value <> "6. Ответвление (без выноски провода)" Then


                                ' SHld and SHrab start at 0 for each block. They are filled from
                                ' the block's current sizes before anything is written, so the
                                ' writes below cannot overwrite the values they read.
                                Dim SHld As Double = 0
                                Dim SHrab As Double = 0
                                ' An exception while reading sizes skips this block, so no
                                ' partial sizes are written into it.
                                Try


                                    ' SHld is the largest of the primary slots 33, 48 and, for the
                                    ' newer layout, 58, divided by MASHTAB. For example, MASHTAB
                                    ' 100 with 33 = 0.01, 48 = 150 and 58 = 0.01 gives SHld = 1.5.
                                    ' Ties go to the later slot, since each test uses a strict >.
                                    If NOVIYBlock = 1 Then
                                        If vardynamicblockpropertiesBlPAM(33).value > vardynamicblockpropertiesBlPAM(48).value Then
                                            If vardynamicblockpropertiesBlPAM(33).value > vardynamicblockpropertiesBlPAM(58).value Then
                                                SHld = vardynamicblockpropertiesBlPAM(33).value / MASHTAB
                                            Else
                                                SHld = vardynamicblockpropertiesBlPAM(58).value / MASHTAB
                                            End If
                                        Else
                                            If vardynamicblockpropertiesBlPAM(48).value > vardynamicblockpropertiesBlPAM(58).value Then
                                                SHld = vardynamicblockpropertiesBlPAM(48).value / MASHTAB
                                            Else
                                                SHld = vardynamicblockpropertiesBlPAM(58).value / MASHTAB
                                            End If
                                        End If
                                    Else
                                        ' In the older layout only 33 and 48 are compared, and 58
                                        ' is never read.
                                        If vardynamicblockpropertiesBlPAM(33).value > vardynamicblockpropertiesBlPAM(48).value Then
                                            SHld = vardynamicblockpropertiesBlPAM(33).value / MASHTAB
                                        Else
                                            SHld = vardynamicblockpropertiesBlPAM(48).value / MASHTAB
                                        End If
                                    End If


                                    ' SHrab comes from the 35/46 pair when property 15 is above
                                    ' 0.1. Otherwise it comes from 31/44 when property 13 is above
                                    ' 0.1, and it stays 0 when neither is. The same largest-value
                                    ' rule applies.
                                    If vardynamicblockpropertiesBlPAM(15).value > 0.1 Then
                                        If vardynamicblockpropertiesBlPAM(35).value > vardynamicblockpropertiesBlPAM(46).value Then
                                            SHrab = vardynamicblockpropertiesBlPAM(35).value / MASHTAB

                                        Else
                                            SHrab = vardynamicblockpropertiesBlPAM(46).value / MASHTAB

                                        End If

                                    Else

                                        If vardynamicblockpropertiesBlPAM(13).value > 0.1 Then

                                            If vardynamicblockpropertiesBlPAM(31).value > vardynamicblockpropertiesBlPAM(44).value Then
                                                SHrab = vardynamicblockpropertiesBlPAM(31).value / MASHTAB
                                            Else
                                                SHrab = vardynamicblockpropertiesBlPAM(44).value / MASHTAB
                                            End If

                                        End If

                                    End If
                                Catch
                                    Continue For
                                End Try


                                ' This Try ends with an empty Catch. A failure before the inner
                                ' Try, such as setting ComboBox15, drops this block silently and
                                ' moves on to the next handle.
                                Try
                                    koff = 1

                                    If ComboBox12.SelectedIndex = 0 Or ComboBox12.SelectedIndex = 1 Then
                                        ComboBox15.SelectedIndex = ComboBox12.SelectedIndex
                                    End If


                                    ' The writes mirror the single-block path, but the sizes are
                                    ' SHld and SHrab multiplied back by MASHTAB instead of halved
                                    ' TextBox values. Each block keeps its own size and only the
                                    ' slot holding it changes. For example, with MASHTAB 100 a
                                    ' block with 48 = 150 switched to index 0 gets 33 = 150 and 48
                                    ' = 0.01.
                                    Try
                                        If ComboBox12.SelectedIndex = 0 Then
                                            If Label33.ForeColor = Color.Black Then Label33.Text = "Ширина, м"

                                            ComboBox15.Enabled = False
                                            'превращаем в блок
                                            vardynamicblockpropertiesBlPAM(33).value = SHld * MASHTAB
                                            vardynamicblockpropertiesBlPAM(48).value = 0.0001 * MASHTAB


                                            If NOVIYBlock = 1 Then
                                                vardynamicblockpropertiesBlPAM(58).value = 0.0001 * MASHTAB
                                            End If
                                            ' The visibility of ComboBox15 is read from the form
                                            ' for every block, so all blocks in one run follow the
                                            ' same hidden or shown rule.
                                            If ComboBox15.Visible = True Then
                                                If vardynamicblockpropertiesBlPAM(15).value > 0.1 Then


                                                    If ComboBox15.SelectedIndex = 0 Then
                                                        ' Property 15 is above 0.1 here, so SHrab was read
                                                        ' from the 35/46 pair. The size only moves between
                                                        ' the two slots of that pair.
                                                        vardynamicblockpropertiesBlPAM(35).value = SHrab * MASHTAB
                                                        vardynamicblockpropertiesBlPAM(46).value = 0.0001 * MASHTAB
                                                    End If
                                                    If ComboBox15.SelectedIndex = 1 Then
                                                        vardynamicblockpropertiesBlPAM(46).value = SHrab * MASHTAB

                                                        vardynamicblockpropertiesBlPAM(35).value = 0.0001 * MASHTAB
                                                    End If

                                                Else
                                                    vardynamicblockpropertiesBlPAM(35).value = 0.0001 * MASHTAB
                                                    vardynamicblockpropertiesBlPAM(46).value = 0.0001 * MASHTAB
                                                End If

                                                If vardynamicblockpropertiesBlPAM(13).value > 0.1 Then
                                                    If ComboBox15.SelectedIndex = 0 Then
                                                        ' If property 15 was also above 0.1, SHrab came from
                                                        ' the 35/46 pair. In that case 31/44 receive that
                                                        ' pair's size rather than their own.
                                                        vardynamicblockpropertiesBlPAM(31).value = SHrab * MASHTAB
                                                        vardynamicblockpropertiesBlPAM(44).value = 0.0001 * MASHTAB
                                                    End If


                                                    If ComboBox15.SelectedIndex = 1 Then
                                                        vardynamicblockpropertiesBlPAM(44).value = SHrab * MASHTAB

                                                        vardynamicblockpropertiesBlPAM(31).value = 0.0001 * MASHTAB


                                                    End If
                                                Else
                                                    ' The newer-layout test matches the single-block
                                                    ' path, but the size written is SHrab. SHrab is 0
                                                    ' when neither property 15 nor 13 was above 0.1.
                                                    If NOVIYBlock = 1 Then
                                                        If TextBox4.Text = "0" = False Then
                                                            If vardynamicblockpropertiesBlPAM(52).value + 0.1 >= 2 * vardynamicblockpropertiesBlPAM(15).value Then
                                                                If vardynamicblockpropertiesBlPAM(54).value + 0.1 >= 2 * vardynamicblockpropertiesBlPAM(15).value Then
                                                                    vardynamicblockpropertiesBlPAM(31).value = 0.0001 * MASHTAB
                                                                    vardynamicblockpropertiesBlPAM(44).value = 0.0001 * MASHTAB
                                                                Else
                                                                    If ComboBox15.SelectedIndex = 0 Then
                                                                        vardynamicblockpropertiesBlPAM(31).value = SHrab * MASHTAB
                                                                        vardynamicblockpropertiesBlPAM(44).value = 0.0001 * MASHTAB
                                                                    End If


                                                                    If ComboBox15.SelectedIndex = 1 Then
                                                                        vardynamicblockpropertiesBlPAM(44).value = SHrab * MASHTAB

                                                                        vardynamicblockpropertiesBlPAM(31).value = 0.0001 * MASHTAB
                                                                    End If

                                                                End If
                                                            Else
                                                                ' Property 52 fell short of the limit, so the
                                                                ' block's secondary size is not carried over on this
                                                                ' side.
                                                                vardynamicblockpropertiesBlPAM(31).value = 0.0001 * MASHTAB
                                                                vardynamicblockpropertiesBlPAM(44).value = 0.0001 * MASHTAB



                                                            End If
                                                        Else
                                                            vardynamicblockpropertiesBlPAM(31).value = 0.0001 * MASHTAB
                                                            vardynamicblockpropertiesBlPAM(44).value = 0.0001 * MASHTAB



                                                        End If

                                                    Else
                                                        vardynamicblockpropertiesBlPAM(31).value = 0.0001 * MASHTAB
                                                        vardynamicblockpropertiesBlPAM(44).value = 0.0001 * MASHTAB

                                                    End If
                                                End If

                                            Else
                                                ' A hidden ComboBox15 flattens all secondary slots
                                                ' on every block in the run, discarding the SHrab
                                                ' that was read.
                                                vardynamicblockpropertiesBlPAM(31).value = 0.0001 * MASHTAB
                                                vardynamicblockpropertiesBlPAM(44).value = 0.0001 * MASHTAB
                                                vardynamicblockpropertiesBlPAM(35).value = 0.0001 * MASHTAB
                                                vardynamicblockpropertiesBlPAM(46).value = 0.0001 * MASHTAB
                                            End If


                                        End If


                                        ' For index 1 the block's primary size goes to 48 and 33
                                        ' is flattened. For example, SHld 1.5 with MASHTAB 100
                                        ' gives 48 = 150.
                                        If ComboBox12.SelectedIndex = 1 Then
                                            If Label33.ForeColor = Color.Black Then Label33.Text = "Диаметр, м"
                                            ComboBox15.Enabled = False
                                            'превращаем в блок
                                            vardynamicblockpropertiesBlPAM(48).value = SHld * MASHTAB
                                            vardynamicblockpropertiesBlPAM(33).value = 0.0001 * MASHTAB
                                            If NOVIYBlock = 1 Then
                                                vardynamicblockpropertiesBlPAM(58).value = 0.0001 * MASHTAB
                                            End If
                                            If ComboBox15.Visible = True Then

                                                If vardynamicblockpropertiesBlPAM(15).value > 0.1 Then

                                                    If ComboBox15.SelectedIndex = 0 Then
                                                        vardynamicblockpropertiesBlPAM(35).value = SHrab * MASHTAB
                                                        vardynamicblockpropertiesBlPAM(46).value = 0.0001 * MASHTAB
                                                    End If
                                                    If ComboBox15.SelectedIndex = 1 Then
                                                        vardynamicblockpropertiesBlPAM(46).value = SHrab * MASHTAB

                                                        vardynamicblockpropertiesBlPAM(35).value = 0.0001 * MASHTAB
                                                    End If

                                                Else
                                                    vardynamicblockpropertiesBlPAM(35).value = 0.0001 * MASHTAB
                                                    vardynamicblockpropertiesBlPAM(46).value = 0.0001 * MASHTAB
                                                End If


                                                ' The 31/44 handling for index 1 matches index 0,
                                                ' including the case where SHrab came from the other
                                                ' pair.
                                                If vardynamicblockpropertiesBlPAM(13).value > 0.1 Then

                                                    If ComboBox15.SelectedIndex = 0 Then
                                                        vardynamicblockpropertiesBlPAM(31).value = SHrab * MASHTAB
                                                        vardynamicblockpropertiesBlPAM(44).value = 0.0001 * MASHTAB
                                                    End If

                                                    If ComboBox15.SelectedIndex = 1 Then
                                                        vardynamicblockpropertiesBlPAM(44).value = SHrab * MASHTAB

                                                        vardynamicblockpropertiesBlPAM(31).value = 0.0001 * MASHTAB
                                                    End If
                                                Else

                                                    ' In the older layout, 31 and 44 are flattened
                                                    ' whenever property 13 is 0.1 or below, whatever
                                                    ' SHrab holds.
                                                    If NOVIYBlock = 1 Then
                                                        If TextBox4.Text = "0" = False Then
                                                            If vardynamicblockpropertiesBlPAM(52).value + 0.1 >= 2 * vardynamicblockpropertiesBlPAM(15).value Then
                                                                If vardynamicblockpropertiesBlPAM(54).value + 0.1 >= 2 * vardynamicblockpropertiesBlPAM(15).value Then
                                                                    vardynamicblockpropertiesBlPAM(31).value = 0.0001 * MASHTAB
                                                                    vardynamicblockpropertiesBlPAM(44).value = 0.0001 * MASHTAB
                                                                Else
                                                                    If ComboBox15.SelectedIndex = 0 Then
                                                                        vardynamicblockpropertiesBlPAM(31).value = SHrab * MASHTAB
                                                                        vardynamicblockpropertiesBlPAM(44).value = 0.0001 * MASHTAB
                                                                    End If


                                                                    If ComboBox15.SelectedIndex = 1 Then
                                                                        vardynamicblockpropertiesBlPAM(44).value = SHrab * MASHTAB

                                                                        vardynamicblockpropertiesBlPAM(31).value = 0.0001 * MASHTAB
                                                                    End If

                                                                End If
                                                            Else
                                                                vardynamicblockpropertiesBlPAM(31).value = 0.0001 * MASHTAB
                                                                vardynamicblockpropertiesBlPAM(44).value = 0.0001 * MASHTAB


                                                            End If
                                                        Else
                                                            vardynamicblockpropertiesBlPAM(31).value = 0.0001 * MASHTAB
                                                            vardynamicblockpropertiesBlPAM(44).value = 0.0001 * MASHTAB

                                                        End If

                                                    Else
                                                        vardynamicblockpropertiesBlPAM(31).value = 0.0001 * MASHTAB
                                                        vardynamicblockpropertiesBlPAM(44).value = 0.0001 * MASHTAB


                                                    End If
                                                End If


                                            Else
                                                vardynamicblockpropertiesBlPAM(31).value = 0.0001 * MASHTAB
                                                vardynamicblockpropertiesBlPAM(44).value = 0.0001 * MASHTAB
                                                vardynamicblockpropertiesBlPAM(35).value = 0.0001 * MASHTAB
                                                vardynamicblockpropertiesBlPAM(46).value = 0.0001 * MASHTAB
                                            End If

                                        End If

                                        ' Index 2 writes SHld into 58 even when NOVIYBlock is not
                                        ' 1. In that case SHld was read from 33 and 48 only.
                                        If ComboBox12.SelectedIndex = 2 Then
                                            If Label33.ForeColor = Color.Black Then Label33.Text = "Диаметр, м"
                                            ComboBox15.Enabled = True

                                            'превращаем в блок

                                            vardynamicblockpropertiesBlPAM(48).value = 0.0001 * MASHTAB
                                            vardynamicblockpropertiesBlPAM(33).value = 0.0001 * MASHTAB
                                            vardynamicblockpropertiesBlPAM(58).value = SHld * MASHTAB

                                            ' As in single mode, a hidden ComboBox15 leaves the
                                            ' secondary slots untouched for index 2.
                                            If ComboBox15.Visible = True Then

                                                If vardynamicblockpropertiesBlPAM(15).value > 0.1 Then


                                                    If ComboBox15.SelectedIndex = 0 Then
                                                        vardynamicblockpropertiesBlPAM(35).value = SHrab * MASHTAB
                                                        vardynamicblockpropertiesBlPAM(46).value = 0.0001 * MASHTAB
                                                    End If
                                                    If ComboBox15.SelectedIndex = 1 Then
                                                        vardynamicblockpropertiesBlPAM(46).value = SHrab * MASHTAB

                                                        vardynamicblockpropertiesBlPAM(35).value = 0.0001 * MASHTAB
                                                    End If
                                                Else
                                                    vardynamicblockpropertiesBlPAM(35).value = 0.0001 * MASHTAB
                                                    vardynamicblockpropertiesBlPAM(46).value = 0.0001 * MASHTAB
                                                End If

                                                ' The 31/44 pair is flattened directly when property
                                                ' 13 is 0.1 or below, with no TextBox4 or 52/54 test
                                                ' for this shape.
                                                If vardynamicblockpropertiesBlPAM(13).value > 0.1 Then


                                                    If ComboBox15.SelectedIndex = 0 Then
                                                        vardynamicblockpropertiesBlPAM(31).value = SHrab * MASHTAB
                                                        vardynamicblockpropertiesBlPAM(44).value = 0.0001 * MASHTAB
                                                    End If
                                                    If ComboBox15.SelectedIndex = 1 Then
                                                        vardynamicblockpropertiesBlPAM(44).value = SHrab * MASHTAB

                                                        vardynamicblockpropertiesBlPAM(31).value = 0.0001 * MASHTAB


                                                    End If
                                                Else
                                                    vardynamicblockpropertiesBlPAM(31).value = 0.0001 * MASHTAB
                                                    vardynamicblockpropertiesBlPAM(44).value = 0.0001 * MASHTAB
                                                End If


                                            End If

                                        End If



                                        ' Each block is updated after its own writes. If a write
                                        ' throws, the empty Catch skips Update for that block only
                                        ' and the loop moves on.
                                        BlockPAM.Update()
                                    Catch

                                    End Try

                                    ' Reset for each block, so the guard is released between
                                    ' blocks as well as at the end.
                                    koff = 0


                                Catch

                                End Try
                            End If

                        Next


                        ' Forces the bar to full. With a single handle, Maximum is 0 and
                        ' PerformStep never moves it.
                        ProgressBar1.Value = ProgressBar1.Maximum

                        Try
                            Dim toast As ToastForm

                            ' Random.Next with equal bounds returns that bound, so the first
                            ' argument is always 2000 and the height below is always 100.
                            toast = New ToastForm(rng.Next(2000, 2000), "Команда выполнена успешно!!!")
                            toast.Height = rng.Next(100, 100)
                            ' A failure to create or show the notification is ignored, so the UI
                            ' reset below still runs.
                            toast.Show()
                        Catch ex As Exception

                        End Try

                    End If
                    ' Runs after the loop however many blocks were skipped. The outer Catch
                    ' repeats these three lines when the loop aborts.
                    ProgressBar1.Visible = False
                    ToolStrip4.Visible = True
                    ProgressBar1.Value = 0

                End If
            End If


        Catch ex As Exception
            ProgressBar1.Visible = False
            ToolStrip4.Visible = True
            ProgressBar1.Value = 0
            ' The message is shown after the UI is restored, so the toolbar is back while the box
            ' is open.
            MsgBox(ex.Message)
        End Try
    End Sub


End Class

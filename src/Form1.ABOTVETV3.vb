' Builds branch (tap-off) poles from a main-line pole block in the CAD drawing, one per loop pass,
' until the user stops. ABOTVETV3 checks the source block, looks up its mark in the base grids,
' and takes a connection point, clamped to a maximum span when ComboBox7 allows it. It then
' inserts a linked pole block, fills its attributes and dynamic properties, and runs the branch
' dialog. Finally it builds specification strings and hands them to the shared helpers. State
' moves through form-level fields (Magis, Dopnom, Nomotv, Marca, Linia, SpecDopol and others), so
' the order of calls below matters.
Imports System.Data
Imports System.Data.SqlServerCe
Imports Newtonsoft.Json
Imports System.Math
Imports AxAcroPDFLib
Imports System.Data.Common
Imports System.Data.SQLite
Imports System.IO.Ports
Imports System.Text.RegularExpressions

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Block is a COM block reference; attribute and dynamic-property indexes are fixed positions
    ''' in that block's definition. The outer Try ends the routine silently on any unhandled
    ''' failure.
    ''' </summary>
    Sub ABOTVETV3(ByRef Block As Object, ByRef ko As Integer, ByVal T1() As Double, ByVal T2() As Double)


        Try
            Dim blkrefAtts As Object = Block.GetAttributes
            Dim ArrBlockD As Object = Block.GetDynamicBlockProperties
            ' Attribute 6 holds the line-type label that this routine writes onto every branch
            ' pole it creates. A branch pole therefore cannot be used as the source of another
            ' branch.
            If blkrefAtts(6).TextString = "Ответвительная линия" Then
                MsgBox("Выберите опору магистральной линии!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                Exit Sub
            End If
            Try
                ' Magis is cleared first so that a failed OBRVIN leaves it empty rather than
                ' holding the previous pole's line list, which is later split on ";".
                Magis = ""
                OBRVIN(blkrefAtts, blkrefAtts(2).TextString, Magis)
            Catch ex As Exception

            End Try
            Dim NewNamber As String = ""
            Dim SecondDopNamber As String = ""
            Try
                ' Attribute 1 is MText with a "\P" paragraph break; the mark is the text after the
                ' break. It must match grid column 1, while attribute 2 must match column 11.
                Dim Marka1 As String = blkrefAtts(1).TextString.ToString.Remove(0, blkrefAtts(1).TextString.ToString.IndexOf("\P") + 2)
                Dim Marka2 As String = blkrefAtts(2).TextString
                For f = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1
                    If Первоначальная_База.DataGridView3(11, f).Value = Marka2 Then
                        If Первоначальная_База.DataGridView3(1, f).Value = Marka1 Then
                            ' Column 12 of the matched row is kept whole in NewNamber and split
                            ' again later, when the specification is built.
                            Dim arrsplit = Первоначальная_База.DataGridView3(12, f).Value.ToString.Split("^")
                            ' A column-12 value with no "^", or with an empty part after it, means
                            ' no branch can be built for this mark.
                            If arrsplit.Length < 2 OrElse arrsplit(1) = "" OrElse arrsplit(1) = Nothing Then
                                MsgBox("Нельзя построить ответвление для данной марки опоры!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                                Exit Sub
                            End If
                            ' Only the first row matching both keys is used, because of the Exit
                            ' For. If no row matches, NewNamber, SecondDopNamber and SpecDopol
                            ' keep their previous or empty values.
                            SpecDopol = Первоначальная_База.DataGridView3(16, f).Value + Первоначальная_База.DataGridView3(24, f).Value
                            NewNamber = Первоначальная_База.DataGridView3(12, f).Value
                            SecondDopNamber = Первоначальная_База.DataGridView3(19, f).Value
                            Exit For
                        End If
                    End If
                Next

            Catch ex As Exception

            End Try


            Try
                Dim Marca1 As String = blkrefAtts(7).TextString
                If Marca1 <> "" And Marca1 <> "0" Then
                    ' Attribute 7 is expected as "mark*plant"; a value without "*" throws on index
                    ' 1 and is ignored by the Catch.
                    Dim Marca2() As String = Marca1.Split("*")
                    marcaOPOR = Marca2(0)
                    zavodOPOR = Marca2(1)
                End If
            Catch ex As Exception

            End Try

            T1 = Block.InsertionPoint
' Target of the "build another" loop at the end: T1 and the source block stay the same, and only
' the new point and the following steps repeat.
Povtor:
            FunActiv()
            T2 = Activdoc.Utility.GetPoint(T1, "Укажите точку присоединения к абоненту!")
            If ComboBox7.SelectedIndex Then
                Try
                    If ComboBox7.SelectedIndex Then
                        ' Planar distance minus a small epsilon, so a point exactly at the limit
                        ' is not treated as exceeding it.
                        Dim RASST As Double = Sqrt(((Abs(T1(0) - T2(0))) * (Abs(T1(0) - T2(0)))) + ((Abs(T1(1) - T2(1))) * (Abs(T1(1) - T2(1))))) - 0.0001
                        ' The maximum span is DLINAPROLET(11) scaled by MASHTAB. Example:
                        ' T1=(0,0), T2=(30,40) and a limit of 25 give RASST≈50, and T2 is moved
                        ' along the same direction to (15,20).
                        If DLINAPROLET(11) * MASHTAB < RASST Then
                            Dim RAZNICA As Double = 0
                            If DLINAPROLET(11) * MASHTAB < RASST Then
                                RAZNICA = DLINAPROLET(11) * MASHTAB
                            Else
                                RAZNICA = Sqrt(((Abs(T1(0) - T2(0))) * (Abs(T1(0) - T2(0)))) + ((Abs(T1(1) - T2(1))) * (Abs(T1(1) - T2(1)))))
                            End If
                            ' Dividing by RASST+0.0001 restores the true distance, so the moved
                            ' point lies exactly RAZNICA from T1.
                            T2(0) = (T1(0) + ((RAZNICA * (T2(0) - T1(0)))) / (RASST + 0.0001))
                            T2(1) = (T1(1) + ((RAZNICA * (T2(1) - T1(1)))) / (RASST + 0.0001))
                        End If
                    End If
                Catch ex As Exception

                End Try
            End If

            ' The new pole is inserted at the source pole's point at unit scale and zero rotation;
            ' its position is expressed through its dynamic properties rather than by moving it.
            Dim BlokOpora As Object = Activdoc.ModelSpace.InsertBlock(T1, "Блок_Опора_Нилед", 1, 1, 1, 0)
            Dim BlockRef1 As Object = Nothing
            Dim BlkAttRef1 As Object = Nothing
            BlockRef1 = BlokOpora.GetAttributes
            BlkAttRef1 = BlokOpora.GetDynamicBlockProperties

            ' Z is forced to zero so that the angle and distance below are measured in the XY
            ' plane.
            T1(2) = 0
            T2(2) = 0
            Try

                ' XData layout under the "KVL_proekt" application: index 1 is the parent handle,
                ' and index 3 is a "^"-separated list of child branch handles. The child gets its
                ' parent's handle and empty placeholders.
                Dim rcodes(5) As Short, rdata(5) As Object
                rcodes(0) = 1001
                rcodes(1) = 1000
                rcodes(2) = 1000
                rcodes(3) = 1000
                rcodes(4) = 1000
                rcodes(5) = 1000
                rdata(0) = "KVL_proekt"
                rdata(1) = Block.Handle
                rdata(2) = "0"
                rdata(3) = "0"
                rdata(4) = ""
                rdata(5) = "0"
                BlokOpora.SetXData(rcodes, rdata)
                BlokOpora.Update()

                Dim vAnwerBk As Object = Nothing
                Dim j As Object = Nothing

                Block.GetXData("KVL_proekt", j, vAnwerBk)
                rdata(0) = "KVL_proekt"
                rdata(1) = vAnwerBk(1)
                rdata(2) = vAnwerBk(2)
                ' The first branch replaces the "0" placeholder; later ones are appended. For
                ' example, "1A2" becomes "1A2^1B7".
                If vAnwerBk(3) = "0" Or vAnwerBk(3) = "" Then
                    rdata(3) = BlokOpora.Handle
                Else
                    rdata(3) = vAnwerBk(3) + "^" + BlokOpora.Handle
                End If
                ' Fields 4 and 5 are copied back unchanged; if the parent has fewer XData entries,
                ' they fall back to "" and "0".
                Try
                    rdata(4) = vAnwerBk(4)
                    rdata(5) = vAnwerBk(5)

                Catch ex As Exception
                    rdata(4) = ""
                    rdata(5) = "0"
                End Try
                Block.SetXData(rcodes, rdata)
                Block.Update()
            Catch
            End Try

            Dim RASTOP As Double = Activdoc.Utility.AngleFromXAxis(T1, T2)
            Try
                ' Under NanoCAD, the angle is taken from a temporary line that is deleted
                ' immediately, replacing the Utility result.
                If progIDstr = "NanoCAD.Application" Then
                    Dim Line As Object = Activdoc.ModelSpace.AddLine(T1, T2)
                    RASTOP = Line.Angle
                    Line.Delete()
                End If
            Catch
            End Try

            Dim RASSTOJANIE As Double = Sqrt((((T1(0) - T2(0))) * ((T1(0) - T2(0)))) + ((T1(1) - T2(1))) * ((T1(1) - T2(1))))
            Try
                Dim KolBlov As Integer = ArrBlockD.Length
                ' Property 64 is copied only from blocks with a longer dynamic-property list. A
                ' list of 61–64 entries throws, and the Catch skips the copy.
                If KolBlov > 60 Then
                    VIDPROVO = ArrBlockD(64).value
                    BlkAttRef1(64).value = ArrBlockD(64).value
                End If
            Catch
            End Try


            ' Dynamic properties 0 and 1 stretch and rotate the new block from T1 toward T2.
            BlkAttRef1(0).value = RASSTOJANIE
            BlkAttRef1(1).value = RASTOP
            BlockRef1(4).TextString = blkrefAtts(4).TextString
            Dim NAprav As String = blkrefAtts(2).TextString
            BlockRef1(2).TextString = NAprav

            BlokOpora.Layer = Block.Layer
            BlockRef1(0).TextString = "TELREVAN-4 4х16"
            ' This label is what the check at the top uses to reject branch poles as sources.
            BlockRef1(6).TextString = "Ответвительная линия"
            BlkAttRef1(13).value = ArrBlockD(13).value
            BlkAttRef1(15).value = ArrBlockD(15).value
            BlockRef1(3).TextString = blkrefAtts(3).TextString

            Try
                ComboBox20.SelectedIndex = 0
                BlockRef1(19).TextString = CStr(ComboBox20.SelectedIndex)
                If CheckBox7.Checked = False Then
                    Dim t As Object = BlokOpora.TrueColor
                    t.SetRGB(Button11.ForeColor.R, Button11.ForeColor.G, Button11.ForeColor.B)
                    BlokOpora.TrueColor = t
                End If
            Catch
            End Try

            Try
                BlkAttRef1(23).value = "6. Ответвление (без выноски провода)"
            Catch
            End Try

            Try
                ' Fills the branch dialog's cable list from the DataGridView1 row whose column 1
                ' equals the source's attribute 2. An empty column 8 gives three default cables.
                For h = 0 To Первоначальная_База.DataGridView1.Rows.Count - 1
                    If Первоначальная_База.DataGridView1(1, h).Value = NAprav Then
                        If Первоначальная_База.DataGridView1(8, h).Value = "" Then
                            Ответвление.ComboBox1.Items.Add("TELREVAN-4 4х16")
                            Ответвление.ComboBox1.Items.Add("TELREVAN-4 4х25")
                            Ответвление.ComboBox1.Items.Add("TELREVAN-4 4х35")

                            Exit For
                        Else
                            ' Column 8 is "x#a^b^…"; each entry after "#" must equal "col1 col2
                            ' col7" of a DataGridView5 row, and only "col1 col2" is listed.
                            Dim MDA() As String = Первоначальная_База.DataGridView1(8, h).Value.ToString.Split("#")
                            Dim Value() As String = MDA(1).Split("^")
                            For v = 0 To Value.Length - 1
                                For k = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                                    If Первоначальная_База.DataGridView5(1, k).Value + " " + Первоначальная_База.DataGridView5(2, k).Value + " " + Первоначальная_База.DataGridView5(7, k).Value = Value(v) Then
                                        Ответвление.ComboBox1.Items.Add(Первоначальная_База.DataGridView5(1, k).Value + " " + Первоначальная_База.DataGridView5(2, k).Value)
                                        Exit For

                                    End If
                                Next
                            Next
                        End If
                        Exit For
                    End If
                Next

                Dim ZvenoStr As String = ""
                Dim ArrZveno() As String = Nothing
                Try
                    Dim dopTexZveno As String = ""
                    ZvenoStr = blkrefAtts(1).TextString
                    ' Keeps the text before "\P" and strips the MText underline codes, leaving the
                    ' plain span label of the main line.
                    ZvenoStr = ZvenoStr.Remove(ZvenoStr.IndexOf("\P"), ZvenoStr.Length - ZvenoStr.IndexOf("\P")).Replace("{\L", "").Replace("}", "")
                    ZvenoStr = ZvenoStr.Replace("%%U", "")

                    Dim Stroka As String = ZvenoStr

                    ArrZveno = Regex.Matches(Stroka, "[0-9]+(\[0-9]+)?").Cast(Of Object)() _
                         .Select(Function(m) DirectCast(m, Match)) _
                         .[Select](Function(m) m.Value).[ToArray]()

                    Try
                        ' With one number found, that number is used; otherwise the label from the
                        ' first number to the end is used, so compound labels are kept whole.
                        If ArrZveno.Length = 1 Then
                            dopTexZveno = ArrZveno(0)
                        Else
                            dopTexZveno = Stroka.Substring(Stroka.IndexOf(ArrZveno(0)), Stroka.Length - Stroka.IndexOf(ArrZveno(0)))
                        End If

                    Catch ex As Exception

                    End Try


                    ' When the prefix differs from the stored Dopnom, Nomotv resets to 1, so
                    ' numbering continues only while branches come off the same span.
                    If ArrZveno.Length = 1 Then
                        If Dopnom <> "Отв. №" + dopTexZveno + "-" Then
                            Nomotv = 1
                        End If
                        Dopnom = "Отв. №" + dopTexZveno + "-"
                    Else
                        If Dopnom <> "Отв. №" + dopTexZveno + "-" Then
                            Nomotv = 1
                        End If
                        Dopnom = "Отв. №" + dopTexZveno + "-"
                    End If
                Catch ex As Exception

                End Try

                ' A selection left from an earlier pass (Vopros already 3) is cleared before the
                ' dialog opens.
                If Vopros = 3 Then
                    SpecDopolVIB = ""
                End If
                Vopros = 3

                Ответвление.ShowDialog(Me)
                Ответвление.Close()
                ' Builds the underlined branch label plus the source's mark. For example, Dopnom
                ' "Отв. №5-" and Nomotv 2 give "{\LОтв. №5-2}\P" followed by the mark.
                BlockRef1(1).TextString = "{\L" + Dopnom + CType(Nomotv, String) + "}" + "\P" + blkrefAtts(1).TextString.ToString.Remove(0, blkrefAtts(1).TextString.ToString.IndexOf("\P") + 2)
                BlockRef1(0).TextString = Marca
                ' The block is hidden while text heights and leader widths change, and is shown
                ' again after VINOSKA.
                BlokOpora.Visible = False
                Try
                    BlkAttRef1(11).value = 0.0
                Catch
                End Try
                Try
                    BlockRef1(1).Height = CDbl(RAZopora)
                    BlockRef1(0).Height = CDbl(RAZprovod)
                    BlockRef1(5).Height = CDbl(RAZprovod)
                Catch ex As Exception

                End Try


                Try
                    Dim l As Double = Math.Abs(BlockRef1(0).InsertionPoint(0) - BlockRef1(0).TextAlignmentPoint(0))
                    Dim l2 As Double = Math.Abs(BlockRef1(5).InsertionPoint(0) - BlockRef1(5).TextAlignmentPoint(0))
                    ' The leader width is twice the wider of the two text spans, and property 7 is
                    ' half of that. Example: spans 3 and 5 give property 9 = 10 and property 7 =
                    ' 5.
                    If l > l2 Then
                        BlkAttRef1(9).value = l * 2
                        BlkAttRef1(7).value = BlkAttRef1(9).value / 2
                    Else
                        BlkAttRef1(9).value = l2 * 2
                        BlkAttRef1(7).value = BlkAttRef1(9).value / 2
                    End If

                Catch ex As Exception

                End Try

                Try
                    VINOSKA(T2, T1, BlkAttRef1)
                Catch
                End Try

                BlokOpora.Visible = True

                Try
                    If CheckBox1.Checked Then
                        BlkAttRef1(23).value = "3. Ответвление"
                    Else
                        BlkAttRef1(23).value = "6. Ответвление (без выноски провода)"
                    End If
                Catch
                End Try
                Try
                    ' Linia is a 1-based index into the ";"-separated Magis list, and one leading
                    ' space is trimmed from the selected entry. An index outside lin or ArMar
                    ' throws, and SPECotv is skipped.
                    Dim ArMar() As String = NewNamber.Split("^")
                    Dim Zveno As String = ""
                    Dim Marka As String = ""
                    Dim lin() As String = Magis.Split(";")
                    Try
                        If lin(CInt(Linia) - 1).StartsWith(" ") Then
                            lin(CInt(Linia) - 1) = lin(CInt(Linia) - 1).Remove(0, 1)
                        End If
                        Zveno = lin(CInt(Linia) - 1)
                        Marka = Marca
                        ' Prefixes the third "^" field of the catalogue string with phase, power,
                        ' line number and Cos3, joined by "*".
                        ArMar(2) = "3ф*" + P3 + " (3ф.);" + Linia + "*" + Cos3 + "*" + ArMar(2)
                        SPECotv(ArMar(2), Zveno, Marka)
                    Catch ex As Exception

                    End Try
                    Try
                        BlockRef1(DISTANCE).TextString = P3 + " (3ф.);" + Linia
                        BlockRef1(8).TextString = ArMar(2)
                        BlockRef1(11).TextString = Magis
                        BlockRef1(12).TextString = Cos3
                        BlockRef1(16).TextString = ""
                        BlockRef1(17).TextString = ""
                    Catch
                    End Try
                Catch ex As Exception

                End Try

                Try
                    BlockRef1(9).TextString = ""
                    BlockRef1(13).TextString = ""
                    If SpecDopolVIB <> "" Then

                        ' SpecDopol holds "^"-separated entries, each with "*"-separated fields.
                        ' The entry name is field 0 after any "]" prefix, and only the first entry
                        ' equal to SpecDopolVIB is processed.
                        Dim spl() As String = SpecDopol.Split("^")
                        For n = 0 To spl.Length - 1
                            Dim SDP() As String = spl(n).Split("*")
                            Dim NazSDP As String = ""
                            If SDP(0).Contains("]") Then
                                NazSDP = SDP(0).Remove(0, SDP(0).IndexOf("]") + 1)
                            Else
                                NazSDP = SDP(0)
                            End If
                            If NazSDP = SpecDopolVIB Then

                                ' The line number is appended to the name, and the fields are
                                ' rejoined with "*" into the string stored in attribute 9.
                                SDP(0) = SDP(0) + ";" + Linia
                                Dim MaterDID As String = ""
                                For j = 0 To SDP.Length - 1
                                    If j = 0 Then
                                        MaterDID = SDP(j)
                                    Else
                                        MaterDID = MaterDID + "*" + SDP(j)
                                    End If
                                Next
                                Dim Zvenodop As String = ""
                                Dim Markabk As String = ""
                                Dim Liniibk() As String = Magis.Split(";")
                                ' Entries naming a subscriber are booked against the branch mark
                                ' with no pole mark. Others are booked against the main-line span,
                                ' with Marca as the mark.
                                If SDP(0).ToLower.Contains("абонент") Then
                                    Zvenodop = Marca
                                    Markabk = ""
                                Else
                                    Zvenodop = Liniibk(CInt(Linia) - 1)
                                    If Zvenodop.StartsWith(" ") Then
                                        Zvenodop = Zvenodop.Remove(0, 1)
                                    End If
                                    Markabk = Marca
                                End If

                                SPECdop(MaterDID, Zvenodop, Markabk)

                                BlockRef1(9).TextString = MaterDID
                                Exit For
                            End If
                        Next

                    End If

                Catch ex As Exception

                End Try


            Catch ex As Exception
            End Try
            Try
                ' Index 2 is set before VIDOPORI, which applies the second catalogue value to the
                ' new block's properties.
                ComboBox2.SelectedIndex = 2
                VIDOPORI(SecondDopNamber, BlkAttRef1)
            Catch

            End Try

            FunLvinoska(BlockRef1, BlkAttRef1, BlokOpora, 0, Nomotv)
            BlokOpora.Update()
            OKOF = 0
            Dim msg = "ПОСТРОИТЬ ещё одно ответвление???"
            Dim Buttons = MsgBoxStyle.YesNoCancel
            Dim Title = "Сообщение"
            Dim Answer As MsgBoxResult = MsgBox(msg, Buttons + MsgBoxStyle.Question + TopMostMsg, Title)
            ' The counter advances whatever the answer, so a Yes gives the next pole the following
            ' number with the same prefix. No and Cancel both end the routine.
            Nomotv += 1
            If Answer = MsgBoxResult.Yes Then
                GoTo Povtor
            End If



        Catch ex As Exception

        End Try
    End Sub
End Class

' Places the next main-line support block in the drawing by continuing from a selected support. It
' reads the number, wire marks and wire type from that block, asks for the next point, and
' optionally shortens or evenly divides the span. It then inserts a new support at the start
' point, oriented and stretched toward the chosen point. The new block's attributes and dynamic
' properties are filled from form controls, from Первоначальная_База.DataGridView3 and from
' MassivOpor, keyed by the support material found for the current grid row count and ComboBox1.
' Form-level fields carry state between calls: Magis, Marca, VIDPROVO, UGOL, TN, starBlock, RIS,
' NOVIYBlock and OKOF are written here, and progIDstr selects the host-specific drawing routine.
' With MagKof nonzero the selected block is not read, and the passed T1 plus the Magis and
' VIDPROVO left by an earlier call are used instead.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Block is read only when MagKof is 0. T1 and T2 are arrays passed ByVal, so giving them new
    ''' arrays here (the insertion point, the picked point) does not reach the caller. ko is the
    ''' ByRef flag: it is 1 on cancellation or failure and 0 after a point is picked.
    ''' </summary>
    Public Sub SUCHOTVETV(ByRef Block As Object, ByRef ko As Integer, ByVal T1() As Double, ByVal T2() As Double)
        Try
            Dim Block1, Attrib1, Props1, Attrib2, Props2 As Object

            Dim Marca4 As String = ""

            Dim Ugol1 As Double
            Dim Material2 As String

            ' With MagKof at 0 the start point and wire data come from the selected block;
            ' otherwise T1 as passed and the Magis kept from an earlier call are used.
            If MagKof = 0 Then
                Attrib1 = Block.GetAttributes()
                Props1 = Block.GetDynamicBlockProperties()
                Try
                    Dim TEXTstr02 As String
                    Dim se6 As String

                    TEXTstr02 = ""
                    TEXTstr02 = Attrib1(1).TextString
                    ' Keeps only the text before the first \P paragraph break and strips the {\L
                    ' and } codes and %%U. If no \P is present, IndexOf returns -1, Remove throws
                    ' and the Catch leaves НомОпоры unchanged. This reverses the format written to
                    ' Attrib2(1) near the end of the method.
                    TEXTstr02 = TEXTstr02.Remove(TEXTstr02.IndexOf("\P"), TEXTstr02.Length - TEXTstr02.IndexOf("\P")).Replace("{\L", "").Replace("}", "")
                    TEXTstr02 = TEXTstr02.Replace("%%U", "")
                    se6 = TEXTstr02

                    ' Collects digit runs from the cleaned label. One match is taken as is; with
                    ' several, the second is taken, e.g. "A1-25" gives 1 and 25 and yields 25.
                    ' With no match, results(1) throws and is swallowed.
                    Dim matchNumbers = From Match_r In System.Text.RegularExpressions.Regex.Matches(se6, "[0-9]+(\[0-9]+)?").Cast(Of Object)()
                    Dim results = (From regExpMatch In matchNumbers
                                  Let firstTwoCharacters = (CType(regExpMatch, System.Text.RegularExpressions.Match).Value)
                    Select firstTwoCharacters).ToArray
                    ' вставить  НомОпоры.Text
                    If results.Length = 1 Then
                        НомОпоры.Text = results(0)
                    Else
                        НомОпоры.Text = results(1)

                    End If

                Catch ex As Exception

                End Try
                Try
                    ' Magis is cleared first so that, if OBRVIN throws, a value left from an
                    ' earlier support is not carried into Attrib2(11).
                    Magis = ""
                    OBRVIN(Attrib1, (Attrib1(2).TextString), Magis)
                Catch ex As Exception

                End Try


                ' A support already tagged as a branch line cannot start a main-line span: ko is
                ' set to 1 and the method leaves before any point is requested or block inserted.
                If Attrib1(6).TextString = "Ответвительная линия" Then
                    MsgBox("Выберите опору магистральной линии!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    ko = 1
                    Exit Sub ' отмена команды

                End If

                ' The selected block's insertion point becomes the start of the new span and the
                ' insertion point of the new block.
                T1 = Block.InsertionPoint

            End If
            ' ko is raised before GetPoint, so if the user cancels and GetPoint throws, the outer
            ' Catch also leaves ko at 1; it drops to 0 only after a point is returned.
            ko = 1

            ''''''''''''''''''''''''''''''''''''''''''''''запрос ввода второй точки'''''''''''''''''''''''''''''''''''''''''''

            T2 = Activdoc.Utility.GetPoint(T1, "Укажите следующую точку!")

            ko = 0
            ' ComboBox7 chooses span control: index 0 accepts the picked point, index 2 divides
            ' the distance into equal spans, and any other index clamps it to
            ' DLINAPROLET(DISTANCE) scaled by MASHTAB.
            If ComboBox7.SelectedIndex <> 0 Then

                Try
                    '''Микроконтроль пролета

                    If ComboBox7.SelectedIndex <> 2 Then
                        ' Planar distance less 0.0001. Dividing later by lenght01 + 0.0001
                        ' restores the true length, while the reduction keeps a distance exactly
                        ' at the maximum from being moved.
                        Dim lenght01 As Double = Math.Sqrt(Math.Abs(T1(0) - T2(0)) * Math.Abs(T1(0) - T2(0)) + Math.Abs(T1(1) - T2(1)) * Math.Abs(T1(1) - T2(1))) - 0.0001
                        If (DLINAPROLET(DISTANCE) * MASHTAB) < lenght01 Then
                            Dim knlin01 As Double = 0
                            If (DLINAPROLET(DISTANCE) * MASHTAB) < lenght01 Then
                                knlin01 = DLINAPROLET(DISTANCE) * MASHTAB
                            Else
                                knlin01 = Math.Sqrt(Math.Abs(T1(0) - T2(0)) * Math.Abs(T1(0) - T2(0)) + Math.Abs(T1(1) - T2(1)) * Math.Abs(T1(1) - T2(1)))

                            End If

                            ' Moves T2 along the T1-to-T2 direction to the clamped length, e.g.
                            ' T1=(0,0), T2=(100,0) and a maximum of 40 give lenght01=99.9999,
                            ' knlin01=40 and T2=(40,0).
                            T2(0) = T1(0) + ((knlin01 * (T2(0) - T1(0))) / (lenght01 + 0.0001))
                            T2(1) = T1(1) + ((knlin01 * (T2(1) - T1(1))) / (lenght01 + 0.0001))
                        End If
                    Else
                        Dim lenght01 As Double = (Math.Sqrt(Math.Abs(T1(0) - T2(0)) * Math.Abs(T1(0) - T2(0)) + Math.Abs(T1(1) - T2(1)) * Math.Abs(T1(1) - T2(1)))) - 0.0001
                        If (DLINAPROLET(DISTANCE) * MASHTAB) < lenght01 Then

                            ' Number of equal spans so that none exceeds the maximum. In the same
                            ' example, kol01 = Truncate(99.9999/40)+1 = 3 and T2 becomes
                            ' (33.3333,0). For exactly 80, the 0.0001 reduction gives
                            ' Truncate(79.9999/40)+1 = 2 spans of 40.
                            Dim kol01 As Double = Math.Truncate(lenght01 / (DLINAPROLET(DISTANCE) * MASHTAB)) + 1
                            Dim knlin01 As Double = lenght01 / kol01
                            T2(0) = T1(0) + ((knlin01 * (T2(0) - T1(0))) / (lenght01 + 0.0001))
                            T2(1) = T1(1) + ((knlin01 * (T2(1) - T1(1))) / (lenght01 + 0.0001))
                        End If

                    End If
                Catch ex As Exception
                End Try
            End If

            '##################################### Добавление опоры в модель ########################################################
            Try
                ' The new support is inserted at the start point T1, not at T2; its span length
                ' and angle toward T2 are set through dynamic properties below.
                Block1 = Activdoc.ModelSpace.InsertBlock(T1, "Блок_Опора_Нилед", 1, 1, 1, 0)

            Catch ex As Exception
                ' If insertion fails, InsertBlock1 is called and insertion is retried twice. If
                ' every attempt fails, Block1 stays Nothing, GetAttributes below throws and the
                ' outer Catch sets ko to 1.
                Try
                    InsertBlock1()
                    Block1 = Activdoc.ModelSpace.InsertBlock(T1, "Блок_Опора_Нилед", 1, 1, 1, 0)
                Catch eq As Exception
                    Try
                        Block1 = Activdoc.ModelSpace.InsertBlock(T1, "Блок_Опора_Нилед", 1, 1, 1, 0)
                    Catch ey As Exception
                        MsgBox("Нет доступа к шаблону блоков, вставь блок в файл вручную!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    End Try
                End Try
            End Try
            ' Attributes and dynamic properties are addressed by position from here on, so every
            ' index below depends on the order in the block definition.
            Attrib2 = Block1.GetAttributes()
            Props2 = Block1.GetDynamicBlockProperties()
            ' Attrib2(3) is copied from the selected support only when one was read; otherwise it
            ' is not set here.
            If MagKof = 0 Then
                Attrib2(3).TextString = Attrib1(3).TextString
            End If

            ' Magis is written here and again after the branch processing below, so the new block
            ' carries the wire marks even if that later step fails.
            Attrib2(11).TextString = Magis


            ''''''''''''''''''''''''''''''''''''''''Угол поворота блока опоры'''''''''''''''''''''''''''''''''''''''''
            T1(2) = 0
            T2(2) = 0
            ' Z is zeroed on both points so the angle and the distance are measured in the XY
            ' plane.
            Ugol1 = Activdoc.Utility.AngleFromXAxis(T1, T2)
            Dim LineOp As Object
            Try
                ' On NanoCAD the angle is taken from a temporary line between the points, which is
                ' deleted at once; other hosts keep the AngleFromXAxis result.
                If progIDstr = "NanoCAD.Application" Then
                    LineOp = Activdoc.ModelSpace.AddLine(T1, T2)
                    Ugol1 = LineOp.Angle
                    LineOp.Delete()
                End If
            Catch
            End Try

            Dim RasStoy As Double

            ' Span length from T1 to T2 after any clamping or division, e.g. 33.3333 in the
            ' divided example.
            RasStoy = Math.Sqrt(((T1(0) - T2(0)) * (T1(0) - T2(0))) + ((T1(1) - T2(1)) * (T1(1) - T2(1))))


            ' Props2(0) and Props2(1) stretch and turn the support toward T2. Props2(17) gets the
            ' same angle in its own Try, so a failure there does not stop the rest.
            Props2(0).value = RasStoy
            Props2(1).value = Ugol1
            Try
                Props2(17).value = Ugol1
            Catch
            End Try


            ' Tagging the new block as a main line lets it pass the branch-line check above when
            ' it is picked as the next start.
            Attrib2(6).TextString = "Магистральная линия"

            Try

                VINOSKAOB(DataGridView2, Attrib2, ComboBox1)

            Catch

            End Try
            Try
                Attrib2(4).TextString = TextBox1.Text
                ' Creates the layer named in TextBox1 before assigning it. If Add throws, the
                ' assignment is tried on its own, and a failure there leaves the block on its
                ' current layer.
                Dim NewLayer As Object = Activdoc.Layers.Add(TextBox1.Text)
                Block1.Layer = TextBox1.Text
            Catch
                Try
                    Block1.Layer = TextBox1.Text
                Catch
                End Try
            End Try
            Try
                Props2(11).value = 0.0
            Catch
            End Try
            Try
                ' Text heights come from RAZopora and RAZprovod; if one does not convert, the
                ' heights after it are not set.
                Attrib2(1).Height = CDbl(RAZopora)
                Attrib2(0).Height = CDbl(RAZprovod)
                Attrib2(5).Height = CDbl(RAZprovod)
            Catch

            End Try
            Try
                Dim kor As Double
                Dim kor2 As Double
                ' Horizontal gap between each wire label's insertion and alignment points. The
                ' larger gap is doubled into Props2(9) and halved back into Props2(7), e.g. kor
                ' 1.5 and kor2 2 give Props2(9)=4 and Props2(7)=2.
                kor = Math.Abs(Attrib2(0).InsertionPoint(0) - Attrib2(0).TextAlignmentPoint(0))
                kor2 = Math.Abs(Attrib2(5).InsertionPoint(0) - Attrib2(5).TextAlignmentPoint(0))
                If kor > kor2 Then
                    Props2(9).value = kor * 2
                    Props2(7).value = ((Props2(9).value) / 2)
                Else
                    Props2(9).value = kor2 * 2
                    Props2(7).value = ((Props2(9).value) / 2)
                End If
            Catch

            End Try

            Try


                VINOSKA(T2, T1, Props2)
            Catch

            End Try
            ' Material1 keys both MassivOpor and the table match below; it stays empty if nothing
            ' matches.
            Dim Material1 As String = ""
            Dim Ispol1 As String = ""


            Try


                ' A nonempty Vopr3 overrides the table lookup.
                If Vopr3 <> "" Then
                    Material1 = Vopr3

                Else

                    For i As Integer = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1
                        Dim strNum As String = ""
                        ' Column 3 may hold a count with a suffix such as "3+1". Only the part
                        ' before the first + is compared with DataGridView2.RowCount, so "3+1"
                        ' matches a grid with three rows. An empty cell throws on ToString and
                        ' ends the search.
                        If Not Первоначальная_База.DataGridView3(3, i).Value.ToString.Contains("+") Then strNum = CType(Первоначальная_База.DataGridView3(3, i).Value, String) Else Dim strNumMass = Первоначальная_База.DataGridView3(3, i).Value.ToString.Split("+") : strNum = strNumMass(0)
                        ' The first row whose column 11 equals ComboBox1.Text and whose count
                        ' matches supplies the material from column 1.
                        If Первоначальная_База.DataGridView3(11, i).Value = ComboBox1.Text And CStr(DataGridView2.RowCount) = strNum Then Material1 = Первоначальная_База.DataGridView3(1, i).Value : Exit For  ' материал опоры
                    Next
                End If
            Catch

            End Try


            Try
                Attrib2(9).TextString = ""

            Catch

            End Try

            ' Material2 defaults to ComboBox1.Text. It is replaced by column 18 of the first
            ' MassivOpor row in 0–200 whose column 0 equals Material1; an index error from a
            ' smaller array is caught, keeping the default.
            Material2 = ComboBox1.Text

            Try
                For i As Integer = 0 To 200
                    If MassivOpor(i, 0) = Material1 Then
                        Material2 = MassivOpor(i, 18)
                        Exit For
                    End If

                Next
            Catch
            End Try
            Attrib2(2).TextString = (Material2)
            Try
                Dim Izol As String = ""

                ' Joins column 0 of each DataGridView22 row with ^, e.g. rows A and B give "A^B";
                ' with no rows Attrib2(13) is emptied.
                For i As Integer = 0 To (DataGridView22.RowCount - 1)
                    If Izol = "" Then
                        Izol = DataGridView22.Item(0, i).Value
                    Else
                        Izol = Izol + "^" + DataGridView22.Item(0, i).Value
                    End If

                Next

                Attrib2(13).TextString = Izol

            Catch

            End Try

            Dim Aber As Integer
            ' The property count marks the block variant. 60 or more sets NOVIYBlock, which later
            ' enables Props2(58), 52 and 54; copying Props2(64) needs more than 60.
            Aber = Props2.Length
            Try
                If Aber >= 60 Then
                    NOVIYBlock = 1
                Else
                    NOVIYBlock = 0
                End If
                Attrib2(16).TextString = ""
                Attrib2(17).TextString = ""
            Catch

            End Try
            Try
                If (Aber > 60) Then

                    If MagKof = 0 Then

                        ' When a support was selected, its Props2(64) is copied and kept in
                        ' VIDPROVO, so calls with MagKof nonzero reuse the last value.
                        VIDPROVO = Props1(64).value
                        Props2(64).value = Props1(64).value
                    Else
                        Props2(64).value = VIDPROVO
                    End If
                End If
            Catch

            End Try

            Try

                ' Only the first row whose column 1 equals Material1 and column 11 equals
                ' Material2 is used (Exit For at the end). If none matches, everything set in this
                ' loop keeps its earlier value.
                For i As Integer = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1

                    If (Первоначальная_База.DataGridView3(1, i).Value = Material1) And (Первоначальная_База.DataGridView3(11, i).Value = Material2) Then

                        Try

                            ' The ComboBox19 text is written once for a "+1" suffix in column 3,
                            ' and twice joined by ; for "+2".
                            If ComboBox19.Text <> "" And ComboBox19.Text <> Nothing Then


                                If Первоначальная_База.DataGridView3(3, i).Value.ToString.Contains("+1") Then
                                    Attrib2(18).textstring = (ComboBox19.Text)
                                End If
                                If Первоначальная_База.DataGridView3(3, i).Value.ToString.Contains("+2") Then
                                    Attrib2(18).textstring = (ComboBox19.Text) + ";" + (ComboBox19.Text)
                                End If
                            End If

                        Catch

                        End Try
                        Try
                            ' ComboBox20 is forced to index 1 and that index is stored in
                            ' Attrib2(19). Unless CheckBox7 is ticked, the block colour is taken
                            ' from Button11's fore colour.
                            ComboBox20.SelectedIndex = 1

                            Attrib2(19).textstring = CStr(ComboBox20.SelectedIndex)

                            If CheckBox7.Checked = False Then
                                Dim objectColor = Block1.TrueColor
                                objectColor.SetRGB(Button11.ForeColor.R, Button11.ForeColor.G, Button11.ForeColor.B)
                                Block1.TrueColor = objectColor
                            End If

                        Catch

                        End Try

                        ' Vopr1 = "0" selects visibility state 3 or 6 and a 0 quantity field in
                        ' Attrib2(7); any other value selects state 4 or 7 and quantity 1.
                        ' CheckBox1 chooses the first state of each pair.
                        If Vopr1 = "0" Then
                            Try
                                If CheckBox1.Checked = True Then

                                    Props2(23).value = "3. Ответвление"
                                Else
                                    Props2(23).value = "6. Ответвление (без выноски провода)"
                                End If
                            Catch
                            End Try
                            Try

                                For j As Integer = 0 To 200
                                    If MassivOpor(j, 0) = Material1 Then
                                        ' Keeps the first two *-separated fields of MassivOpor
                                        ' column 6 and appends *0*шт., e.g. "a*b*c" becomes
                                        ' "a*b*0*шт."; a value without * leaves Attrib2(7)
                                        ' unchanged.
                                        Dim massivrazmer() As String = (MassivOpor(j, 6)).Split("*")
                                        If massivrazmer.Length > 1 Then
                                            Attrib2(7).TextString = (massivrazmer(0) + "*" + massivrazmer(1)) & "*0*" + "шт."
                                        End If
                                        Exit For
                                    End If
                                Next
                            Catch
                            End Try
                        Else
                            Try
                                If CheckBox1.Checked = True Then

                                    Props2(23).value = "4. От существующей"
                                Else
                                    Props2(23).value = "7. Существующая (без выноски провода)"
                                End If
                            Catch
                            End Try
                            Try
                                ' Materials containing "укос" or "подкос" get column 6 copied
                                ' whole; others get the first two fields plus *1*шт.
                                If (Material1.ToString.ToLower.Contains("укос") Or Material1.ToString.ToLower.Contains("подкос")) Then
                                    For j As Integer = 0 To 200
                                        If MassivOpor(j, 0) = Material1 Then
                                            Attrib2(7).TextString = (MassivOpor(j, 6))
                                            Exit For
                                        End If
                                    Next
                                Else
                                    For j As Integer = 0 To 200
                                        If MassivOpor(j, 0) = Material1 Then
                                            Dim massivrazmer() As String = (MassivOpor(j, 6)).Split("*")
                                            If massivrazmer.Length > 1 Then
                                                Attrib2(7).TextString = (massivrazmer(0) + "*" + massivrazmer(1)) & "*1*" + "шт."
                                            End If
                                            Exit For
                                        End If
                                    Next


                                End If
                            Catch

                            End Try


                        End If

                        ''''''''''отвод'''''''
                        Try
                            Dim Otvod() As String
                            ' The matched row's column 12 is split on ^, and Otvod(3) is used per
                            ' mark when Vopr2 is "1". Fewer than four fields abandon this step,
                            ' leaving attributes 8, DISTANCE and 12 unwritten.
                            Otvod = Первоначальная_База.DataGridView3(12, i).Value.ToString.Split("^")

                            Try
                                Marca = ""
                                ' Marca is rebuilt from the new block's material attribute and
                                ' split on ; into one entry per wire mark. NomOtvel split on ^
                                ' gives the matching number for each entry.
                                OBRVIN(Attrib2, Attrib2(2).TextString, Marca)
                            Catch

                            End Try

                            Dim Marca1() As String
                            Marca1 = Marca.Split(";")
                            Dim Magis1() As String = Magis.Split(";")
                            Vopros = 5
                            Dim tex03 As String = ""
                            Dim text04 As String = ""
                            Dim tex05 As String = ""
                            ' NumOtv(j) must exist for every mark; a shorter NomOtvel throws at
                            ' the text04 step and skips the attribute writes below.
                            For j As Integer = 0 To Marca1.Length - 1
                                Dim tex02 As String = ""
                                Dim NumOtv() As String = NomOtvel.Split("^")

                                If Vopr2 = "1" Then
                                    tex02 = Otvod(3)
                                    Dim Magis2 As String = ""
                                    Dim NomOtv As String = ""

                                    Dim Magis3() As String = Magis.Split(";")
                                    Try
                                        ' The numbers in NomOtvel are 1-based indices into the
                                        ' Magis entries. One leading space is trimmed from the
                                        ' Magis and Marca entries before SPECmag is called, e.g.
                                        ' number 2 with Otvod(3) = X builds "3м*0;2*0*X".
                                        Dim B As Integer = CInt(NumOtv(j)) - 1
                                        If Magis3(B).StartsWith(" ") Then Magis3(B) = Magis3(B).Remove(0, 1)
                                        Magis2 = Magis3(B)
                                        If Marca1(j).StartsWith(" ") Then Marca1(j) = Marca1(j).Remove(0, 1)
                                        NomOtv = Marca1(j)
                                        tex02 = ("3м" + "*" + "0" + ";" + NumOtv(j) & "*" + "0" & "*" & tex02)
                                        SPECmag(tex02, Magis2, NomOtv)

                                    Catch

                                    End Try

                                    ' If the Try above failed, tex02 still holds Otvod(3) alone
                                    ' and is appended as is.
                                    tex03 = tex03 + tex02 + "^"

                                End If

                                ' text04 and tex05 get one ^-separated entry per mark, e.g.
                                ' NomOtvel "1^2" with two marks gives "0;1^0;2" and "0^0".
                                If j = 0 Then

                                    text04 = "0" + ";" + NumOtv(j)
                                    tex05 = "0"

                                Else
                                    text04 = text04 + "^" + "0" + ";" + NumOtv(j)
                                    tex05 = tex05 + "^" + "0"

                                End If

                            Next

                            ' Drops the trailing ^; when Vopr2 is not "1" nothing is collected and
                            ' the attribute gets "0".
                            If tex03.EndsWith("^") Then tex03 = tex03.Remove(tex03.Length - 1, 1)
                            If tex03 = "" Then tex03 = "0"

                            Attrib2(8).TextString = tex03
                            Attrib2(11).TextString = (Magis)
                            Attrib2(DISTANCE).TextString = text04
                            Attrib2(12).TextString = tex05

                        Catch

                        End Try

                        Try


                            ' Column 5 chooses how Props2(13) and 15 are sized. The 0.0001 value
                            ' is a near-zero setting that the MASHTAB step below leaves unscaled.
                            If Первоначальная_База.DataGridView3(5, i).Value = "1" Then
                                Props2(13).value = 0.0001
                                Props2(15).value = 3.5
                                Try
                                    If Первоначальная_База.DataGridView3(18, i).Value <> "" Then

                                        ' Column 18 holds "kind*value", with the value divided by
                                        ' 1000: kinds 0 and 1 set Props2(15) and kind 2 sets
                                        ' Props2(50), e.g. "2*1500" gives 1.5.
                                        Dim strNumMass As String() = Первоначальная_База.DataGridView3(18, i).Value.ToString.Split("*")

                                        If strNumMass.Length = 2 Then

                                            If strNumMass(0) = "0" Then
                                                Props2(15).value = (CDbl(strNumMass(1)) / 1000)
                                            End If
                                            If strNumMass(0) = "1" Then
                                                Props2(15).value = (CDbl(strNumMass(1)) / 1000)
                                            End If
                                            If strNumMass(0) = "2" Then
                                                Props2(50).value = (CDbl(strNumMass(1)) / 1000)
                                            End If
                                        End If
                                    End If
                                Catch

                                End Try

                            End If

                            If Первоначальная_База.DataGridView3(5, i).Value = "2" Then
                                Props2(13).value = 0.0001
                                ' Only the first ^ field of column 8 is used, divided by 1000, and
                                ' results below 1 become 0.0001: "800" gives 0.0001 and "1500"
                                ' gives 1.5.
                                Dim sss() As String = Первоначальная_База.DataGridView3(8, i).Value.ToString.Split("^")
                                Dim OUTAperest As Double = (CDbl(sss(0))) / 1000
                                If OUTAperest < 1 Then
                                    Props2(15).value = 0.0001
                                Else
                                    Props2(15).value = OUTAperest
                                End If

                            End If
                            If Первоначальная_База.DataGridView3(5, i).Value = "3" Then
                                Dim sss() As String = Первоначальная_База.DataGridView3(8, i).Value.ToString.Split("^")
                                Dim sss1 As String = (sss(0))

                                Dim outA1 As Double = 0
                                Dim outA2 As Double = 0
                                ' One value sets both properties; two *-separated values set 13
                                ' and 15 separately, e.g. "1200*900" gives 1.2 and 0.0001.
                                Dim sss2() As String = sss1.Split("*")
                                If sss2.Length = 1 Then
                                    outA1 = CDbl(sss2(0)) / 1000
                                    outA2 = CDbl(sss2(0)) / 1000
                                Else
                                    outA1 = CDbl(sss2(0)) / 1000
                                    outA2 = CDbl(sss2(1)) / 1000
                                End If
                                Dim OUTAperest As Double = outA1
                                If OUTAperest < 1 Then
                                    Props2(13).value = 0.0001
                                Else
                                    Props2(13).value = OUTAperest
                                End If


                                Dim OUTAperest2 As Double = outA2
                                If OUTAperest2 < 1 Then
                                    Props2(15).value = 0.0001
                                Else
                                    Props2(15).value = OUTAperest2
                                End If

                            End If
                        Catch

                        End Try
                        Try
                            ' ComboBox2 index 0 sets 31, 33 and 35 to half of TextBox12 and 44, 46
                            ' and 48 to 0.0001; index 1 swaps the groups; index 2 passes column 19
                            ' to VIDOPORI. A TextBox12 of 3 gives 1.5, and non-numeric text stops
                            ' at the first CDbl.
                            If ComboBox2.SelectedIndex = 0 Then
                                Props2(31).value = CDbl(TextBox12.Text) / 2
                                Props2(33).value = CDbl(TextBox12.Text) / 2
                                Props2(35).value = CDbl(TextBox12.Text) / 2

                                Props2(44).value = 0.0001
                                Props2(46).value = 0.0001
                                Props2(48).value = 0.0001

                                If NOVIYBlock = 1 Then
                                    Props2(58).value = 0.0001
                                End If
                            End If
                            If ComboBox2.SelectedIndex = 1 Then

                                Props2(44).value = CDbl(TextBox12.Text) / 2
                                Props2(46).value = CDbl(TextBox12.Text) / 2
                                Props2(48).value = CDbl(TextBox12.Text) / 2

                                Props2(31).value = 0.0001
                                Props2(33).value = 0.0001
                                Props2(35).value = 0.0001

                                If NOVIYBlock = 1 Then
                                    Props2(58).value = 0.0001
                                End If
                            End If
                            If ComboBox2.SelectedIndex = 2 Then

                                VIDOPORI(Первоначальная_База.DataGridView3(19, i).Value, Props2)
                            End If
                        Catch

                        End Try

                        Try
                            ' Sizes are scaled only above the thresholds (0.2 for Props2(50)), so
                            ' 0.0001 settings are not enlarged. On the newer variant, 52 and 54
                            ' become twice Props2(15) when above it plus 0.01: MASHTAB 2 turns 1.5
                            ' into 3, so 52 = 5 becomes 6.
                            If MASHTAB <> 1 Then
                                If Props2(13).value > 0.01 Then
                                    Props2(13).value = Props2(13).value * MASHTAB
                                End If
                                If Props2(15).value > 0.01 Then
                                    Props2(15).value = Props2(15).value * MASHTAB
                                End If
                                If Props2(50).value > 0.2 Then
                                    Props2(50).value = Props2(50).value * MASHTAB
                                End If
                                If Props2(31).value > 0.01 Then
                                    Props2(31).value = Props2(31).value * MASHTAB
                                End If
                                If Props2(33).value > 0.01 Then
                                    Props2(33).value = Props2(33).value * MASHTAB
                                End If

                                If Props2(35).value > 0.01 Then
                                    Props2(35).value = Props2(35).value * MASHTAB
                                End If

                                If Props2(44).value > 0.01 Then
                                    Props2(44).value = Props2(44).value * MASHTAB
                                End If

                                If Props2(46).value > 0.01 Then
                                    Props2(46).value = Props2(46).value * MASHTAB
                                End If

                                If Props2(48).value > 0.01 Then
                                    Props2(48).value = Props2(48).value * MASHTAB
                                End If


                                If NOVIYBlock = 1 Then
                                    If Props2(58).value > 0.01 Then
                                        Props2(58).value = Props2(58).value * MASHTAB
                                    End If
                                    If Props2(52).value > Props2(15).value + 0.01 Then
                                        Props2(52).value = Props2(15).value * 2
                                    End If
                                    If Props2(54).value > Props2(15).value + 0.01 Then
                                        Props2(54).value = Props2(15).value * 2
                                    End If

                                End If


                            End If

                        Catch

                        End Try


                        Exit For
                    End If

                Next

            Catch

            End Try

            Try
                ' Writes the label as {\L, the prefix and a 0, then } and \P followed by the
                ' material. The parsing at the top reads this form back when this support is
                ' selected next.
                Attrib2(1).TextString = ("{\L" + ПрефОоры.Text + "0}\P" + "" & Material1)
            Catch

            End Try
            UGOL = Ugol1
            Try
                ' XData under the application name KVL_proekt (code 1001) followed by five string
                ' values (code 1000).
                Block1.SetXData(New Short() {1001, 1000, 1000, 1000, 1000, 1000}, New Object() {"KVL_proekt", "0", "0", "0", "", "0"})
            Catch

            End Try
            FunLvinoska(Attrib2, Props2, Block1, 0, "")

            Block1.Update()
            ' TN, starBlock, UGOL and RIS pass the end point, the new block and its angle on to
            ' the drawing routine that progIDstr selects.
            TN = T2
            starBlock = Block1
            RIS = 1

            If progIDstr = "AutoCAD.Application" Then
                RISOVANIE(Activdoc, TN, UGOL, Marca4, starBlock)
            End If

            If progIDstr = "NanoCAD.Application" Then

                RISOVANIEN(Activdoc, TN, UGOL, Marca4, starBlock)
                Try
                    ' On NanoCAD a cancel command string is sent after drawing, and any error from
                    ' it is ignored.
                    Activdoc.SendCommand("*Отмена*" & Chr(13))

                Catch
                End Try

            End If
            If progIDstr = "BricscadApp.AcadApplication" Then
                RISOVANIEB(Activdoc, TN, UGOL, Marca4, starBlock)
            End If
            OKOF = 0
            ' The menu is hidden, shown and made visible again at the new position, with its first
            ' cell selected.
            Try
                Меню.Visible = False
                Меню.Show()
                Меню.DataGridView1.CurrentCell = Меню.DataGridView1(0, 0)
                ' The menu opens at the cursor but is pulled back so it fits inside the host
                ' window's right and bottom edges, e.g. width 1920, left 0 and a 300-wide menu
                ' turn a cursor X of 1800 into 1620.
                Dim x_ As Integer = Cursor.Position.X
                Dim y_ As Integer = Cursor.Position.Y
                Dim ScX As Integer = CInt(AcadApp.Width + AcadApp.WindowLeft) ' выбирем по краям экрана(ширина моника)
                Dim ScY As Integer = CInt(AcadApp.Height + AcadApp.WindowTop) ' выбирем по краям экрана(высота моника)


                If x_ > ScX - Меню.Width Then x_ = ScX - Меню.Width
                If y_ > ScY - Меню.Height Then y_ = ScY - Меню.Height

                Меню.Location = New Point(x_, y_)

                Меню.Visible = True
            Catch

            End Try


        Catch ex As Exception

            ' Any error not handled inside, including a cancelled GetPoint or a failed insertion,
            ' reports the command as cancelled through ko.
            ko = 1
        End Try

    End Sub

End Class

' Draws one horizontal-directional-drilling segment in a running AutoCAD drawing as a dynamic
' block "ГНБ", stretched from the current point T2 to a point the user picks. The block is
' inserted hidden, then its attributes and dynamic properties are filled from the form's text
' boxes, check boxes and grid, and only then is it shown. Because T2 and starBlock are ByRef, each
' call leaves T2 at the picked point and starBlock on the new block, so repeated calls chain
' segments end to end. The shared counter TextBox3 advances by one per drawn segment.
Imports Newtonsoft.Json
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Linq
Partial Public Class Кабель_основная
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Receives the document, the start point T2 and the previous block; writes the new endpoint
    ''' back to T2 and the new block to starBlock.
    ''' </summary>
    Sub RISOVANIEG(Activdoc As Object, ByRef T2() As Double, ByRef Gold As Object,
                   ByRef opora As String, ByRef starBlock As Object)

        Dim PNT As Object = Nothing

        Dim Atr, dBlock, Bl As Object
        Dim ANG As Double

        Dim Point1(2) As Double
        Dim Point2(2) As Double

        starOpora = opora
        Dim RAST As Double = 0

        Dim PPP As Process = Nothing
        Dim procs() As Process = Nothing
        Try
            ' If no "acad" process exists the array is empty, procs(0) throws, and the empty Catch
            ' skips the foreground switch; the Finally still disposes every returned Process.
            procs = Process.GetProcessesByName("acad")
            PPP = procs(0)
            Dim acadid = PPP.Id
            SetForegroundWindow(PPP.MainWindowHandle)
        Catch ex As Exception
        Finally
            If procs IsNot Nothing Then
                For Each p As Process In procs
                    p.Dispose()
                Next
            End If
        End Try

        ' With a non-empty opora these values are read from the previous block, but PNT and Point2
        ' are overwritten further down before any use.
        If opora <> "" Then
            PNT = starBlock.GetDynamicBlockProperties
            Point2 = starBlock.Insertionpoint
        End If


        Try

            ' If the user cancels the pick, GetPoint throws and the outer Catch ends the method
            ' with nothing inserted, so T2 and the counter stay unchanged.
            Point1 = Activdoc.Utility.GetPoint(T2, "Укажите следующую точку")

            ' Flattens the picked point to Z = 0, so the later length and angle are measured in
            ' the XY plane.
            Point1(2) = 0

            Try

                Try

                    ' Inserted at T2 with unit scale and zero rotation; orientation comes from the
                    ' angle property set below, not from the insert rotation.
                    Bl = Activdoc.ModelSpace.InsertBlock(T2, "ГНБ", 1, 1, 1, 0)

                Catch exception As Exception

                    Try
                        ' On failure, InsertBlock1 is called and the insert is retried, then
                        ' retried once more; only after the third failure does the message appear,
                        ' leaving Bl as Nothing so the following lines throw into the outer Catch.
                        InsertBlock1()
                        Bl = Activdoc.ModelSpace.InsertBlock(T2, "ГНБ", 1, 1, 1, 0)
                    Catch ex As Exception
                        Try
                            Bl = Activdoc.ModelSpace.InsertBlock(T2, "ГНБ", 1, 1, 1, 0)
                        Catch exxxx As Exception
                            MsgBox("Нет доступа к шаблону блоков, вставь блок в файл вручную!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                        End Try
                    End Try

                End Try
                ' Kept hidden while dozens of properties change, and made visible only after
                ' Update.
                Bl.Visible = False
                Atr = Bl.GetAttributes
                dBlock = Bl.GetDynamicBlockProperties
                Try
                    Bl.Layer = TextBox1G.Text
                Catch ex As Exception
                    ' The layer named in TextBox1G is created only when a layer "Кабель_КЛ" exists
                    ' to copy colour and lineweight from; without it no layer is added and the
                    ' second assignment fails silently, leaving the block on its default layer.
                    Try
                        Dim layers As Object
                        layers = Activdoc.Layers
                        For i = 0 To layers.count - 1
                            If layers(i).Name = "Кабель_КЛ" Then
                                Dim layer As Object
                                layer = Activdoc.Layers.Add(TextBox1G.Text)

                                layer.TrueColor = layers(i).truecolor
                                layer.Linetype = "Continuous"
                                layer.Lineweight = layers(i).Lineweight
                                Exit For
                            End If
                        Next

                        Bl.Layer = TextBox1G.Text
                    Catch exception As Exception

                    End Try

                End Try


                ANG = Activdoc.Utility.AngleFromXAxis(T2, Point1)


                ' Planar distance between the two points, e.g. T2 = (0,0) and Point1 = (3,4) give
                ' RAST = 5, stored in dynamic property 4 with the angle in property 5.
                RAST = Math.Sqrt(((T2(0) - Point1(0)) * (T2(0) - Point1(0)) +
                                        (T2(1) - Point1(1)) * (T2(1) - Point1(1))))
                Atr(0).TextString = TextBox2G.Text + TextBox3G.Text
                dBlock(4).value = RAST
                dBlock(5).value = ANG


                ' Joins grid column 1 into one string, each value followed by "*" and separated by
                ' "^": rows "A" and "B" with ComboBox11 "X" give "X#A*^B*"; an empty grid gives
                ' just "X#".
                Try
                    If DataGridView4.RowCount > 0 Then
                        Dim fff As String = ""
                        For i = 0 To DataGridView4.RowCount - 1
                            If i = 0 Then
                                fff = DataGridView4.Item(1, i).Value & "*"

                            Else
                                fff = fff & "^" & DataGridView4.Item(1, i).Value & "*"

                            End If
                        Next
                        Atr(7).TextString = ComboBox11.Text + "#" & fff

                    Else
                        Atr(7).TextString = ComboBox11.Text + "#"
                    End If
                Catch ex As Exception

                End Try


                Try
                    ' The two check boxes choose the bore count: neither gives 1, exactly one
                    ' gives 2, both give 3; CheckBox16 switches the label between ГНБ and ГШБ
                    ' variants, and the label text is matched again further down.
                    If CheckBox1G.Checked = False And CheckBox3G.Checked = False Then
                        If CheckBox16.Checked = False Then
                            dBlock(13).value = "1) ГНБ 1 прокол"
                        Else
                            dBlock(13).value = "4) ГШБ 1 прокол"
                        End If


                        ' Text box values are divided by 1000, e.g. "2500" becomes 2.5.
                        dBlock(28).value = CDbl(TextBox7G.Text) / 1000

                    End If
                    If (CheckBox1G.Checked = True And CheckBox3G.Checked = False) Or (CheckBox1G.Checked = False And CheckBox3G.Checked = True) Then

                        If CheckBox16.Checked = False Then
                            dBlock(13).value = "2) ГНБ 2 прокола"
                        Else
                            dBlock(13).value = "5) ГШБ 2 прокола"

                        End If
                        dBlock(28).value = CDbl(TextBox7G.Text) / 1000


                        If CheckBox1G.Checked = True And CheckBox3G.Checked = False Then
                            ' In two-bore mode properties 32 and 34 both get half of one entered
                            ' value, e.g. "6.4" becomes 3.2 each; the dot is replaced by a comma
                            ' before CDbl, which parses using the current culture.
                            dBlock(32).value = CDbl(TextBox4G.Text.Replace(".", ",")) / 2
                            dBlock(34).value = CDbl(TextBox4G.Text.Replace(".", ",")) / 2
                            dBlock(26).value = CDbl(TextBox6G.Text) / 1000
                            dBlock(30).value = CDbl(TextBox7G.Text) / 1000

                        End If
                        If CheckBox1G.Checked = False And CheckBox3G.Checked = True Then
                            dBlock(32).value = CDbl(TextBox5G.Text.Replace(".", ",")) / 2
                            dBlock(34).value = CDbl(TextBox5G.Text.Replace(".", ",")) / 2
                            dBlock(26).value = CDbl(TextBox7G.Text) / 1000
                            dBlock(30).value = CDbl(TextBox8G.Text) / 1000

                        End If

                    End If
                    If CheckBox1G.Checked = True And CheckBox3G.Checked = True Then


                        If CheckBox16.Checked = False Then
                            dBlock(13).value = "3) ГНБ 3 прокола"
                        Else
                            dBlock(13).value = "6) ГШБ 3 прокола"
                        End If


                        ' In three-bore mode 32 and 34 take the full values from TextBox4G and
                        ' TextBox5G instead of halves.
                        dBlock(32).value = CDbl(TextBox4G.Text.Replace(".", ","))
                        dBlock(34).value = CDbl(TextBox5G.Text.Replace(".", ","))
                        dBlock(26).value = CDbl(TextBox6G.Text) / 1000
                        dBlock(28).value = CDbl(TextBox7G.Text) / 1000
                        dBlock(30).value = CDbl(TextBox8G.Text) / 1000


                    End If

                    ' Even-numbered properties 36 to 58 are split between TextBox36 and TextBox37;
                    ' a parse failure stops the run midway, leaving the later properties
                    ' unchanged.
                    Try
                        dBlock(36).value = CDbl(TextBox36.Text)
                        dBlock(38).value = CDbl(TextBox36.Text)
                        dBlock(44).value = CDbl(TextBox36.Text)
                        dBlock(48).value = CDbl(TextBox36.Text)
                        dBlock(52).value = CDbl(TextBox36.Text)
                        dBlock(56).value = CDbl(TextBox36.Text)
                        dBlock(40).value = CDbl(TextBox37.Text)
                        dBlock(42).value = CDbl(TextBox37.Text)
                        dBlock(46).value = CDbl(TextBox37.Text)
                        dBlock(50).value = CDbl(TextBox37.Text)
                        dBlock(54).value = CDbl(TextBox37.Text)
                        dBlock(58).value = CDbl(TextBox37.Text)
                    Catch ex As Exception

                    End Try


                    PNT = dBlock
                    Point2(0) = T2(0)
                    Point2(1) = T2(1)
                    Point2(2) = T2(2)

                Catch ex As Exception

                End Try

                Try
                    ' Sends _UPDATEFIELD with (handent "<handle>") so fields inside this block are
                    ' refreshed; the two carriage returns act as Enter presses that finish the
                    ' selection and the command.
                    Activdoc.SendCommand("_UPDATEFIELD " + CStr("(handent """ + Bl.Handle + """" + ")") + Chr(13) + Chr(13))
                Catch ex As Exception

                End Try


                Try
                    ' Sets one text height from RAZgnb on the listed attributes; if any assignment
                    ' fails, the remaining ones are skipped.
                    Atr(5).Height = CDbl(RAZgnb)
                    Atr(6).Height = CDbl(RAZgnb)
                    Atr(8).Height = CDbl(RAZgnb)
                    Atr(9).Height = CDbl(RAZgnb)
                    Atr(DISTANCE).Height = CDbl(RAZgnb)

                Catch ex As Exception

                End Try
                Try
                    ' The selected label determines which attribute pair is measured: the absolute
                    ' X gap between each attribute's insertion and alignment points is taken,
                    ' property 60 becomes twice the larger gap and property 62 half of 60; e.g.
                    ' gaps 1.2 and 0.8 give 60 = 2.4 and 62 = 1.2.
                    If dBlock(13).value = "1) ГНБ 1 прокол" Or dBlock(13).value = "4) ГШБ 1 прокол" Then
                        Dim d1 As Double = Math.Abs(Atr(6).InsertionPoint(0) - Atr(6).TextAlignmentPoint(0))
                        Dim d2 As Double = Math.Abs(Atr(8).InsertionPoint(0) - Atr(8).TextAlignmentPoint(0))

                        If d1 > d2 Then
                            dBlock(60).value = d1 * 2
                            dBlock(62).value = dBlock(60).value / 2
                        Else
                            dBlock(60).value = d2 * 2
                            dBlock(62).value = dBlock(60).value / 2
                        End If

                    End If
                    If dBlock(13).value = "2) ГНБ 2 прокола" Or dBlock(13).value = "5) ГШБ 2 прокола" Then
                        Dim d1 As Double = Math.Abs(Atr(6).InsertionPoint(0) - Atr(6).TextAlignmentPoint(0))
                        Dim d2 As Double = Math.Abs(Atr(9).InsertionPoint(0) - Atr(9).TextAlignmentPoint(0))

                        If d1 > d2 Then
                            dBlock(60).value = d1 * 2
                            dBlock(62).value = dBlock(60).value / 2
                        Else
                            dBlock(60).value = d2 * 2
                            dBlock(62).value = dBlock(60).value / 2
                        End If
                    End If
                    If dBlock(13).value = "3) ГНБ 3 прокола" Or dBlock(13).value = "6) ГШБ 3 прокола" Then
                        Dim d1 As Double = Math.Abs(Atr(6).InsertionPoint(0) - Atr(6).TextAlignmentPoint(0))
                        Dim d2 As Double = Math.Abs(Atr(DISTANCE).InsertionPoint(0) - Atr(DISTANCE).TextAlignmentPoint(0))


                        If d1 > d2 Then
                            dBlock(60).value = d1 * 2
                            dBlock(62).value = dBlock(60).value / 2
                        Else
                            dBlock(60).value = d2 * 2
                            dBlock(62).value = dBlock(60).value / 2
                        End If
                    End If
                    ' This label is never assigned by this method, so the branch runs only when
                    ' the property already holds it, and measures attribute 6 alone.
                    If dBlock(13).value = "7) Кривое ГНБ" Then
                        Dim d1 As Double = Math.Abs(Atr(6).InsertionPoint(0) - Atr(6).TextAlignmentPoint(0))

                        dBlock(60).value = d1 * 2
                        dBlock(62).value = dBlock(60).value / 2

                    End If
                Catch ex As Exception

                End Try


                Bl.Update()

                Try
                    Bl.Visible = True
                Catch ex As Exception

                End Try


                ' Moves the shared start point to the picked point through the ByRef parameter and
                ' into TN, so the next segment starts where this one ended.
                T2(0) = Point1(0)
                T2(1) = Point1(1)
                T2(2) = Point1(2)

                TN(0) = T2(0)
                TN(1) = T2(1)
                TN(2) = T2(2)
                ' CInt throws on non-numeric text, which skips the copies below and the hand-off
                ' of starBlock.
                TextBox3.Text = CInt(TextBox3.Text) + 1

                TextBox3M.Text = TextBox3.Text
                TextBox3G.Text = TextBox3.Text
                starBlock = Bl

            Catch ex As Exception

            End Try
        Catch ex As Exception

        End Try
        ' Runs even after a caught failure so a block left hidden midway still becomes visible;
        ' when no block was inserted, Bl is Nothing and the Catch absorbs the error.
        Try
            Bl.Visible = True
        Catch ex As Exception

        End Try
    End Sub
End Class

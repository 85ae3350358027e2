' Writes the variant chosen in ComboBox5 and the text of TextBox6 into drawing blocks and their
' attribute arrays, then calls Update on each changed block. When kolBLOK is 1, only the current
' BlockPAM and its varAttributesBlPAM are changed. Otherwise every handle listed in Obhandle is
' resolved and processed in turn, with a progress bar standing in for ToolStrip4. Both paths share
' svoistva, the Первоначальная_База grid and a colour record stored in the document's custom
' property "Построение_TALRIVIO". Both handlers do nothing unless koff is 0.
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports System.Data.SqlServerCe
Imports System.Data.SQLite
Imports DocumentFormat.OpenXml
Imports DocumentFormat.OpenXml.Packaging
Imports DocumentFormat.OpenXml.Drawing
Imports A = DocumentFormat.OpenXml.Drawing
Imports dw = DocumentFormat.OpenXml.Drawing.Wordprocessing
Imports pic = DocumentFormat.OpenXml.Drawing.Pictures
Imports System.Drawing
Imports System.Drawing.Imaging
Imports DocumentFormat.OpenXml.Bibliography
Imports System.Data.SqlClient
Imports System.Windows.Forms.ComboBox
Imports System.Windows.Forms
Imports iTextSharp.text
Imports iTextSharp.text.pdf

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Variant 1 trims the quantity text and clears attribute 17. Variant 0 rebuilds attribute 7
    ''' from the matching row of Первоначальная_База.DataGridView3. Other variants only change
    ''' attribute 19 and the colour.
    ''' </summary>
    Private Sub ComboBox5_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox5.SelectedIndexChanged
        Try


            ' Nothing happens while koff is nonzero. kolBLOK = 1 edits the single current block;
            ' any other value walks every handle in Obhandle.
            If koff = 0 Then
                If kolBLOK = 1 Then
                    'Вариант (номер)
                    If koff = 0 Then
                        Try
                            Try

                                ' Attribute 19 holds the variant as its index text, for example
                                ' "1".
                                varAttributesBlPAM(19).TextString = CStr(ComboBox5.SelectedIndex)

                                ' When TextBox6 matches TextBox1, ComboBox20 follows the variant.
                                ' The colour comes from Button11's fore colour unless CheckBox7 is
                                ' checked, in which case Color is set to 256.
                                If TextBox6.Text = TextBox1.Text Then

                                    Try

                                        ComboBox20.SelectedIndex = ComboBox5.SelectedIndex
                                        If Not CheckBox7.Checked Then
                                            Dim ObjectColor As Object = BlockPAM.TrueColor
                                            ObjectColor.SetRGB(Button11.ForeColor.R, Button11.ForeColor.G, Button11.ForeColor.B)
                                            BlockPAM.TrueColor = ObjectColor
                                        Else
                                            BlockPAM.Color = 256
                                        End If


                                    Catch ex As Exception

                                    End Try

                                Else
                                    ' Color is set to 256 first, so if no stored record matches,
                                    ' the block keeps that value rather than a previous true
                                    ' colour.
                                    BlockPAM.Color = 256

                                    Try

                                        Dim ss As String = ""
                                        Dim ss1 As String = ""
                                        ' The property holds records separated by "$" and fields
                                        ' separated by "^". Field 1 is compared to TextBox6. A
                                        ' record with no "^" throws at c1(1), and the surrounding
                                        ' Catch then skips colouring.
                                        Activdoc.SummaryInfo.GetCustomByKey("Построение_TALRIVIO", ss)
                                        Dim cc As String() = ss.Split("$")

                                        For i As Integer = 0 To cc.Length - 1
                                            Dim c1 As String() = cc(i).Split("^")
                                            If c1(1) = TextBox6.Text Then
                                                ss1 = cc(i)
                                                Exit For
                                            End If
                                        Next

                                        If ss1 <> "" Then

                                            Dim bb As String() = ss1.Split("^")

                                            ' The record is used only with exactly 9 fields, and
                                            ' field 8 must split by "*" into exactly 6 parts.
                                            If bb.Length = 9 Then
                                                Dim pp As String() = bb(8).Split("*")
                                                If pp.Length = 6 Then
                                                    Dim ObjectColor As Object = BlockPAM.TrueColor
                                                    ' Parts 2 onward are ARGB integers, one per variant,
                                                    ' so variant 0 reads pp(2) and variant 1 reads
                                                    ' pp(3). Only the R, G and B channels are copied
                                                    ' into the block's true colour.
                                                    ObjectColor.SetRGB(System.Drawing.Color.FromArgb(pp(ComboBox5.SelectedIndex + 2)).R, System.Drawing.Color.FromArgb(pp(ComboBox5.SelectedIndex + 2)).G, System.Drawing.Color.FromArgb(pp(ComboBox5.SelectedIndex + 2)).B)
                                                    BlockPAM.TrueColor = ObjectColor
                                                End If

                                            End If

                                        End If





                                    Catch ex As Exception

                                    End Try


                                End If

                                Try

                                    ' For variant 1, "a*b*c*d" becomes "a*b*0*шт.": the first two
                                    ' parts are kept and the rest is replaced. Values with two
                                    ' parts or fewer are left unchanged.
                                    If ComboBox5.SelectedIndex = 1 Then
                                        Dim s As String() = svoistva(11).Split("*")
                                        If s.Length > 2 Then
                                            svoistva(11) = s(0) + "*" + s(1) + "*0*шт."
                                            varAttributesBlPAM(7).TextString = svoistva(11)
                                            svoistva(30) = ""
                                            varAttributesBlPAM(17).TextString = svoistva(30)
                                        End If


                                    End If
                                    ' Variant 0 is skipped when the first column of DataGridView1
                                    ' carries the "без редактирования" header text. Only the first
                                    ' row matching both ComboBox4 (column 1) and ComboBox3 (column
                                    ' 11) is used, because of the Exit For.
                                    If ComboBox5.SelectedIndex = 0 And DataGridView1.Columns(0).HeaderText <> "Провод/Кабель (без редактирования)" Then

                                        For j = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1
                                            If Первоначальная_База.DataGridView3(1, j).Value = ComboBox4.Text And Первоначальная_База.DataGridView3(11, j).Value = ComboBox3.Text Then

                                                ' Only the first "^" part of columns 12, 4 and 5
                                                ' goes into sv. Later parts of column 12 are read
                                                ' only for p2.
                                                Dim z1 As String() = Первоначальная_База.DataGridView3(12, j).Value.ToString.Split("^")
                                                Dim z2 As String() = Первоначальная_База.DataGridView3(4, j).Value.ToString.Split("^")
                                                Dim z3 As String() = Первоначальная_База.DataGridView3(5, j).Value.ToString.Split("^")


                                                ' For example, "A", "B" and "C" give "A*B*шт.*C".
                                                Dim sv As String = z2(0) + "*" + z3(0) + "*шт.*" + z1(0)
                                                Dim ss As String = ""
                                                Try

                                                    ' Column 0 of every row of DataGridView1 is joined
                                                    ' with "; ", for example "W1; W2". If a cell read
                                                    ' fails, the text built so far is kept.
                                                    For x As Integer = 0 To DataGridView1.RowCount - 1
                                                        If x = 0 Then
                                                            ss = DataGridView1(0, x).Value
                                                        Else
                                                            ss = ss + "; " + DataGridView1(0, x).Value
                                                        End If
                                                    Next

                                                Catch ex As Exception

                                                End Try
                                                Dim p1 As String = ""
                                                Dim p2 As String = ""
                                                Dim p11 As Integer = 0
                                                Try
                                                    Dim s As String() = z1(0).Split("*")
                                                    ' Assigning the division to an Integer rounds it.
                                                    ' Six parts give 2; seven parts give 2.33, which
                                                    ' rounds to 2.
                                                    p11 = s.Length / 3
                                                Catch ex As Exception

                                                End Try

                                                ' The branch reads part 5, so it runs only when there
                                                ' are at least six "^" parts.
                                                If z1.Length > 5 Then
                                                    If z1(5) <> "" Then
                                                        Dim sss As String() = z1(5).Split("*")
                                                        ' If part 5 already has p11 + 1 "*" parts, it is
                                                        ' passed as is; otherwise it gets a leading "*".
                                                        ' With p11 = 2, "x*y*z" stays unchanged, while "x*y"
                                                        ' becomes "*x*y".
                                                        If p11 + 1 <> sss.Length Then
                                                            p2 = "*" + z1(5)
                                                        Else
                                                            p2 = z1(5)
                                                        End If

                                                    End If
                                                End If


                                                ' p1 is always empty here. svoistva(11) and
                                                ' attribute 7 receive the value of sv as it stands
                                                ' after the call.
                                                SPEC(sv, ss, p1, p2)

                                                svoistva(11) = sv

                                                varAttributesBlPAM(7).TextString = sv
                                                Exit For

                                            End If

                                        Next

                                    End If
                                Catch ex As Exception

                                End Try
                                ' Update runs even if the variant-specific step failed, so the
                                ' attribute 19 and colour changes are still applied.
                                BlockPAM.Update()
                            Catch ex As Exception

                            End Try
                        Catch ex As Exception

                        End Try

                    End If
                Else

                    ' rr is set to 1 only when a stored colour was found. Without a stored colour,
                    ' every block still gets Color = 256 but keeps its current true colour.
                    Dim rr As Integer = 0
                    Dim ssrgb As Integer
                    Try
                        'Вариант (номер)
                        Dim ss1 As String = ""
                        Dim ss As String = ""
                        Activdoc.SummaryInfo.GetCustomByKey("Построение_TALRIVIO", ss1)
                        Dim cc As String() = ss1.Split("$")

                        For i As Integer = 0 To cc.Length - 1
                            Dim c1 As String() = cc(i).Split("^")
                            If c1(1) = TextBox6.Text Then
                                ss = cc(i)
                                Exit For
                            End If
                        Next

                        If ss <> "" Then
                            Dim bb As String() = ss.Split("^")
                            If bb.Length = 9 Then
                                Dim pp As String() = bb(8).Split("*")
                                If pp.Length = 6 Then
                                    ' The string part is converted implicitly to Integer. A
                                    ' non-numeric value throws, and rr then stays 0.
                                    ssrgb = pp(ComboBox5.SelectedIndex + 2)
                                    rr = 1
                                End If
                            End If
                        End If
                    Catch ex As Exception

                    End Try

                    ' Each "^"-separated entry is a handle resolved through
                    ' Activdoc.HandleToObject. BlockPAM and varAttributesBlPAM are overwritten on
                    ' every pass, so after the loop they refer to the last block.
                    Dim ob As String() = Obhandle.Split("^")
                    If ob.Length > 0 Then
                        ToolStrip4.Visible = False
                        ProgressBar1.Visible = True
                        ProgressBar1.Minimum = 0
                        ProgressBar1.Maximum = ob.Length - 1
                        ProgressBar1.Value = 0
                        ProgressBar1.Step = 1
                        For i As Integer = 0 To ob.Length - 1
                            ProgressBar1.PerformStep()
                            BlockPAM = Activdoc.HandleToObject(ob(i))
                            varAttributesBlPAM = BlockPAM.GetAttributes
                            varAttributesBlPAM(19).TextString = CStr(ComboBox5.SelectedIndex)
                            ' The true colour is read before Color is set to 256, and is written
                            ' back only when rr is 1.
                            Dim ObjectColor = BlockPAM.TrueColor
                            BlockPAM.Color = 256
                            If rr = 1 Then

                                ObjectColor.SetRGB(System.Drawing.Color.FromArgb(ssrgb).R, System.Drawing.Color.FromArgb(ssrgb).G, System.Drawing.Color.FromArgb(ssrgb).B)
                                BlockPAM.TrueColor = ObjectColor
                            End If

                            Try


                                If ComboBox5.SelectedIndex = 1 Then
                                    ' Each block's text is built from its own attribute 7.
                                    Dim s As String() = CStr(varAttributesBlPAM(7).TextString).Split("*")
                                    If s.Length > 2 Then
                                        svoistva(11) = s(0) + "*" + s(1) + "*0*шт."
                                        varAttributesBlPAM(7).TextString = svoistva(11)
                                        svoistva(30) = ""
                                        varAttributesBlPAM(17).TextString = svoistva(30)
                                    End If


                                End If
                                ' Each block is matched by its own attributes rather than the
                                ' combo boxes. Attribute 1 is compared after the text up to and
                                ' including "\P" is removed, so "X\PABC" gives "ABC". When "\P" is
                                ' absent, only the first character is dropped. Attribute 2 is
                                ' matched against column 11.
                                If ComboBox5.SelectedIndex = 0 And DataGridView1.Columns(0).HeaderText <> "Провод/Кабель (без редактирования)" Then

                                    For j = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1
                                        If Первоначальная_База.DataGridView3(1, j).Value = varAttributesBlPAM(1).TextString.ToString.Remove(0, varAttributesBlPAM(1).TextString.ToString.IndexOf("\P") + 2) And Первоначальная_База.DataGridView3(11, j).Value = varAttributesBlPAM(2).TextString Then

                                            Dim z1 As String() = Первоначальная_База.DataGridView3(12, j).Value.ToString.Split("^")
                                            Dim z2 As String() = Первоначальная_База.DataGridView3(4, j).Value.ToString.Split("^")
                                            Dim z3 As String() = Первоначальная_База.DataGridView3(5, j).Value.ToString.Split("^")


                                            Dim sv As String = z2(0) + "*" + z3(0) + "*шт.*" + z1(0)
                                            Dim ss2 As String = ""
                                            Try

                                                For x As Integer = 0 To DataGridView1.RowCount - 1
                                                    If x = 0 Then
                                                        ss2 = DataGridView1(0, x).Value
                                                    Else
                                                        ss2 = ss2 + "; " + DataGridView1(0, x).Value
                                                    End If
                                                Next

                                            Catch ex As Exception

                                            End Try
                                            Dim p1 As String = ""
                                            Dim p2 As String = ""
                                            Dim p11 As Integer = 0
                                            Try
                                                Dim s As String() = z1(0).Split("*")
                                                p11 = s.Length / 3
                                            Catch ex As Exception

                                            End Try

                                            ' This is the same p2 rule as in the single-block
                                            ' branch.
                                            If z1.Length > 5 Then
                                                If z1(5) <> "" Then
                                                    Dim sss As String() = z1(5).Split("*")
                                                    If p11 + 1 <> sss.Length Then
                                                        p2 = "*" + z1(5)
                                                    Else
                                                        p2 = z1(5)
                                                    End If

                                                End If
                                            End If


                                            SPEC(sv, ss2, p1, p2)

                                            svoistva(11) = sv

                                            varAttributesBlPAM(7).TextString = sv
                                            Exit For

                                        End If

                                    Next

                                End If
                            Catch ex As Exception

                            End Try
                            ' Each block is updated inside the loop. An error in one block's
                            ' attribute step is caught, and the loop moves on to the next block.
                            BlockPAM.Update()


                        Next

                        ProgressBar1.Value = ProgressBar1.Maximum
                        Try

                            ' Next(2000, 2000) returns 2000 because the bounds are equal, and
                            ' Next(100, 100) likewise returns 100.
                            Dim ss As New ToastForm(rng.Next(2000, 2000), "Команда выполнена успешно!!!")
                            ss.Height = rng.Next(100, 100)
                            ss.Show()
                        Catch ex As Exception

                        End Try

                    End If
                    ' The progress bar is hidden and ToolStrip4 restored after the loop. The outer
                    ' Catch repeats this, so a failure part way through still restores the
                    ' toolbar.
                    ProgressBar1.Visible = False
                    ToolStrip4.Visible = True
                    ProgressBar1.Value = 0

                End If
            End If
        Catch ex As Exception
            ProgressBar1.Visible = False
            ToolStrip4.Visible = True
            ProgressBar1.Value = 0

        End Try

    End Sub

    ''' <summary>
    ''' After validation, TextBox6 supplies both attribute 4 and the block's layer name. Commas are
    ''' replaced with dots, so "1,5" names the layer "1.5".
    ''' </summary>
    Private Sub TextBox6_Validated(sender As Object, e As EventArgs) Handles TextBox6.Validated
        Try

            If koff = 0 Then
                varAttributesBlPAM(4).TextString = TextBox6.Text
                Try
                    ' When Add throws, the Catch still tries to assign the layer. If assigning the
                    ' layer throws as well, the layer is left unchanged, but attribute 4 has
                    ' already been written and Update still runs.
                    Dim l1 = Activdoc.Layers.Add(TextBox6.Text.Replace(",", "."))
                    BlockPAM.Layer = TextBox6.Text.Replace(",", ".")

                Catch ex As Exception
                    Try
                        BlockPAM.Layer = TextBox6.Text.Replace(",", ".")
                    Catch
                    End Try
                End Try
                BlockPAM.Update()
            End If
        Catch ex As Exception

        End Try
    End Sub
End Class

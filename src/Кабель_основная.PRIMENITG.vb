' Pushes the values edited on this form into one AutoCAD block reference, found through the active
' document by the handle in ObhandleKL. When progIDstr names AutoCAD, the running instance is
' attached first, and the update stops if none is running or it is busy. The block's layer,
' attribute texts and dynamic properties are then set from the text boxes and check boxes.
' Attribute heights come from RAZgnb, and dynamic property 60 is sized from attribute text spans
' while property 14 is held at zero. Rows of DataGridView100 are packed into attribute 7, the
' block is updated, sohr is set to 1 and a short notice is shown.
Imports System.Data.OleDb
Imports System.Runtime.InteropServices
Imports AxAcroPDFLib
Imports System.Drawing.Imaging
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports System.Threading.Thread


Partial Public Class Кабель_основная
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes the form's values for a closed crossing into the block whose handle is ObhandleKL.
    ''' Any error escaping the inner blocks is caught by the outer Catch and shown in a message; the
    ''' later steps, the sohr flag and the notice are then all skipped.
    ''' </summary>
    Private Sub PRIMENITG()
        ' Attaching happens only for this ProgID; otherwise AcadApp and Activdoc keep their
        ' earlier values, and if Activdoc is Nothing the first call on it throws into the outer
        ' Catch.
        If progIDstr = "AutoCAD.Application" Then

            Try
                ' GetActiveObject throws when no AutoCAD instance is registered, which leads to
                ' the message and exit.
                AcadApp = Marshal.GetActiveObject(progIDstr)
                Activdoc = AcadApp.ActiveDocument
                AcadApp.Visible = True
            Catch
                MsgBox("Не запущен AutoCAD!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                Exit Sub
            End Try

            Try
                ' A non-quiescent AutoCAD (a command or dialog in progress) makes the method
                ' return without writing anything; an error while reading the state is ignored and
                ' the update goes ahead.
                If AcadApp.GetAcadState.IsQuiescent = False Then
                    MsgBox("AutoCAD занят!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                    Exit Sub
                End If
            Catch ex As Exception

            End Try
        End If

        Try
            Activdoc.Activate()
            ' An unknown handle throws here and is reported by the outer Catch; the attribute and
            ' dynamic property arrays below are addressed by fixed positions.
            Dim selobj = Activdoc.HandleToObject(ObhandleKL)
            Dim attributes = selobj.GetAttributes
            Dim DYN = selobj.GetDynamicBlockProperties
            'по линии
            'слой оси
            Try
                ' If the layer cannot be set, a layer with the typed name is created with the
                ' colour and lineweight of layer Кабель_КЛ; when Кабель_КЛ does not exist, the
                ' second attempt fails silently and the layer stays as it was.
                selobj.Layer = TextBox10G.Text
            Catch ex As Exception
                Try
                    Dim lyrs = Activdoc.Layers
                    For i = 0 To lyrs.count - 1
                        If lyrs(i).Name = "Кабель_КЛ" Then
                            Dim objLyr = Activdoc.Layers.Add(TextBox10G.Text)
                            objLyr.TrueColor = lyrs(i).truecolor
                            objLyr.Linetype = "Continuous"
                            objLyr.Lineweight = lyrs(i).Lineweight
                            Exit For
                        End If
                    Next
                    selobj.Layer = TextBox10G.Text
                Catch

                End Try

            End Try
            attributes(0).TextString = TextBox12G.Text
            attributes(1).TextString = TextBox14G.Text
            ' An empty box is written as "Z", so the attribute is never left blank.
            If TextBox15G.Text = "" Then
                attributes(3).TextString = "Z"
            Else
                attributes(3).TextString = TextBox15G.Text
            End If
            If TextBox16G.Text = "" Then
                attributes(4).TextString = "Z"
            Else
                attributes(4).TextString = TextBox16G.Text
            End If
            Try
                ' The crossing count comes from two check boxes: neither checked gives one,
                ' exactly one gives two, both give three. svoistva(15) = "0" picks the ГНБ labels,
                ' any other value the ГШБ ones. A parse failure skips the rest of this block but
                ' keeps the writes already made.
                If GroupBox12.Visible = True Then
                    If CheckBox1GS.Checked = False And CheckBox3GS.Checked = False Then
                        If svoistva(15) = "0" Then
                            DYN(13).value = "1) ГНБ 1 прокол"
                        Else
                            DYN(13).value = "4) ГШБ 1 прокол"
                        End If
                        DYN(28).value = (CDbl(TextBox7GS.Text) / 1000)
                    End If
                    ' The check box that is set decides which boxes are used: TextBox4GS with
                    ' 6GS/7GS, or TextBox5GS with 7GS/8GS. Dots become commas before CDbl, so
                    ' "3.5" parses as 3.5 under a comma-decimal culture and gives 1.75 for both 32
                    ' and 34.
                    If (CheckBox1GS.Checked = True And CheckBox3GS.Checked = False) Or (CheckBox1GS.Checked = False And CheckBox3GS.Checked = True) Then
                        If svoistva(15) = "0" Then
                            DYN(13).value = "2) ГНБ 2 прокола"
                        Else
                            DYN(13).value = "5) ГШБ 2 прокола"
                        End If
                        If CheckBox1GS.Checked = True And CheckBox3GS.Checked = False Then
                            DYN(32).value = CDbl(TextBox4GS.Text.Replace(".", ",")) / 2
                            DYN(34).value = CDbl(TextBox4GS.Text.Replace(".", ",")) / 2
                            DYN(26).value = CDbl(TextBox6GS.Text) / 1000
                            DYN(30).value = CDbl(TextBox7GS.Text) / 1000
                        End If
                        If CheckBox1GS.Checked = False And CheckBox3GS.Checked = True Then
                            DYN(32).value = CDbl(TextBox5GS.Text.Replace(".", ",")) / 2
                            DYN(34).value = CDbl(TextBox5GS.Text.Replace(".", ",")) / 2
                            DYN(26).value = CDbl(TextBox7GS.Text) / 1000
                            DYN(30).value = CDbl(TextBox8GS.Text) / 1000
                        End If
                    End If
                    If CheckBox1GS.Checked = True And CheckBox3GS.Checked = True Then
                        If svoistva(15) = "0" Then
                            DYN(13).value = "3) ГНБ 3 прокола"
                        Else
                            DYN(13).value = "6) ГШБ 3 прокола"
                        End If
                        ' With three crossings, 32 and 34 take the two widths whole, not halved.
                        ' Each distance box is divided by 1000, e.g. 2500 gives 2.5.
                        DYN(32).value = CDbl(TextBox4GS.Text.Replace(".", ","))
                        DYN(34).value = CDbl(TextBox5GS.Text.Replace(".", ","))
                        DYN(26).value = CDbl(TextBox6GS.Text) / 1000
                        DYN(28).value = CDbl(TextBox7GS.Text) / 1000
                        DYN(30).value = CDbl(TextBox8GS.Text) / 1000
                    End If
                End If
            Catch ex As Exception
            End Try
            Try
                ' With TextBox28 shown, attribute 5 gets both texts joined by \P, which multiline
                ' text reads as a paragraph break.
                If TextBox28.Visible = False Then
                    attributes(6).TextString = TextBox44.Text
                Else
                    attributes(5).TextString = TextBox44.Text & "\P" & TextBox28.Text
                    attributes(6).TextString = TextBox44.Text
                End If
            Catch ex As Exception
            End Try

            ' The old value of property 14 is kept in si, and the measurement below runs with it
            ' at 0. The Finally restores it even if measuring fails; if the read itself fails, si
            ' stays 0 and 0 is written back.
            Dim si As Double = 0
            Try
                si = DYN(14).value
                DYN(14).value = 0.0
            Catch ex As Exception
            End Try
            Try
                ' A CDbl failure on RAZgnb stops at the first line, so no height changes.
                attributes(5).Height = CDbl(RAZgnb)
                attributes(6).Height = CDbl(RAZgnb)
                attributes(8).Height = CDbl(RAZgnb)
                attributes(9).Height = CDbl(RAZgnb)
                attributes(DISTANCE).Height = CDbl(RAZgnb)
            Catch ex As Exception
            End Try
            Try
                ' DYN(13) may hold a value set above or the block's own value when GroupBox12 is
                ' hidden. Each span is the horizontal distance between an attribute's insertion
                ' and alignment points. Attribute 6 is compared with 8, 9 or DISTANCE according to
                ' the crossing count, and 60 gets twice the larger span. For example, spans 12 and
                ' 9 give 60 = 24 and 62 = 12.
                If DYN(13).value = "1) ГНБ 1 прокол" Or DYN(13).value = "4) ГШБ 1 прокол" Then
                    Dim jR As Double = Math.Abs(attributes(6).InsertionPoint(0) - attributes(6).TextAlignmentPoint(0))
                    Dim jL As Double = Math.Abs(attributes(8).InsertionPoint(0) - attributes(8).TextAlignmentPoint(0))
                    If jR > jL Then
                        DYN(60).value = jR * 2
                        DYN(62).value = DYN(60).value / 2
                    Else
                        DYN(60).value = jL * 2
                        DYN(62).value = DYN(60).value / 2
                    End If
                End If
                If DYN(13).value = "2) ГНБ 2 прокола" Or DYN(13).value = "5) ГШБ 2 прокола" Then
                    Dim jR As Double = Math.Abs(attributes(6).InsertionPoint(0) - attributes(6).TextAlignmentPoint(0))
                    Dim jL As Double = Math.Abs(attributes(9).InsertionPoint(0) - attributes(9).TextAlignmentPoint(0))
                    If jR > jL Then
                        DYN(60).value = jR * 2
                        DYN(62).value = DYN(60).value / 2
                    Else
                        DYN(60).value = jL * 2
                        DYN(62).value = DYN(60).value / 2
                    End If
                End If
                If DYN(13).value = "3) ГНБ 3 прокола" Or DYN(13).value = "6) ГШБ 3 прокола" Then
                    Dim jR As Double = Math.Abs(attributes(6).InsertionPoint(0) - attributes(6).TextAlignmentPoint(0))
                    Dim jL As Double = Math.Abs(attributes(DISTANCE).InsertionPoint(0) - attributes(DISTANCE).TextAlignmentPoint(0))
                    If jR > jL Then
                        DYN(60).value = jR * 2
                        DYN(62).value = DYN(60).value / 2
                    Else
                        DYN(60).value = jL * 2
                        DYN(62).value = DYN(60).value / 2
                    End If
                End If
                ' The curved case measures attribute 6 alone.
                If DYN(13).value = "7) Кривое ГНБ" Then
                    Dim jR As Double = Math.Abs(attributes(6).InsertionPoint(0) - attributes(6).TextAlignmentPoint(0))
                    DYN(60).value = jR * 2
                    DYN(62).value = DYN(60).value / 2
                End If


            Catch ex As Exception
            Finally
                Try
                    DYN(14).value = si
                Catch
                End Try
            End Try

            'по линии
            Try
                ' Rows with an empty second cell are removed. Nothing also compares equal to ""
                ' here. After each removal j is set to -1, so Next raises it to 0 and the scan
                ' restarts from the first row.
                If DataGridView100.RowCount > 0 Then
                    Try
                        For j As Integer = 0 To DataGridView100.RowCount - 1
                            If DataGridView100(1, j).Value = "" Or DataGridView100(1, j).Value = Nothing Then
                                DataGridView100.Rows.RemoveAt(j)
                                j = -1
                            End If
                        Next
                    Catch ex As Exception

                    End Try

                    ' Each row becomes "col1*col2", with dots in col2 turned into commas, and rows
                    ' are joined by "^". For example, combo "X" and rows (A, 1.5), (B, 2) give
                    ' "X#A*1,5^B*2" in attribute 7.
                    Dim zaday As String = ""
                    For j As Integer = 0 To DataGridView100.RowCount - 1
                        If j = 0 Then
                            zaday = CStr(DataGridView100(1, j).Value) & "*" & CStr(DataGridView100(2, j).Value).Replace(".", ",")
                        Else
                            zaday = zaday & "^" & CStr(DataGridView100(1, j).Value) & "*" & CStr(DataGridView100(2, j).Value).Replace(".", ",")
                        End If
                    Next
                    attributes(7).TextString = ComboBox7.Text & "#" & zaday
                End If
            Catch ex As Exception
            End Try

            Try
                ' Update regenerates the block so the changes appear in the drawing; a failure
                ' here is ignored.
                selobj.Update
            Catch ex As Exception
            End Try

            ' sohr is set even when inner steps swallowed their errors; only an error reaching the
            ' outer Catch skips it.
            sohr = 1
            Try
                ' rng.Next with equal bounds returns that bound, so the notice always gets 2000
                ' and a height of 100.
                Dim Form33 As New ToastForm(rng.Next(2000, 2000), "Изменения закрытого перехода сохранены!!!")
                Form33.Height = rng.Next(100, 100)
                Form33.Show()
            Catch ex As Exception
            End Try

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
        End Try
    End Sub

End Class

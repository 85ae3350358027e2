' Builds running totals of line materials in the summary grid DataGridView201, one row per mark
' keyed by the text in column 1. Provod2 gets a length from Lust or from the first dynamic
' property of the late-bound Block, scales it by Form1.MASHTAB and adds it to each mark named in
' four inputs, in this order: the wire list, the extra-line list, the cable and the subscriber
' records. The first time a mark appears it gets a new row, and later times add to column 2, so
' calling Provod2 once per drawn object sums the whole drawing. Each new row is looked up in
' Первоначальная_База.DataGridView5: column 7 of the matching catalog row is copied into column 4,
' or column 3 turns red when the scan reaches the last catalog row without a match. The last three
' inputs each run inside their own Try, so an error in one leaves rows already written in place,
' and every error is dropped without a message.
Option Strict Off
Imports System.Data.SqlServerCe
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports AxAcroPDFLib
Imports Microsoft.Win32
Imports System.Net.Mail
Imports Microsoft.VisualBasic.FileIO

Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Markaprov holds ";"-separated marks, each optionally written as "Nх(mark)". DopLin holds
    ''' "^"-separated entries whose first "*" field is a mark. Tros is ";"-separated with the cable
    ''' name first. Abonent is a "^"-separated list whose first part starts with "Абоненты]*" and
    ''' whose records are "#"-separated. Tproekt picks a project row in
    ''' Первоначальная_База.DataGridView1.
    ''' </summary>
    Public Sub Provod2(Block As Object, Lust As String, Markaprov As String, VidOPOR As String, Tproekt As String, DopLin As String, Tros As String, Abonent As String)
        Try

            Dim qwqw() As String = Markaprov.Split(";")
            Dim marka As String = ""
            ' Option Strict Off lets this call bind at run time on whatever object Block is, and
            ' element 0 of the result is read as the length.
            Dim StructBlock = Block.GetDynamicBlockProperties
            Dim Llust As Double = 0

            ' A non-empty Lust is converted to Double implicitly. If that conversion throws, the
            ' catch falls back to the block property, so an unreadable Lust acts like an empty
            ' one.
            Try
                If Lust = "" Then
                    Llust = StructBlock(0).value


                Else
                    Llust = Lust
                End If
            Catch ex As Exception
                Llust = StructBlock(0).value
            End Try

            ' A Double compared with Nothing is compared with 0, so a zero length, including Lust
            ' "0", leaves the grid untouched and skips every later section.
            If Llust = Nothing Then

                Exit Sub

            End If

            If qwqw.Length > 0 Then
                For w = 0 To qwqw.Length - 1
                    Dim kof As Double = 1
                    ' An empty element, such as one left by a trailing ";", is skipped.
                    ' Only one leading space is removed.
                    If qwqw(w) = "" Then Continue For
                    If qwqw(w).Substring(0, 1) = " " Then

                        marka = qwqw(w).Remove(0, 1)
                    Else
                        marka = qwqw(w)
                    End If
                    ' A prefixed mark carries a run count. For example, "2х(АС 50)" splits to "2"
                    ' before the letter, which gives kof 2, and the mark becomes "АС 50" once
                    ' everything up to and including "х(" and every ")" is removed. A non-numeric
                    ' prefix keeps kof at 1 but still trims the mark.
                    If marka.Contains("х(") Then
                        Dim LustParts() As String = marka.Split("х")
                        If IsNumeric(LustParts(0)) Then kof = Convert.ToDouble(LustParts(0))
                        marka = marka.Remove(0, marka.IndexOf("х(") + 2).Replace(")", "")

                    End If

                    ' An empty grid takes a new row directly. Otherwise the loop below either adds
                    ' to the existing row for this mark or appends one.
                    If DataGridView201.Rows.Count = 0 Then
                        DataGridView201.Rows.Add()
                        DataGridView201.Item(0, DataGridView201.Rows.Count - 1).Value = True
                        DataGridView201.Item(1, DataGridView201.Rows.Count - 1).Value = marka
                        ' The mark cell is tagged 1, and the length cell's Tag keeps the kof of
                        ' the row's first entry. Later additions do not change either tag.
                        DataGridView201.Item(1, DataGridView201.Rows.Count - 1).Tag = 1
                        ' For "(только опора)" with no explicit Lust, the row is still created but
                        ' no length is written, so the length cell stays empty in this branch.
                        If VidOPOR.Contains("(только опора)") And Lust = "" Then
                        Else
                            ' The value includes the run count and the tooltip does not. With
                            ' Llust 1000, kof 2 and a MASHTAB of 10, the value is "200.0" and the
                            ' tooltip "100.0".
                            DataGridView201.Item(2, DataGridView201.Rows.Count - 1).Value = Format((Llust * kof) / Form1.MASHTAB, "0.0")
                            DataGridView201.Item(2, DataGridView201.Rows.Count - 1).ToolTipText = Format(Llust / Form1.MASHTAB, "0.0")
                        End If
                        DataGridView201.Item(2, DataGridView201.Rows.Count - 1).Tag = kof

                        Try
                            ' npr and tpr keep 0 and "" when no project row matches Tproekt, so
                            ' the lookup then reads flag position 0 and never sets opa.
                            Dim npr As Integer = 0
                            Dim tpr As String = ""
                            Try
                                ' The first project row whose column 1 equals Tproekt supplies its
                                ' index npr and, when non-empty, its column 8 text tpr.
                                For I = 0 To Первоначальная_База.DataGridView1.Rows.Count - 1

                                    If Первоначальная_База.DataGridView1.Item(1, I).Value = Tproekt Then

                                        If Первоначальная_База.DataGridView1.Item(8, I).Value <> "" Then tpr = Первоначальная_База.DataGridView1.Item(8, I).Value


                                        npr = I
                                        Exit For
                                    End If
                                Next
                            Catch ex As Exception

                            End Try
                            For y = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1

                                ' Column 10 holds "^"-separated per-project flags, read at the
                                ' position of the project row in DataGridView1.
                                Dim ProektK() As String = Первоначальная_База.DataGridView5.Item(10, y).Value.ToString.Split("^")

                                Dim opa As Integer = 0
                                Try

                                    If tpr <> "" Then

                                        ' opa is set when the project's column 8 text contains
                                        ' this catalog row's columns 1, 2 and 7 joined by spaces,
                                        ' which enables the entry even without a "1" flag.
                                        If tpr.Contains(Первоначальная_База.DataGridView5.Item(1, y).Value + " " + Первоначальная_База.DataGridView5.Item(2, y).Value + " " + Первоначальная_База.DataGridView5.Item(7, y).Value) Then opa = 1
                                    End If

                                Catch ex As Exception

                                End Try
                                ' A catalog row matches when its columns 1 and 2 joined by a space
                                ' equal the mark and the project enables it. The first such row
                                ' wins and stops the scan.
                                If (Первоначальная_База.DataGridView5.Item(1, y).Value + " " + Первоначальная_База.DataGridView5.Item(2, y).Value = marka) And (ProektK(npr) = "1" Or opa = 1) Then
                                    DataGridView201.Item(4, DataGridView201.Rows.Count - 1).Value = Первоначальная_База.DataGridView5.Item(7, y).Value
                                    Exit For


                                ElseIf y = Первоначальная_База.DataGridView5.Rows.Count - 1 And ((Первоначальная_База.DataGridView5.Item(1, y).Value + " " + Первоначальная_База.DataGridView5.Item(2, y).Value <> marka) Or (ProektK(npr) <> "1")) Then
                                    ' Red is decided only at the last catalog row, from that row's
                                    ' own mark and flag. If ProektK has no position npr, the index
                                    ' throws into the outer catch, and the row gets neither a
                                    ' value nor red.
                                    DataGridView201.Item(3, DataGridView201.Rows.Count - 1).Style.BackColor = Color.Red
                                End If
                            Next


                        Catch ex As Exception

                        End Try
                    Else
                        ' The For limit is evaluated once, so a row appended on the last pass is
                        ' not visited again, and each mark ends up in exactly one row.
                        For i = 0 To DataGridView201.Rows.Count - 1
                            If DataGridView201.Item(1, i).Value = marka Then

                                If VidOPOR.Contains("(только опора)") And Lust = "" Then
                                Else
                                    ' The existing total is read back with CDbl and the
                                    ' kof-weighted length is added. With 200.0 already there,
                                    ' adding Llust 500 with kof 2 and a MASHTAB of 10 gives 300.0.
                                    DataGridView201.Item(2, i).Value = Format(CDbl(DataGridView201.Item(2, i).Value) + ((Llust * kof) / Form1.MASHTAB), "0.0")
                                    ' The tooltip text is added as a number, and an empty
                                    ' tooltip counts as 0, so "50.0" plus 25 gives 75.
                                    DataGridView201.Item(2, i).ToolTipText = Format(If(DataGridView201.Item(2, i).ToolTipText = "", 0, CDbl(DataGridView201.Item(2, i).ToolTipText)) + (Llust / Form1.MASHTAB), "0.0")
                                End If

                                Exit For

                            ElseIf i = DataGridView201.Rows.Count - 1 Then
                                ' Appending happens only after every row has been compared, that
                                ' is, when the last row also differs from the mark.
                                DataGridView201.Rows.Add()
                                DataGridView201.Item(0, DataGridView201.Rows.Count - 1).Value = True
                                DataGridView201.Item(1, DataGridView201.Rows.Count - 1).Value = marka
                                DataGridView201.Item(1, DataGridView201.Rows.Count - 1).Tag = 1
                                ' The length and tooltip start at "0" here, so a "(только опора)"
                                ' entry without Lust leaves 0 rather than an empty cell.
                                DataGridView201.Item(2, DataGridView201.Rows.Count - 1).Value = "0"
                                DataGridView201.Item(2, DataGridView201.Rows.Count - 1).ToolTipText = "0"
                                If VidOPOR.Contains("(только опора)") And Lust = "" Then
                                Else
                                    DataGridView201.Item(2, DataGridView201.Rows.Count - 1).Value = Format((Llust * kof) / Form1.MASHTAB, "0.0")
                                    DataGridView201.Item(2, DataGridView201.Rows.Count - 1).ToolTipText = Format(Llust / Form1.MASHTAB, "0.0")
                                End If

                                DataGridView201.Item(2, DataGridView201.Rows.Count - 1).Tag = kof
                                Try


                                    ' The project lookup and catalog scan repeat those of the
                                    ' first-row branch, applied to the row just appended.
                                    Dim npr As Integer = 0
                                    Dim tpr As String = ""
                                    Try
                                        For pr = 0 To Первоначальная_База.DataGridView1.Rows.Count - 1

                                            If Первоначальная_База.DataGridView1.Item(1, pr).Value = Tproekt Then

                                                If Первоначальная_База.DataGridView1.Item(8, pr).Value <> "" Then tpr = Первоначальная_База.DataGridView1.Item(8, pr).Value

                                                npr = pr


                                                Exit For
                                            End If
                                        Next

                                    Catch ex As Exception

                                    End Try
                                    For y = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1

                                        Dim ProektK() As String = Первоначальная_База.DataGridView5.Item(10, y).Value.ToString.Split("^")

                                        Dim opa As Integer = 0
                                        Try
                                            If tpr <> "" Then

                                                If tpr.Contains(Первоначальная_База.DataGridView5.Item(1, y).Value + " " + Первоначальная_База.DataGridView5.Item(2, y).Value + " " + Первоначальная_База.DataGridView5.Item(7, y).Value) Then opa = 1
                                            End If
                                        Catch ex As Exception

                                        End Try
                                        If (Первоначальная_База.DataGridView5.Item(1, y).Value + " " + Первоначальная_База.DataGridView5.Item(2, y).Value = marka) And (ProektK(npr) = "1" Or opa = 1) Then
                                            DataGridView201.Item(4, DataGridView201.Rows.Count - 1).Value = Первоначальная_База.DataGridView5.Item(7, y).Value
                                            Exit For


                                        ElseIf y = Первоначальная_База.DataGridView5.Rows.Count - 1 And ((Первоначальная_База.DataGridView5.Item(1, y).Value + " " + Первоначальная_База.DataGridView5.Item(2, y).Value <> marka) Or (ProektK(npr) <> "1")) Then
                                            DataGridView201.Item(3, DataGridView201.Rows.Count - 1).Style.BackColor = Color.Red
                                        End If
                                    Next


                                Catch ex As Exception

                                End Try
                            End If
                        Next

                    End If
                Next
            End If


            ' Each extra-line entry adds the plain scaled length, with no run count, no tooltip
            ' and no tags. This Try keeps a failure here from stopping the cable and subscriber
            ' sections.
            Try
                If DopLin <> "" And DopLin <> "0" Then
                    ' A blank DopLin or "0" is skipped above. For other values, every "^" part
                    ' adds one length under its own mark, so two parts naming the same mark add
                    ' the length twice.
                    Dim OD() = DopLin.Split("^")
                    For w = 0 To OD.Length - 1
                        ' Only the text before the first "*" is used, as the mark.
                        Dim smona() As String = OD(w).Split("*")
                        marka = smona(0)

                        If DataGridView201.Rows.Count = 0 Then
                            DataGridView201.Rows.Add()
                            DataGridView201.Item(0, DataGridView201.Rows.Count - 1).Value = True
                            DataGridView201.Item(1, DataGridView201.Rows.Count - 1).Value = marka
                            If VidOPOR.Contains("(только опора)") And Lust = "" Then
                            Else
                                ' Llust is divided by MASHTAB without kof. When the catalog has no
                                ' match, the row has a mark and a length but no column 4 value.
                                DataGridView201.Item(2, DataGridView201.Rows.Count - 1).Value = Format(Llust / Form1.MASHTAB, "0.0")

                            End If

                            Try

                                ' Here a row matches on columns 1 and 2 alone, with no project
                                ' flag or opa check.
                                For y = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1

                                    Dim ProektK() As String = Первоначальная_База.DataGridView5.Item(10, y).Value.ToString.Split("^")
                                    If (Первоначальная_База.DataGridView5.Item(1, y).Value + " " + Первоначальная_База.DataGridView5.Item(2, y).Value = marka) Then
                                        DataGridView201.Item(4, DataGridView201.Rows.Count - 1).Value = Первоначальная_База.DataGridView5.Item(7, y).Value
                                        Exit For


                                    ElseIf y = Первоначальная_База.DataGridView5.Rows.Count - 1 And ((Первоначальная_База.DataGridView5.Item(1, y).Value + " " + Первоначальная_База.DataGridView5.Item(2, y).Value <> marka) Or (ProektK(proect) = "1")) Then
                                        ' Red is set at the last catalog row when that row's mark
                                        ' differs, or when its flag at position proect is "1".
                                        DataGridView201.Item(3, DataGridView201.Rows.Count - 1).Style.BackColor = Color.Red
                                    End If
                                Next

                            Catch ex As Exception

                            End Try
                        Else
                            For i = 0 To DataGridView201.Rows.Count - 1
                                If DataGridView201.Item(1, i).Value = marka Then

                                    If VidOPOR.Contains("(только опора)") And Lust = "" Then
                                    Else
                                        ' The scaled length is added to the existing total, and
                                        ' the tooltip is left as it was.
                                        DataGridView201.Item(2, i).Value = Format(CDbl(DataGridView201.Item(2, i).Value) + (Llust / Form1.MASHTAB), "0.0")
                                    End If

                                    Exit For

                                ElseIf i = DataGridView201.Rows.Count - 1 Then
                                    DataGridView201.Rows.Add()
                                    DataGridView201.Item(0, DataGridView201.Rows.Count - 1).Value = True
                                    DataGridView201.Item(1, DataGridView201.Rows.Count - 1).Value = marka

                                    If VidOPOR.Contains("(только опора)") And Lust = "" Then
                                    Else
                                        ' A new row starts from the scaled length alone. No
                                        ' tooltip or tags are written for extra-line rows.
                                        DataGridView201.Item(2, DataGridView201.Rows.Count - 1).Value = Format(Llust / Form1.MASHTAB, "0.0")
                                    End If
                                    Try

                                        ' The catalog scan here also matches on the mark alone, as
                                        ' in the first-row branch of this section.
                                        For y = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1

                                            Dim ProektK() As String = Первоначальная_База.DataGridView5.Item(10, y).Value.ToString.Split("^")
                                            If (Первоначальная_База.DataGridView5.Item(1, y).Value + " " + Первоначальная_База.DataGridView5.Item(2, y).Value = marka) Then
                                                DataGridView201.Item(4, DataGridView201.Rows.Count - 1).Value = Первоначальная_База.DataGridView5.Item(7, y).Value
                                                Exit For


                                            ElseIf y = Первоначальная_База.DataGridView5.Rows.Count - 1 And ((Первоначальная_База.DataGridView5.Item(1, y).Value + " " + Первоначальная_База.DataGridView5.Item(2, y).Value <> marka) Or (ProektK(proect) = "1")) Then
                                                DataGridView201.Item(3, DataGridView201.Rows.Count - 1).Style.BackColor = Color.Red
                                            End If
                                        Next

                                    Catch ex As Exception

                                    End Try
                                End If
                            Next

                        End If
                    Next
                End If
            Catch ex As Exception

            End Try
            Try

                ' A cable list with exactly two ";" parts counts twice. For example, "ТК 9;x"
                ' gives kdi 2 and the mark "Трос ТК 9", and the catalog must hold "Трос" and "ТК
                ' 9" in columns 1 and 2 to match.
                If Tros <> "" And Tros <> "0" Then
                    Dim po() = Tros.Split(";")
                    Dim kdi As Integer = 1
                    If po.Length = 2 Then kdi = 2
                    marka = "Трос " + po(0)
                    If DataGridView201.Rows.Count = 0 Then
                        DataGridView201.Rows.Add()
                        DataGridView201.Item(0, DataGridView201.Rows.Count - 1).Value = True
                        DataGridView201.Item(1, DataGridView201.Rows.Count - 1).Value = marka
                        If VidOPOR.Contains("(только опора)") And Lust = "" Then
                        Else
                            ' The length is multiplied by kdi the same way kof works for wires,
                            ' and the single-run length goes to the tooltip.
                            DataGridView201.Item(2, DataGridView201.Rows.Count - 1).Value = Format((Llust * kdi) / Form1.MASHTAB, "0.0")
                            DataGridView201.Item(2, DataGridView201.Rows.Count - 1).ToolTipText = Format(Llust / Form1.MASHTAB, "0.0")
                        End If

                        ' The Tag stores kdi so the row shows how many cables its first entry
                        ' counted.
                        DataGridView201.Item(2, DataGridView201.Rows.Count - 1).Tag = kdi
                        Try

                            ' Cable rows are looked up by the "Трос "-prefixed mark alone.
                            For y = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1

                                Dim ProektK() As String = Первоначальная_База.DataGridView5.Item(10, y).Value.ToString.Split("^")
                                If (Первоначальная_База.DataGridView5.Item(1, y).Value + " " + Первоначальная_База.DataGridView5.Item(2, y).Value = marka) Then
                                    DataGridView201.Item(4, DataGridView201.Rows.Count - 1).Value = Первоначальная_База.DataGridView5.Item(7, y).Value
                                    Exit For


                                ElseIf y = Первоначальная_База.DataGridView5.Rows.Count - 1 And ((Первоначальная_База.DataGridView5.Item(1, y).Value + " " + Первоначальная_База.DataGridView5.Item(2, y).Value <> marka) Or (ProektK(proect) = "1")) Then
                                    DataGridView201.Item(3, DataGridView201.Rows.Count - 1).Style.BackColor = Color.Red
                                End If
                            Next

                        Catch ex As Exception

                        End Try
                    Else
                        For i = 0 To DataGridView201.Rows.Count - 1
                            If DataGridView201.Item(1, i).Value = marka Then

                                If VidOPOR.Contains("(только опора)") And Lust = "" Then
                                Else
                                    ' The kdi-weighted length is added to the existing total, and
                                    ' the tooltip adds the single-run length, with an empty
                                    ' tooltip counting as 0.
                                    DataGridView201.Item(2, i).Value = Format(CDbl(DataGridView201.Item(2, i).Value) + ((Llust * kdi) / Form1.MASHTAB), "0.0")
                                    DataGridView201.Item(2, i).ToolTipText = Format(If(DataGridView201.Item(2, i).ToolTipText = "", 0, CDbl(DataGridView201.Item(2, i).ToolTipText)) + (Llust / Form1.MASHTAB), "0.0")
                                End If

                                Exit For

                            ElseIf i = DataGridView201.Rows.Count - 1 Then
                                DataGridView201.Rows.Add()
                                DataGridView201.Item(0, DataGridView201.Rows.Count - 1).Value = True
                                DataGridView201.Item(1, DataGridView201.Rows.Count - 1).Value = marka
                                If VidOPOR.Contains("(только опора)") And Lust = "" Then
                                Else
                                    ' A new cable row gets the same value, tooltip and Tag as a
                                    ' cable row created in an empty grid.
                                    DataGridView201.Item(2, DataGridView201.Rows.Count - 1).Value = Format((Llust * kdi) / Form1.MASHTAB, "0.0")
                                    DataGridView201.Item(2, DataGridView201.Rows.Count - 1).ToolTipText = Format(Llust / Form1.MASHTAB, "0.0")
                                End If

                                DataGridView201.Item(2, DataGridView201.Rows.Count - 1).Tag = kdi
                                Try

                                    ' The catalog scan here uses the same mark-only rule as in the
                                    ' first-row branch of this section.
                                    For y = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1

                                        Dim ProektK() As String = Первоначальная_База.DataGridView5.Item(10, y).Value.ToString.Split("^")
                                        If (Первоначальная_База.DataGridView5.Item(1, y).Value + " " + Первоначальная_База.DataGridView5.Item(2, y).Value = marka) Then
                                            DataGridView201.Item(4, DataGridView201.Rows.Count - 1).Value = Первоначальная_База.DataGridView5.Item(7, y).Value
                                            Exit For


                                        ElseIf y = Первоначальная_База.DataGridView5.Rows.Count - 1 And ((Первоначальная_База.DataGridView5.Item(1, y).Value + " " + Первоначальная_База.DataGridView5.Item(2, y).Value <> marka) Or (ProektK(proect) = "1")) Then
                                            DataGridView201.Item(3, DataGridView201.Rows.Count - 1).Style.BackColor = Color.Red
                                        End If
                                    Next

                                Catch ex As Exception

                                End Try
                            End If
                        Next


                    End If
                End If
            Catch ex As Exception

            End Try
            Try
                ' Only a string starting with "Абоненты]*" is read, and element 0 is that header,
                ' so records start at index 1.
                If Abonent.StartsWith("Абоненты]*") Then
                    Dim Abon() As String = Abonent.ToString.Split("^")
                    For l = 1 To Abon.Length - 1
                        ' Field 4 is the length and field 5 the mark. A record with fewer than six
                        ' fields throws into the catch, which also skips the records after it.
                        Dim binfo() As String = Abon(l).Split("#")

                        ' Records with a blank or "0" length are skipped.
                        If binfo(4) <> "" And binfo(4) <> "0" Then


                            marka = binfo(5)

                            If DataGridView201.Rows.Count = 0 Then
                                DataGridView201.Rows.Add()
                                DataGridView201.Item(0, DataGridView201.Rows.Count - 1).Value = True
                                DataGridView201.Item(1, DataGridView201.Rows.Count - 1).Value = marka
                                ' The length is stored as the raw text from the record, not
                                ' divided by MASHTAB and not formatted.
                                DataGridView201.Item(2, DataGridView201.Rows.Count - 1).Value = binfo(4)
                                Try

                                    For y = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1

                                        Dim ProektK() As String = Первоначальная_База.DataGridView5.Item(10, y).Value.ToString.Split("^")
                                        ' Subscriber rows are looked up by mark alone.
                                        If (Первоначальная_База.DataGridView5.Item(1, y).Value + " " + Первоначальная_База.DataGridView5.Item(2, y).Value = marka) Then
                                            DataGridView201.Item(4, DataGridView201.Rows.Count - 1).Value = Первоначальная_База.DataGridView5.Item(7, y).Value
                                            Exit For


                                        ElseIf y = Первоначальная_База.DataGridView5.Rows.Count - 1 And ((Первоначальная_База.DataGridView5.Item(1, y).Value + " " + Первоначальная_База.DataGridView5.Item(2, y).Value <> marka) Or (ProektK(proect) = "1")) Then
                                            DataGridView201.Item(3, DataGridView201.Rows.Count - 1).Style.BackColor = Color.Red
                                        End If
                                    Next


                                Catch ex As Exception

                                End Try

                            Else
                                For i = 0 To DataGridView201.Rows.Count - 1
                                    If DataGridView201.Item(1, i).Value = marka Then


                                        ' The existing text and the new length are both read with
                                        ' CDbl. For example, "12" plus "3.5" gives "15.5", so a
                                        ' stored value takes one decimal place once a second
                                        ' record is added.
                                        DataGridView201.Item(2, i).Value = Format(CDbl(DataGridView201.Item(2, i).Value) + CDbl(binfo(4)), "0.0")

                                        Exit For

                                    ElseIf i = DataGridView201.Rows.Count - 1 Then
                                        ' A new subscriber row gets the mark and the raw length,
                                        ' without tags or a tooltip.
                                        DataGridView201.Rows.Add()
                                        DataGridView201.Item(0, DataGridView201.Rows.Count - 1).Value = True
                                        DataGridView201.Item(1, DataGridView201.Rows.Count - 1).Value = marka

                                        DataGridView201.Item(2, DataGridView201.Rows.Count - 1).Value = binfo(4)
                                        Try

                                            ' The catalog scan here uses the same mark-only rule
                                            ' as in the first-row branch of this section.
                                            For y = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1

                                                Dim ProektK() As String = Первоначальная_База.DataGridView5.Item(10, y).Value.ToString.Split("^")
                                                If (Первоначальная_База.DataGridView5.Item(1, y).Value + " " + Первоначальная_База.DataGridView5.Item(2, y).Value = marka) Then
                                                    DataGridView201.Item(4, DataGridView201.Rows.Count - 1).Value = Первоначальная_База.DataGridView5.Item(7, y).Value
                                                    Exit For


                                                ElseIf y = Первоначальная_База.DataGridView5.Rows.Count - 1 And ((Первоначальная_База.DataGridView5.Item(1, y).Value + " " + Первоначальная_База.DataGridView5.Item(2, y).Value <> marka) Or (ProektK(proect) = "1")) Then
                                                    DataGridView201.Item(3, DataGridView201.Rows.Count - 1).Style.BackColor = Color.Red
                                                End If
                                            Next

                                        Catch ex As Exception

                                        End Try
                                    End If
                                Next

                            End If


                        End If
                    Next
                End If
            Catch ex As Exception

            End Try
        Catch ex As Exception

        End Try
    End Sub

End Class

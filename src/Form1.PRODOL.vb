' Takes a pole block already placed in the drawing, prepares the form to draw on from it, then
' hands off to a host-specific drawing routine. The block's dynamic properties give a direction,
' from which the angle UGOL is found. Its attributes give the project, the line name, the callout
' text and the wire list. A record in the document's custom property "Построение_TALRIVIO" whose
' line name matches the pole's takes precedence; otherwise the next pole number, the prefix and
' the wire grid DataGridView2 are filled from the attributes. Shared form fields such as
' PRODOLZHIT, OTVETVLEN, NomAb and MassivOpor carry state between these steps and the drawing
' call, and any abort sets ko to 1 and returns before drawing.
Imports TELREVAN.ТаблицаОпоры
Imports System.Runtime.InteropServices.Marshal
Imports System.Windows
Imports System.Math
Imports System.Text.RegularExpressions

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Block is a late-bound block reference. ko is only ever written as 1, on each early exit, and
    ''' is never reset here, so the caller must start it at 0. Errors not caught by an inner block
    ''' fall to the outer catch, which returns silently without setting ko.
    ''' </summary>
    Public Sub PRODOL(ByRef Block As Object, ByRef ko As Integer)
        Try

            Dim atrs As String
            ' TI is replaced by the block's insertion point below, and TN becomes the end of the
            ' direction vector; both are three-element arrays because the CAD API takes 3D points.
            Dim TI(2), TN(2) As Double

            Dim Aatr As Object
            Dim ProBlock As Object
            Dim VarArtCL As String
            atrs = ""

            ' Attributes are read by position throughout: 0 holds the wire list, 1 the callout
            ' with a "\P" paragraph break, 2 the project name and 4 the line name. Attribute 6
            ' decides main versus branch line, and 5 is read only on the branch path.
            Aatr = Block.GetAttributes
            ProBlock = Block.GetDynamicBlockProperties
            VarArtCL = ProBlock.Item(23).value
            TI = Block.InsertionPoint

            ' Z is zeroed on both points so the angle is taken in the XY plane.
            TI(2) = 0
            ' Property 0 is used as a length and property 1 as an angle in radians, so TN is TI
            ' moved along that bearing; e.g. values 10 and 0 give TN = TI + (10, 0) and an angle
            ' of 0.
            TN(0) = TI(0) + ProBlock.Item(0).value * Cos(ProBlock.Item(1).value)
            TN(1) = TI(1) + ProBlock.Item(0).value * Sin(ProBlock.Item(1).value)
            TN(2) = 0
            ' starBlock is a shared field passed to the drawing routine at the end, so it must
            ' point at this block before any of them runs.
            starBlock = Block

            UGOL = Activdoc.Utility.AngleFromXAxis(TI, TN) 'угол наклона блока автокада

            Try
                ' For the two ProgIDs tested here, the angle is re-read from a temporary line
                ' drawn from TI to TN, which is deleted at once; if that fails, the AngleFromXAxis
                ' result stays.
                If progIDstr = "NanoCAD.Application" Or progIDstr = "BricscadApp.AcadApplication" Then
                    Dim lineNC
                    lineNC = Activdoc.ModelSpace.AddLine(TI, TN)
                    UGOL = lineNC.Angle
                    lineNC.delete()
                End If
            Catch ex As Exception

            End Try

            ' The text in attribute DISTANCE picks NomAb: "(1ф.№1);" gives "2", "(1ф.№2);" gives
            ' "3" and anything else gives "1". The first marker wins when both appear.
            Dim strKatLin As String = Aatr(DISTANCE).TextString
            If strKatLin.Contains("(1ф.№1);") Then
                NomAb = "2"
            Else
                If strKatLin.Contains("(1ф.№2);") Then
                    NomAb = "3"
                Else
                    NomAb = "1"
                End If
            End If

            ' From here TN is just the insertion point, which is the start point handed to the
            ' drawing routine.
            TN = TI

            ' Dynamic property 23, when set to its second option, is switched back to the first
            ' before drawing.
            If ProBlock.Item(23).value = "2. Только опора" Then
                ProBlock.Item(23).value = "1. Основной"
            End If
            ' The project in attribute 2 must be one of ComboBox1's items; otherwise the user is
            ' told it is not in the base and the method aborts with ko = 1.
            If ComboBox1.Items.Contains(Aatr(2).TextString) = True Then
            Else
                MsgBox("Проекта: " + Aatr(2).TextString + " нет в БАЗЕ!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                ko = 1
                Exit Sub
            End If

            Try
                Dim infcod As String
                infcod = ""
                ' The custom property holds records separated by "$" with "^" between fields,
                ' field 1 being a line name; an empty value skips this whole block. A record
                ' without "^" makes oroipms(1) throw, which the catch below swallows, so the
                ' remaining records are not read and the autofill from the pole's own attributes
                ' runs instead.
                Activdoc.SummaryInfo.GetCustomByKey("Построение_TALRIVIO", infcod)
                If infcod <> "" Then
                    Dim roips As String()
                    roips = infcod.Split("$")
                    Dim NomoporPR As String
                    NomoporPR = Aatr(4).TextString
                    For m = 0 To roips.Length - 1
                        Dim oroipms As String()
                        oroipms = roips(m).Split("^")
                        If oroipms(1) = NomoporPR Then
                            ' Attribute 6 equal to "Магистральная линия" takes the main-line path;
                            ' any other value takes the branch path.
                            If Aatr(6).TextString = "Магистральная линия" Then
                                ' LINVIBOR is called for the record's line unless that line is
                                ' already in TextBox1 and the flags already say main-line
                                ' continuation (PRODOLZHIT = 1, OTVETVLEN = 0).
                                If TextBox1.Text = oroipms(1) And PRODOLZHIT = 1 And OTVETVLEN = 0 Then
                                Else
                                    LINVIBOR(oroipms(1))
                                End If
                                OTVETVLEN = 0
                                PRODOLZHIT = 1
                                Try
                                    Dim slava As String = ""
                                    slava = Aatr(1).TextString
                                    ' Cuts each MText "\W" width code up to the next ";" after it
                                    ' (or "}" when there is none), so the digits in the width value
                                    ' are not read as a pole number.
                                    While slava.Contains("\W") = True
                                        Dim loot1 As Integer = slava.IndexOf("\W")
                                        Dim loot2 As Integer
                                        If slava.IndexOf(";", loot1) >= 0 Then
                                            loot2 = slava.IndexOf(";", loot1)
                                        Else
                                            loot2 = slava.IndexOf("}", loot1)
                                        End If
                                        ' If neither ";" nor "}" follows the code, the loop stops
                                        ' and leaves the rest in place, so it cannot spin forever.
                                        If loot2 < 0 Then Exit While
                                        slava = slava.Remove(loot1, loot2 - loot1 + 1)
                                    End While
                                    ' Everything from the first "\P" on is dropped, then "{\L" and
                                    ' "}" are removed, which leaves the first callout line. A
                                    ' callout with no "\P" makes Remove throw and ends in the
                                    ' error message below.
                                    slava = slava.Remove(slava.IndexOf("\P"), slava.Length - slava.IndexOf("\P")).Replace("{\L", "").Replace("}", "")
                                    If progIDstr = "NanoCAD.Application" Or progIDstr = "BricscadApp.AcadApplication" Then
                                        ' For these two hosts, the "%%U" underline control code is
                                        ' removed as well.
                                        slava = slava.Replace("%%U", "")
                                    End If
                                    Dim input = slava
                                    ' Collects the digit runs of the cleaned callout; the last run
                                    ' is the current pole number, so the next number is that plus
                                    ' one. E.g. "L1/15" gives "1" and "15": the number becomes 16,
                                    ' and the prefix, which is the text before the last "15", is
                                    ' "L1/".
                                    Dim matches As String() = Regex.Matches(input, "[0-9]+(\[0-9]+)?").Cast(Of Object)().[Select](Function(m1) CType(m1, Match)).[Select](Function(m1) m1.Value).ToArray
                                    ' With a single run, the prefix is the text with that run
                                    ' removed, e.g. "P7" gives prefix "P" and number 8. No digits
                                    ' at all leaves matches empty, and the index -1 throws into
                                    ' the error message.
                                    If matches.Length = 1 Then
                                        НомОпоры.Text = matches(matches.Length - 1) + 1
                                        ПрефОоры.Text = slava.Replace(matches(matches.Length - 1), "")
                                    Else
                                        НомОпоры.Text = matches(matches.Length - 1) + 1
                                        ПрефОоры.Text = slava.Substring(0, slava.LastIndexOf(matches(matches.Length - 1)))
                                    End If
                                Catch ex As Exception
                                    ' A callout that cannot be parsed aborts with ko = 1, so
                                    ' nothing is drawn from a wrong number.
                                    MsgBox("У выбранной опоры неправильно заполнена выноска опоры!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                    ko = 1
                                    Exit Sub
                                End Try
                            Else
                                ' The branch path calls LINVIBOR unless that line is current and
                                ' the flags already say branch continuation (PRODOLZHIT = 1,
                                ' OTVETVLEN = 1).
                                If TextBox1.Text = oroipms(1) And PRODOLZHIT = 1 And OTVETVLEN = 1 Then
                                Else
                                    LINVIBOR(oroipms(1))
                                End If
                                OTVETVLEN = 1
                                Try
                                    Dim OtvetVetLine As String = ""
                                    Dim NaselOtv As String = Aatr(0).TextString
                                    ' The grid is cut to one row and OSNOPORI is run only when it
                                    ' had some other row count. OSNOPORIProvod runs only when row
                                    ' 0 column 0 does not yet hold attribute 0, so a one-row grid
                                    ' already holding it skips both calls.
                                    If DataGridView2.RowCount <> 1 Then
                                        DataGridView2.RowCount = 1
                                        OSNOPORI(NaselOtv, OtvetVetLine)
                                    End If
                                    If DataGridView2(0, 0).Value = NaselOtv Then
                                    Else
                                        DataGridView2(0, 0).Value = NaselOtv
                                        OSNOPORIProvod(NaselOtv, OtvetVetLine)
                                    End If
                                    ' PRODOLZHIT = 0 makes the next pick on this line call
                                    ' LINVIBOR again, because both tests above need it to be 1.
                                    PRODOLZHIT = 0
                                Catch
                                End Try
                                Try
                                    If CheckBox11.Checked = True Then
                                        ' Only with CheckBox11 ticked, Nomabonent takes the second
                                        ' character of attribute 5; a shorter value throws and
                                        ' leaves Nomabonent as it was.
                                        Nomabonent = Aatr(5).TextString.ToString.Substring(1, 1)
                                    End If
                                Catch

                                End Try
                                ' The number and prefix are refreshed only when the record's line
                                ' is already in TextBox1; otherwise they keep their current
                                ' values.
                                If TextBox1.Text = oroipms(1) Then
                                    Try
                                        Dim slava As String = ""
                                        slava = Aatr(1).TextString
                                        While slava.Contains("\W") = True
                                            Dim loot1 As Integer = slava.IndexOf("\W")
                                            Dim loot2 As Integer
                                            If slava.IndexOf(";", loot1) >= 0 Then
                                                loot2 = slava.IndexOf(";", loot1)
                                            Else
                                                loot2 = slava.IndexOf("}", loot1)
                                            End If
                                            If loot2 < 0 Then Exit While
                                            slava = slava.Remove(loot1, loot2 - loot1 + 1)
                                        End While
                                        slava = slava.Remove(slava.IndexOf("\P"), slava.Length - slava.IndexOf("\P")).Replace("{\L", "").Replace("}", "")
                                        If progIDstr = "NanoCAD.Application" Or progIDstr = "BricscadApp.AcadApplication" Then
                                            slava = slava.Replace("%%U", "")
                                        End If
                                        ' A callout containing "Отв. №" restarts numbering: the
                                        ' number becomes 1 and the prefix is the remaining text
                                        ' plus a dot, so "Отв. №3" gives prefix "3.".
                                        If slava.Contains("Отв. №") Then
                                            НомОпоры.Text = "1"
                                            ПрефОоры.Text = slava.Replace("Отв. №", "") + "."
                                        Else
                                            Dim input = slava
                                            Dim matches As String() = Regex.Matches(input, "[0-9]+(\[0-9]+)?").Cast(Of Object)().[Select](Function(m1) CType(m1, Match)).[Select](Function(m1) m1.Value).ToArray
                                            НомОпоры.Text = matches(matches.Length - 1) + 1
                                            ' Same rule as the main-line path: with one run, that
                                            ' run is removed; with several, the prefix is the text
                                            ' before the last one.
                                            If matches.Length = 1 Then
                                                ПрефОоры.Text = slava.Replace(matches(matches.Length - 1), "")
                                            Else
                                                ПрефОоры.Text = slava.Substring(0, slava.LastIndexOf(matches(matches.Length - 1)))
                                            End If
                                        End If
                                    Catch
                                        MsgBox("У выбранной опоры неправильно заполнена выноска опоры!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                        ko = 1
                                        Exit Sub
                                    End Try
                                End If
                                Try
                                    ' RAZprovod takes the text height of attribute 0 and abonOPORA
                                    ' is set to 1; a failure here leaves both unchanged.
                                    RAZprovod = Aatr(0).Height
                                    abonOPORA = 1
                                Catch
                                End Try
                            End If
                            ' A matching record has set the line; the autofill from the pole is
                            ' skipped and the line is drawn on, as PRODOL2023 does.
                            GoTo 6
                        End If
                    Next
                End If
            Catch

            End Try
            ' No matching record was found, so the line name is taken from attribute 4 and the
            ' form is filled from the pole itself.
            TextBox1.Text = Aatr(4).TextString
            Try
                ' An empty attribute 0 skips all of this and resets the grid to one empty row in
                ' the Else branch.
                If Aatr(0).TextString.ToString <> "" Then
                    Dim dnfo As String
                    dnfo = ""
                    dnfo = Aatr(1).TextString
                    While dnfo.Contains("\W") = True
                        Dim loot1 As Integer = dnfo.IndexOf("\W")
                        Dim loot2 As Integer
                        If dnfo.IndexOf(";", loot1) >= 0 Then
                            loot2 = dnfo.IndexOf(";", loot1)
                        Else
                            loot2 = dnfo.IndexOf("}", loot1)
                        End If
                        If loot2 < 0 Then Exit While
                        dnfo = dnfo.Remove(loot1, loot2 - loot1 + 1)
                    End While
                    ' Same cleanup and numbering as above, but here a bad callout is not reported:
                    ' the throw goes to the outer catch and everything up to label 6 is skipped.
                    dnfo = dnfo.Remove(dnfo.IndexOf("\P"), dnfo.Length - dnfo.IndexOf("\P")).Replace("{\L", "").Replace("}", "")
                    If progIDstr = "NanoCAD.Application" Or progIDstr = "BricscadApp.AcadApplication" Then
                        dnfo = dnfo.Replace("%%U", "")
                    End If
                    Dim input = dnfo
                    Dim matches As String() = Regex.Matches(input, "[0-9]+(\[0-9]+)?").Cast(Of Object)().[Select](Function(m1) CType(m1, Match)).[Select](Function(m1) m1.Value).ToArray
                    If matches.Length = 1 Then
                        НомОпоры.Text = matches(matches.Length - 1) + 1
                        ПрефОоры.Text = dnfo.Replace(matches(matches.Length - 1), "")
                    Else
                        НомОпоры.Text = matches(matches.Length - 1) + 1
                        ПрефОоры.Text = dnfo.Substring(0, dnfo.LastIndexOf(matches(matches.Length - 1)))
                    End If

                    Try
                        Dim iopori As Integer
                        iopori = 0
                        ' The project in attribute 2 replaces ComboBox1's text only when no row
                        ' 0–200 of MassivOpor already has that project in column 18 together with
                        ' the callout text after "\P" in column 0.
                        If ComboBox1.Text <> Aatr(2).TextString Then
                            For q = 0 To 200
                                If MassivOpor(q, 18) = Aatr(2).TextString Then
                                    If Aatr(1).TextString.ToString.Remove(0, Aatr(1).TextString.ToString.IndexOf("\P") + 2) = MassivOpor(q, 0) Then
                                        iopori = 1
                                        Exit For
                                    End If
                                End If
                            Next
                            If iopori = 0 Then
                                ComboBox1.Text = Aatr(2).TextString
                            End If
                        End If
                    Catch
                    End Try
                    Try
                        ' A visible column 1 means single-row mode, where attribute 0 reads as
                        ' count, "х(", name, ")". E.g. "3х(AS-50)" puts "AS-50" in column 0 and
                        ' "3" in column 1, while text without "х(" goes in as is with an empty
                        ' count. The "х" is the Cyrillic letter.
                        If DataGridView2.Columns(1).Visible = True Then
                            Dim gl1 As String
                            gl1 = Aatr(0).TextString

                            Dim stm As String
                            stm = ""
                            If gl1.Contains("х(") = True Then
                                Dim sost As Integer
                                sost = gl1.IndexOf("х(")
                                stm = gl1.Substring(0, sost)
                                gl1 = gl1.Remove(0, sost).Replace("х(", "").Replace(")", "")
                            End If

                            ' colum is set to the index of the column written next, and each cell
                            ' is written only when its value differs.
                            colum = 0
                            If DataGridView2(0, 0).Value <> gl1 Then
                                DataGridView2(0, 0).Value = gl1
                            End If
                            colum = 1
                            If DataGridView2(1, 0).Value <> stm Then
                                DataGridView2(1, 0).Value = stm
                            End If
                            ' Single-row mode needs no rebuild, so control jumps to label 6.
                            GoTo 6
                        Else
                            Dim ostals As String = ""
                            ' OBRVIN returns the wire list in ostals. When it splits into as many
                            ' ";" pieces as the grid has rows, each row's column 0 is updated in
                            ' place and the grid is not rebuilt; otherwise control falls through
                            ' to the rebuild.
                            OBRVIN(Aatr, ComboBox1.Text, ostals)
                            Dim oyes = ostals
                            Dim csp As String()
                            csp = oyes.Split(";")
                            If csp.Length = DataGridView2.RowCount Then
                                For fg = 0 To csp.Length - 1
                                    Dim gl1 As String
                                    gl1 = csp(fg)
                                    ' A leading space left after the ";" is cut and any count
                                    ' prefix up to "х(" is dropped, so "2х(A-35)" becomes "A-35".
                                    ' An empty piece makes Substring throw, which ends in the
                                    ' catch below and falls through to the full rebuild.
                                    If gl1.Substring(0, 1) = " " Then
                                        gl1 = gl1.Remove(0, 1)
                                    End If
                                    If gl1.Contains("х(") = True Then
                                        Dim sost As Integer
                                        sost = gl1.IndexOf("х(")
                                        gl1 = gl1.Remove(0, sost).Replace("х(", "").Replace(")", "")
                                    Else
                                    End If
                                    If DataGridView2(0, fg).Value <> gl1 Then
                                        DataGridView2(0, fg).Value = gl1
                                    End If
                                Next
                                Try
                                    Dim ErrorError As String = ""
                                    Dim OtvetVetLine As String = ""
                                    ' Rows are joined with ";" and no space, the last separator is
                                    ' cut, and only OSNOPORIProvod is called on this path before
                                    ' jumping to label 6.
                                    For c = 0 To DataGridView2.RowCount - 1
                                        ErrorError = ErrorError + DataGridView2(0, c).Value + ";"
                                    Next
                                    If ErrorError.EndsWith(";") = True Then
                                        ErrorError = ErrorError.Remove(ErrorError.Length - 1, 1)
                                    End If
                                    Try
                                        OSNOPORIProvod(ErrorError, OtvetVetLine)
                                    Catch ex As Exception
                                    End Try
                                Catch ex As Exception
                                End Try
                                GoTo 6
                            End If
                        End If
                    Catch ex As Exception
                    End Try
                    Try
                        ' Rebuild: the grid is cut to one empty row and column 2 is shown; rows
                        ' are then recreated from attribute 0.
                        DataGridView2.Rows.Clear()
                        DataGridView2.RowCount = 1
                        DataGridView2.Refresh()
                        DataGridView2.Columns(2).Visible = True
                    Catch
                    End Try


                    Try
                        ' varra keeps one entry per wire, up to 101 of them. Column 0 is the name,
                        ' 1 the count before "х(" (0 if none), 2 how many grid rows to make
                        ' (default 1), and 3 a flag set when the name is found in the base.
                        Dim varra(100, 3)
                        Dim star As Integer = 0
                        Dim myStr As String = ""
                        Dim myArrayA As String()
                        ' E.g. "2х(A-35); B" gives ("A-35", 2, 1, 0) and ("B", 0, 1, 0). A count
                        ' that is not a number makes CInt throw and stops parsing at that piece,
                        ' keeping the entries before it.
                        myArrayA = Aatr(0).TextString.ToString.Split(";")
                        Try
                            If myArrayA.Length > 0 Then
                                For i = 0 To myArrayA.Length - 1
                                    myStr = myArrayA(i)
                                    If myStr = "" Then Continue For
                                    If myStr.Substring(0, 1) = " " Then
                                        myStr = myStr.Remove(0, 1)
                                    End If
                                    If myStr.Contains("х(") = True Then
                                        Dim sostav As Integer
                                        sostav = myStr.IndexOf("х(")
                                        varra(star, 0) = myStr.Remove(0, sostav).Replace("х(", "").Replace(")", "")
                                        varra(star, 1) = CInt(myStr.Substring(0, sostav))
                                        varra(star, 2) = 1
                                        varra(star, 3) = 0
                                    Else
                                        varra(star, 0) = myStr
                                        varra(star, 1) = 0
                                        varra(star, 2) = 1
                                        varra(star, 3) = 0
                                    End If
                                    star = star + 1
                                Next
                            End If
                        Catch
                        End Try
                        Try
                            ' Finds the current project's row in
                            ' Первоначальная_База.DataGridView1, then walks every row of
                            ' DataGridView5. Each row whose tested "^"-separated flag is "1" adds
                            ' its column 1 and 2 texts, joined by a space, to a drop-down in grid
                            ' row 0, and the inner loop exits after that first add.
                            For y = 0 To Первоначальная_База.DataGridView1.Rows.Count - 1
                                If ComboBox1.Text = Первоначальная_База.DataGridView1(1, y).Value Then
                                    For ys = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                                        Try
                                            Dim arrstol As String()
                                            arrstol = Первоначальная_База.DataGridView5(DISTANCE, ys).Value.ToString.Split("^")
                                            For yygg = 0 To arrstol.Length - 1
                                                If arrstol(y) = "1" Then
                                                    Dim komba As System.Windows.Forms.DataGridViewComboBoxCell = DataGridView2(yygg, 0)
                                                    komba.Items.Add(Первоначальная_База.DataGridView5(1, ys).Value.ToString + " " + Первоначальная_База.DataGridView5(2, ys).Value.ToString)
                                                    Try
                                                        For ysk = 0 To star - 1
                                                            If Первоначальная_База.DataGridView5(1, ys).Value.ToString + " " + Первоначальная_База.DataGridView5(2, ys).Value.ToString = varra(ysk, 0) Then
                                                                varra(ysk, 3) = 1
                                                                ' A wire found in the base with a count sets its row
                                                                ' total: the count divided by 3 when column 21 of
                                                                ' its base row is "1", else the count itself. E.g.
                                                                ' count 3 with that flag gives one row, and count 2
                                                                ' without it gives two.
                                                                If varra(ysk, 1) <> 0 Then
                                                                    If Первоначальная_База.DataGridView5(21, ys).Value.ToString = "1" Then
                                                                        varra(ysk, 2) = varra(ysk, 1) / 3
                                                                    Else
                                                                        varra(ysk, 2) = varra(ysk, 1)
                                                                    End If

                                                                End If
                                                            End If
                                                        Next
                                                    Catch
                                                    End Try
                                                    Exit For
                                                End If
                                            Next
                                        Catch
                                        End Try
                                    Next
                                    Exit For
                                End If
                            Next
                        Catch
                        End Try
                        Try
                            Dim errr As Integer = 0
                            For yg = 0 To star - 1
                                ' Each entry adds varra(yg, 2) rows. The first row overall reuses
                                ' row 0, and later ones are appended with AddCopy(0), which copies
                                ' row 0. A name not in the drop-down is added to it, and column 1
                                ' of its row turns red.
                                For sc As Integer = 1 To varra(yg, 2)
                                    If errr = 0 Then
                                        Dim komga As System.Windows.Forms.DataGridViewComboBoxCell = DataGridView2(0, errr)
                                        If komga.Items.Contains(varra(yg, 0)) = True Then
                                            DataGridView2(0, errr).Value = varra(yg, 0)
                                        Else
                                            komga.Items.Add(varra(yg, 0))
                                            DataGridView2(0, errr).Value = varra(yg, 0)
                                            DataGridView2(1, errr).Style.BackColor = Color.Red
                                        End If
                                    Else
                                        DataGridView2.Rows.AddCopy(0)
                                        Dim komga As System.Windows.Forms.DataGridViewComboBoxCell = DataGridView2(0, errr)
                                        If komga.Items.Contains(varra(yg, 0)) = True Then
                                            DataGridView2(0, errr).Value = varra(yg, 0)
                                        Else
                                            komga.Items.Add(varra(yg, 0))
                                            DataGridView2(0, errr).Value = varra(yg, 0)
                                            DataGridView2(1, errr).Style.BackColor = Color.Red
                                        End If
                                    End If
                                    errr = errr + 1
                                Next
                            Next

                        Catch
                        End Try
                        ' The tab caption shows the resulting row count.
                        TabControl3.TabPages(0).Text = "Провод/Кабель (" + CStr(DataGridView2.Rows.Count) + " шт.)"
                    Catch
                    End Try
                    Try
                        Dim ErrorError As String = ""
                        Dim OtvetVetLine As String = ""
                        Dim xstr As String = ""
                        ' Column 0 values are joined with "; " this time and passed to both
                        ' OSNOPORI and OSNOPORIProvod.
                        For c = 0 To DataGridView2.Rows.Count - 1
                            xstr = DataGridView2(0, c).Value
                            If c = DataGridView2.Rows.Count - 1 Then
                                ErrorError = ErrorError + xstr
                            Else
                                ErrorError = ErrorError + xstr + "; "
                            End If
                        Next
                        OSNOPORI(ErrorError, OtvetVetLine)
                        OSNOPORIProvod(ErrorError, OtvetVetLine)
                    Catch
                    End Try
                Else
                    Try
                        ' No wires: the grid is reset to one empty row with column 2 shown.
                        DataGridView2.Rows.Clear()
                        DataGridView2.RowCount = 1
                        DataGridView2.Refresh()
                        DataGridView2.Columns(2).Visible = True
                    Catch
                    End Try
                End If
            Catch
            End Try
6:          Try
                ' All paths that reach drawing meet at label 6. oporgl passes single-row mode
                ' (column 1 visible) to VINOSKA100 as 1.
                Dim oporgl As Integer = 0
                If DataGridView2.Columns(1).Visible = True Then
                    oporgl = 1
                End If
                VINOSKA100(DataGridView2, ComboBox1.Text, oporgl)
            Catch
            End Try
            Try
                ' An empty МаркаОпоры list aborts with ko = 1 before anything is drawn.
                If МаркаОпоры.Items.Count = 0 Then
                    ko = 1
                    MsgBox("В проекте не заполнены ОПОРЫ!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    Exit Sub
                End If
                ' And binds tighter than Or, so this aborts when row 0 or row 3 of MassivOpor has
                ' an empty column 0, or when rows 1 and 2 both do.
                If MassivOpor(0, 0) = "" Or MassivOpor(1, 0) = "" And MassivOpor(2, 0) = "" Or MassivOpor(3, 0) = "" Then
                    ko = 1
                    MsgBox("В проекте не заполнены основные ОПОРЫ!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    Exit Sub
                End If
                ' When row 1 is filled and row 2 is empty, row 1's 28 columns move into row 2 and
                ' row 1 is cleared but for its limit, which takes row 0's.
                If MassivOpor(2, 0) = "" And MassivOpor(1, 0) <> "" Then
                    For hu = 0 To 27
                        MassivOpor(2, hu) = MassivOpor(1, hu)
                        MassivOpor(1, hu) = ""
                    Next
                    MassivOpor(1, 5) = MassivOpor(0, 5)
                End If
            Catch

            End Try

            Try
                ' When TabControl3 has three tabs and ComboBox19 is empty, the user is asked
                ' whether to continue without it; only Yes continues, and No or Cancel aborts with
                ' ko = 1.
                If TabControl3.TabPages.Count = 3 Then
                    If ComboBox19.Text = "" Or ComboBox19.Text = Nothing Then
                        Dim QUsrT As String = "Сообщение"
                        Dim simFIG As MsgBoxStyle = vbYesNoCancel
                        Dim opt As MsgBoxResult = MsgBox("Отсутствует марка троса, продолжить построение без троса???", simFIG + vbQuestion + TopMostMsg, QUsrT)
                        If opt = vbYes Then
                        Else
                            ko = 1
                            Exit Sub
                        End If
                    End If
                End If
            Catch
            End Try
            Try
                ' With ComboBox7 past its first item, VIDOP2 is set from column 1 of the
                ' MassivOpor row matching the callout text after "\P" and the current project:
                ' "анкер" or "концев" with "углов" gives 2, "анкер" or "концев" alone gives 3,
                ' "промеж" with "углов" gives 1, and anything else gives 0. No matching row leaves
                ' VIDOP2 as it was.
                If ComboBox7.SelectedIndex > 0 Then
                    For i = 0 To 200
                        Dim JAJA As String
                        JAJA = Aatr(1).TextString.ToString.Remove(0, Aatr(1).TextString.ToString.IndexOf("\P") + 2)
                        If MassivOpor(i, 0) = JAJA And ComboBox1.Text = MassivOpor(i, 18) Then
                            Dim DVADVA As String = MassivOpor(i, 1)
                            If (DVADVA.Contains("анкер") Or DVADVA.Contains("концев")) And DVADVA.Contains("углов") Then
                                VIDOP2 = 2
                            Else
                                If DVADVA.Contains("анкер") Or DVADVA.Contains("концев") Then
                                    VIDOP2 = 3
                                Else
                                    If DVADVA.Contains("промеж") And DVADVA.Contains("углов") Then
                                        VIDOP2 = 1
                                    Else
                                        VIDOP2 = 0
                                    End If
                                End If
                            End If
                            Exit For
                        End If
                    Next
                End If
            Catch
            End Try
            Try
                ' VIDPROVO is read from dynamic property 64 only on blocks with more than 60
                ' properties; with 61 to 64 properties the read throws and is ignored.
                Dim rty As Integer = ProBlock.Length
                If rty > 60 Then
                    VIDPROVO = ProBlock.Item(64).value
                End If
            Catch
            End Try

            ' RIS is set to 1 and Gold37 keeps a copy of UGOL. The routine is then picked by
            ' progIDstr, so any other ProgID draws nothing. Each routine gets TN (the pole's
            ' insertion point), the angle, an empty atrs and starBlock.
            RIS = 1
            Gold37 = UGOL
            If progIDstr = "AutoCAD.Application" Then
                RISOVANIE(Activdoc, TN, UGOL, atrs, starBlock)
            End If
            If progIDstr = "NanoCAD.Application" Then
                Try
                    RISOVANIEN(Activdoc, TN, UGOL, atrs, starBlock)
                    ' After drawing on this host, Ctrl+C, Esc, the "*Отмена*" text and Enter are
                    ' sent to end any command left running; errors from this host's drawing are
                    ' swallowed.
                    Activdoc.SendCommand(Chr(3) & Chr(27) & Chr(3) & "*Отмена*" & vbCr)
                Catch
                End Try
            End If
            If progIDstr = "BricscadApp.AcadApplication" Then
                RISOVANIEB(Activdoc, TN, UGOL, atrs, starBlock)
            End If

            ' OKOF is cleared and Меню is shown again once drawing returns; a failure to show it
            ' is ignored.
            OKOF = 0
            Try
                Меню.Show()
            Catch

            End Try

        Catch ex As Exception

        End Try
7:
    End Sub
End Class

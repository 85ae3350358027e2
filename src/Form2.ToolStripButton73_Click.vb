' Exports per-pole material data from the calculation grid DataGridView100 into the active CAD
' drawing, as one serialized text record per selected pole block. The click handler first attaches
' to the running CAD application named by Form1.progIDstr and checks that it is idle. It then
' activates Activdoc, asks for confirmation and rebuilds the drawing's main dictionary record. For
' each checked, non-yellow row it reads the block's attributes and dynamic properties, looks up
' pole, stand, wire and fitting rows in the reference grids on Первоначальная_База, and builds a
' nested anonymous object. Form1.GetXmlStringToObject turns that object into a string, which is
' stored in an XRecord under Form1.MyPropertyKey in the block's extension dictionary; most exits
' jump to GoToEnd, which hides the progress bar.
Imports System.Runtime.InteropServices
Imports VB = Microsoft.VisualBasic
Imports System.Data.SQLite

Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each failed precondition shows a system-modal message and jumps to GoToEnd. The checks run
    ''' in this order: connection, idle state, open document, non-empty grid, user confirmation.
    ''' Nothing is written to the drawing until all of them pass.
    ''' </summary>
    Private Sub ToolStripButton73_Click(sender As Object, e As EventArgs) Handles ToolStripButton73.Click
        Try
            ' The three ProgID branches are separate Ifs with the same shape. Each attaches with
            ' Marshal.GetActiveObject, which throws when no instance is registered as running, and
            ' then refuses to go on while the application is not quiescent. For any other ProgID
            ' no attach or busy check runs here, and the handler goes straight to Activdoc.
            If Form1.progIDstr = "AutoCAD.Application" Then
                Try
                    AcadApp = Marshal.GetActiveObject(Form1.progIDstr)
                    ' Only this branch also makes the attached application window visible.
                    AcadApp.Visible = True
                Catch
                    MsgBox("Не запущен AutoCAD!!!", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    GoTo GoToEnd
                End Try
                Try
                    ' If the state query itself throws, the empty Catch lets the export go on as
                    ' if the application were idle.
                    If AcadApp.GetAcadState.IsQuiescent = False Then
                        MsgBox("AutoCAD занят!!!", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                        GoTo GoToEnd
                    End If
                Catch ex As Exception
                End Try
            End If
            If Form1.progIDstr = "NanoCAD.Application" Then
                Try
                    AcadApp = Marshal.GetActiveObject(Form1.progIDstr)
                Catch
                    MsgBox("Не запущен NanoCAD!!!", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    GoTo GoToEnd
                End Try
                Try
                    ' This branch reads the idle flag through GetState rather than GetAcadState; a
                    ' query that throws is again ignored.
                    If AcadApp.GetState.IsQuiescent = False Then
                        MsgBox("NanoCAD занят!!!", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                        GoTo GoToEnd
                    End If
                Catch ex As Exception
                End Try
            End If
            If Form1.progIDstr = "BricscadApp.AcadApplication" Then
                Try
                    AcadApp = Marshal.GetActiveObject(Form1.progIDstr)
                Catch
                    MsgBox("Не запущен BricsCAD!!!", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    GoTo GoToEnd
                End Try
                Try
                    If AcadApp.GetAcadState.IsQuiescent = False Then
                        MsgBox("BricsCAD занят!!!", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                        GoTo GoToEnd
                    End If
                Catch ex As Exception
                End Try
            End If
            ' Activate throws when the document behind Activdoc has been closed, so a stale
            ' reference is caught before any record is written.
            Try
                Activdoc.Activate()
            Catch ex As Exception
                ' The form caption carries a fixed prefix before the file name, so removing the
                ' prefix leaves only the file name for the message.
                MsgBox("Файл: " + Text.Replace("Расчеты для файла: ", "") + " - ЗАКРЫТ!!!", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo GoToEnd
            End Try
            ' An empty grid means the calculation has not been run, so there is nothing to export.
            If DataGridView100.Rows.Count = 0 Then
                MsgBox("Выполните РАСЧЁТ!!!", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo GoToEnd
            End If

            Dim Mess As String = "Вы уверены, что хотите сохранить данные для СметаWIZARD???"
            Dim Style = MsgBoxStyle.YesNoCancel
            Dim Title As String = "Сообщение"
            Dim Response As Microsoft.VisualBasic.MsgBoxResult

            Response = MsgBox(Mess, Style + 32 + TopMostMsg, Title)
            ' Only a Yes answer continues; every other response ends the command without touching
            ' the drawing.
            If Response = MsgBoxResult.No Or Response = MsgBoxResult.Cancel Or Response = MsgBoxResult.Abort Or Response = MsgBoxResult.Ignore Then
                GoTo GoToEnd
            End If

            ' Counts the rows that will be exported, using the same test as the main loop: column
            ' 0 checked and column 1 not highlighted yellow. Example: five rows, two of them
            ' checked and one of those yellow, give 1.
            Dim MainIntHex As Integer = 0
            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            '''''''''''''''''''''''''''     ЗАПОЛНЯЕМ ОПОРЫ   '''''''''''''''''''''''''''''''
            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            Dim xMainDict = GetMainDictionary()
            ' The command cannot run without the main dictionary. If it is not obtained, the
            ' handler ends here, before the progress bar has been shown.
            If xMainDict Is Nothing Then
                MsgBox("Не удалось сохранить в документе основные данные проекта!")
                Exit Sub
            End If
            Dim Xrec As Object
            ' Existing records in the main dictionary are deleted first, so that after AddXRecord
            ' it holds only the record named Form1.XRName.
            If xMainDict.Count > 0 Then
                For Each Xrec In xMainDict
                    Xrec.Delete()
                Next
            End If
            Xrec = xMainDict.AddXRecord(Form1.XRName)
            Dim p As Integer
            For p = 0 To DataGridView100.Rows.Count - 1
                If DataGridView100.Item(1, p).Style.BackColor <> Color.Yellow And DataGridView100.Item(0, p).Value = True Then
                    MainIntHex += 1
                End If
            Next
            Dim A1(0 To MainIntHex) As Short
            Dim V1(0 To MainIntHex) As Object
            A1(0) = Form1.ALink_INTEGER
            V1(0) = MainIntHex
            Dim N As Integer = 1
            ToolStripProgressBar1.Visible = True
            ToolStripProgressBar1.Minimum = 0
            ' The bar steps once for every grid row, skipped rows included, so its maximum equals
            ' the row count.
            ToolStripProgressBar1.Maximum = DataGridView100.Rows.Count
            ToolStripProgressBar1.Value = 0
            ToolStripProgressBar1.Step = 1
            Dim hh As Integer
            ' Each row is processed inside its own Try, so a failure on one pole is reported and
            ' the loop goes on to the next row.
            For hh = 0 To DataGridView100.Rows.Count - 1
                ToolStripProgressBar1.PerformStep()
                If DataGridView100.Item(1, hh).Style.BackColor <> Color.Yellow And DataGridView100.Item(0, hh).Value = True Then
                    Try
                        Dim TOBJ As Object = Nothing
                        ' Column 10 holds the block's handle. HandleToObject turns it back into
                        ' the block reference whose attributes and dynamic properties feed
                        ' everything below.
                        TOBJ = Activdoc.HandleToObject(DataGridView100.Item(10, hh).Value)
                        Dim AttrbArr = TOBJ.GetAttributes()
                        Dim DBArray = TOBJ.GetDynamicBlockProperties
                        ' Attributes 0, 2, 13, 18 and 19 and dynamic properties 0 and 23 are read
                        ' by position. Reordering the block definition therefore shifts every
                        ' lookup in this loop.
                        Dim poorVLTitle As String = DBArray(23).value
                        ' poor holds the ten pole-level parameters in the order they are emitted
                        ' (indexes 0 to 9). stolb holds the stand in row 0 and the merged fittings
                        ' from row 1 on.
                        Dim poor(0 To 20) As String
                        Dim stolb(0 To 300, 0 To 10) As String

                        poor(0) = DataGridView100.Item(6, hh).Value 'Марка опоры
                        poor(1) = AttrbArr(2).TextString  'Типовой проект
                        Dim poleRow As Integer = -1
                        ' A pole reference row must match both the project in column 11 and the
                        ' pole mark in column 1. The first match wins and its index is kept in
                        ' poleRow, which stays -1 when nothing matches.
                        For i = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1
                            If Первоначальная_База.DataGridView3(11, i).Value = poor(1) Then
                                If Первоначальная_База.DataGridView3(1, i).Value = poor(0) Then
                                    poleRow = i
                                    poor(2) = Первоначальная_База.DataGridView3(2, i).Value
                                    poor(3) = DataGridView100.Item(2, hh).Value
                                    ' Column 3 may hold a sum such as "2+1"; only the part before
                                    ' the first plus is kept, giving "2".
                                    If Not Первоначальная_База.DataGridView3(3, i).Value.ToString.Contains("+") Then
                                        poor(4) = Первоначальная_База.DataGridView3(3, i).Value
                                    Else
                                        Dim Ar0() As String = Первоначальная_База.DataGridView3(3, i).Value.ToString.Split("+")
                                        poor(4) = Ar0(0)
                                    End If
                                    Exit For
                                End If
                            End If
                        Next
                        ' The first DataGridView1 row for the project sets the voltage text. A
                        ' joint line maps to both levels, and a line type not listed here leaves
                        ' poor(5) unset.
                        For i = 0 To Первоначальная_База.DataGridView1.Rows.Count - 1
                            If poor(1) = Первоначальная_База.DataGridView1(1, i).Value Then
                                If Первоначальная_База.DataGridView1(3, i).Value = "Совместная" Then
                                    poor(5) = "10 и 0,4"
                                Else
                                    If Первоначальная_База.DataGridView1(3, i).Value = "ВЛ 0,4кВ" Or Первоначальная_База.DataGridView1(3, i).Value = "ВЛН 0,4кВ" Or Первоначальная_База.DataGridView1(3, i).Value = "Освещение" Then poor(5) = "0,4"
                                    If Первоначальная_База.DataGridView1(3, i).Value = "ВЛ 6-20кВ" Then poor(5) = "10"
                                    If Первоначальная_База.DataGridView1(3, i).Value = "ВЛ 35кВ" Then poor(5) = "35"
                                    If Первоначальная_База.DataGridView1(3, i).Value = "ВЛ 110кВ" Then poor(5) = "110"
                                    If Первоначальная_База.DataGridView1(3, i).Value = "ВЛ 220кВ" Then poor(5) = "220"
                                End If
                                Exit For
                            End If
                        Next
                        ' Attribute 19 holds a code from 0 to 3 that selects the pole state text;
                        ' any other value leaves poor(6) as Nothing.
                        Dim tititl As String = AttrbArr(19).TextString
                        If tititl = "0" Then poor(6) = "Проектируемая"
                        If tititl = "1" Then poor(6) = "Существующая"
                        If tititl = "2" Then poor(6) = "Демонтируемая"
                        If tititl = "3" Then poor(6) = "Замена"
                        ' Column 4 packs the stand and its parts as asterisk-separated fields.
                        ' Phaza is the same text with only the first asterisk turned into a space,
                        ' so its first field becomes the mark and maker pair. Example: "A*B*2*C*1"
                        ' gives Phaza "A B*2*C*1" and Arr(0) "A B".
                        Dim versss As String = DataGridView100.Item(4, hh).Value
                        Dim Phaza As String = ""
                        ' An empty or "0" value leaves Phaza empty. The stand lookup then finds
                        ' nothing, because every key it builds contains a space.
                        If versss <> "" And versss <> "0" Then
                            Phaza = versss.Substring(0, versss.IndexOf("*")) & " " & versss.Substring(versss.IndexOf("*") + 1, versss.Length - versss.IndexOf("*") - 1)
                        End If
                        Try
                            Dim Arr() As String = Phaza.Split("*")
                            For k = 0 To Первоначальная_База.DataGridView4.Rows.Count - 1
                                ' The stand is matched on column 1, a space and column 11, the
                                ' same pairing that Phaza produces. The first match fills stolb
                                ' row 0 and poor(7).
                                If Первоначальная_База.DataGridView4(1, k).Value + " " + Первоначальная_База.DataGridView4(11, k).Value = Arr(0) Then
                                    poor(7) = Первоначальная_База.DataGridView4(1, k).Value

                                    stolb(0, 0) = Первоначальная_База.DataGridView4(1, k).Value
                                    stolb(0, 1) = Первоначальная_База.DataGridView4(11, k).Value
                                    stolb(0, 2) = Первоначальная_База.DataGridView4(10, k).Value
                                    stolb(0, 3) = Arr(0)
                                    stolb(0, 4) = "шт."
                                    stolb(0, 5) = Первоначальная_База.DataGridView4(2, k).Value
                                    stolb(0, 6) = Первоначальная_База.DataGridView4(12, k).Value

                                    ' Reference column 5 is scaled up by 1000 and column 3 down by
                                    ' 1000, each shown with one decimal. Example: 1.25 gives
                                    ' "1250.0" and 11000 gives "11.0".
                                    stolb(0, 7) = Format(CDbl(Первоначальная_База.DataGridView4(5, k).Value) * 1000, "0.0")
                                    stolb(0, 8) = Format(CDbl(Первоначальная_База.DataGridView4(3, k).Value) / 1000, "0.0")
                                    Exit For
                                End If
                            Next
                        Catch ex As Exception
                        End Try
                        ' The default "0" stays when attribute 18 is empty, is "0", or has no
                        ' semicolon; in that last case Arr(1) throws into the empty Catch.
                        poor(8) = "0"
                        Try
                            ' Example: "X;Y" sets poor(8) to "Y", the second field.
                            If AttrbArr(18).TextString <> "0" And AttrbArr(18).TextString <> "" Then
                                Dim Arr() As String = AttrbArr(18).TextString.ToString.Split(";")
                                poor(8) = Arr(1)
                            End If
                        Catch ex As Exception
                        End Try
                        ' Column 15 of the pole row is used only when it splits into exactly two
                        ' asterisk parts, and then the first part is taken. With poleRow still -1
                        ' the access throws and the default "0" stays.
                        poor(9) = "0"
                        Try
                            If Первоначальная_База.DataGridView3(15, poleRow).Value = "" Then
                            Else
                                Dim Masiv() As String = Первоначальная_База.DataGridView3(15, poleRow).Value.ToString.Split("*")
                                If Masiv.Length = 2 Then poor(9) = Masiv(0)
                            End If
                        Catch ex As Exception
                        End Try

                        ' traso has room for 21 wire entries, of which eight columns are used. p3
                        ' counts the filled entries and becomes the wire count in the output.
                        Dim traso(0 To 20, 0 To 10) As String
                        Dim p3 As Integer = 0
                        ' Wires are gathered for every line variant except the pole-only one,
                        ' which keeps p3 at 0.
                        If poorVLTitle <> "2. Только опора" Then
                            ' Dynamic property 0 gives the length used for every wire entry of
                            ' this pole. Each entry stores it divided by Form1.MASHTAB with two
                            ' decimals; for example, 5000 with MASHTAB 100 gives "50.00".
                            Dim Dlina As Double = DBArray(0).value
                            Try
                                Dim TextOld As String = ""
                                Dim yo As Object = AttrbArr(0).TextString
                                '''''''''''''''''''''''''''Провода СИЗ:''''''''''''''''''''''''''
                                Dim Ar3() As String = yo.Split("; ")
                                ' An empty entry is skipped.
                                If Ar3.Length >= 1 And yo <> "" Then
                                    For i = 0 To Ar3.Length - 1
                                        Dim KolSIZ As Double = 1
                                        If Ar3(i) = "" Then Continue For
                                        ' Pieces after the first may still start with the space
                                        ' from "; ", so one leading space is removed before
                                        ' matching.
                                        If Ar3(i).Substring(0, 1) = " " Then
                                            TextOld = Ar3(i).Remove(0, 1)
                                        Else
                                            TextOld = Ar3(i)
                                        End If
                                        ' A piece such as "2х(A 50)" means two lines of the wire
                                        ' "A 50". The number before the first х becomes KolSIZ
                                        ' when it is numeric, and the text after "х(" with closing
                                        ' brackets removed becomes the name. Without this form
                                        ' KolSIZ stays 1.
                                        If TextOld.Contains("х(") = True Then
                                            Dim Ar4() As String = TextOld.Split("х")
                                            If IsNumeric(Ar4(0)) Then KolSIZ = Ar4(0)
                                            TextOld = TextOld.Remove(0, TextOld.IndexOf("х(") + 2).Replace(")", "")
                                        End If
                                        ' J is the index of the first DataGridView1 row whose
                                        ' column 1 equals the project attribute, or 0 when none
                                        ' matches. It selects which flag in a wire's column 10
                                        ' applies.
                                        Dim J As Integer = 0
                                        Try
                                            For k = 0 To Первоначальная_База.DataGridView1.Rows.Count - 1
                                                If Первоначальная_База.DataGridView1(1, k).Value = AttrbArr(2).TextString Then
                                                    J = k
                                                    Exit For
                                                End If
                                            Next
                                        Catch ex As Exception
                                        End Try
                                        For k = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                                            Dim ss() As String = Первоначальная_База.DataGridView5(10, k).Value.ToString.Split("^")
                                            ' A wire row qualifies only when its mark and maker
                                            ' key equals the name and its J-th caret-separated
                                            ' flag is "1". Example: flags "1^0^1" with J = 1 give
                                            ' "0", so that row is skipped. Only the first
                                            ' qualifying row is taken.
                                            If Первоначальная_База.DataGridView5(1, k).Value + " " + Первоначальная_База.DataGridView5(2, k).Value = TextOld And ss(J) = "1" Then
                                                traso(p3, 0) = TextOld
                                                traso(p3, 1) = Первоначальная_База.DataGridView5(7, k).Value
                                                traso(p3, 2) = KolSIZ
                                                traso(p3, 3) = Format(Dlina / Form1.MASHTAB, "0.00")
                                                traso(p3, 4) = Первоначальная_База.DataGridView5(3, k).Value    'S
                                                traso(p3, 5) = Первоначальная_База.DataGridView5(4, k).Value    'M
                                                traso(p3, 6) = Первоначальная_База.DataGridView5(5, k).Value    'Z
                                                traso(p3, 7) = Первоначальная_База.DataGridView5(16, k).Value    'ГОСТ
                                                p3 += 1
                                                Exit For
                                            End If
                                        Next
                                    Next
                                End If

                                ' Uninsulated wires arrive as caret-separated entries whose first
                                ' asterisk field is the name, and each matched entry counts as one
                                ' line. This section has its own Try, so a failure here does not
                                ' stop the rope section.
                                Try
                                    '''''''''Провода неизолированные'''''''''
                                    If AttrbArr(13).TextString <> "" And AttrbArr(13).TextString <> "0" Then
                                        Dim ProvNeizol() As String = AttrbArr(13).TextString.ToString.Split("^")
                                        For i = 0 To ProvNeizol.Length - 1
                                            Dim Masiv() As String = ProvNeizol(i).Split("*")
                                            TextOld = Masiv(0)
                                            For k = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                                                Dim ss() As String = Первоначальная_База.DataGridView5(10, k).Value.ToString.Split("^")
                                                If Первоначальная_База.DataGridView5(1, k).Value + " " + Первоначальная_База.DataGridView5(2, k).Value = TextOld Then
                                                    traso(p3, 0) = TextOld
                                                    traso(p3, 1) = Первоначальная_База.DataGridView5(7, k).Value
                                                    traso(p3, 2) = "1"
                                                    traso(p3, 3) = Format(Dlina / Form1.MASHTAB, "0.00")
                                                    traso(p3, 4) = Первоначальная_База.DataGridView5(3, k).Value    'S
                                                    traso(p3, 5) = Первоначальная_База.DataGridView5(4, k).Value    'M
                                                    traso(p3, 6) = Первоначальная_База.DataGridView5(5, k).Value    'Z
                                                    traso(p3, 7) = Первоначальная_База.DataGridView5(16, k).Value   'ГОСТ
                                                    p3 += 1
                                                    Exit For
                                                End If
                                            Next
                                        Next
                                    End If
                                Catch ex As Exception
                                End Try

                                ' Attribute 18, the one read for poor(8), also adds a wire entry
                                ' named "Трос " followed by its first semicolon field. Two fields
                                ' give a count of 2, otherwise the count is 1.
                                Try
                                    '''''''''''Трос'''''''''''
                                    If AttrbArr(18).TextString <> "" And AttrbArr(18).TextString <> "0" Then
                                        Dim Trosss() As String = AttrbArr(18).TextString.ToString.Split(";")
                                        Dim vKolTros As Integer = 1
                                        If Trosss.Length = 2 Then
                                            vKolTros = 2
                                        End If
                                        TextOld = "Трос " & Trosss(0)
                                        For k = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                                            Dim ss() As String = Первоначальная_База.DataGridView5(10, k).Value.ToString.Split("^")
                                            If Первоначальная_База.DataGridView5(1, k).Value + " " + Первоначальная_База.DataGridView5(2, k).Value = TextOld Then
                                                traso(p3, 0) = TextOld
                                                traso(p3, 1) = Первоначальная_База.DataGridView5(7, k).Value
                                                traso(p3, 2) = vKolTros
                                                traso(p3, 3) = Format(Dlina / Form1.MASHTAB, "0.00")
                                                traso(p3, 4) = Первоначальная_База.DataGridView5(3, k).Value    'S
                                                traso(p3, 5) = Первоначальная_База.DataGridView5(4, k).Value    'M
                                                traso(p3, 6) = Первоначальная_База.DataGridView5(5, k).Value    'Z
                                                traso(p3, 7) = Первоначальная_База.DataGridView5(16, k).Value   'ГОСТ
                                                p3 += 1
                                                Exit For
                                            End If
                                        Next
                                    End If
                                Catch ex As Exception
                                End Try
                            Catch ex As Exception
                            End Try
                        End If

                        ''''''''''''''''''''''''''''''
                        Dim p1 As Integer = 0
                        ' stoika merges fitting names with summed quantities: column 0 is the
                        ' name, column 1 the running total kept as text. p1 counts the distinct
                        ' names.
                        Dim stoika(0 To 300, 0 To 1) As String
                        '''''''''''''''''''''''''''''

                        Try
                            ' In Phaza the stand takes the first three fields, and each later
                            ' triple is a name, a quantity and a third field not read here; Cou is
                            ' the triple count. Example: "A B*1*x*C*2*y" has six fields, so Cou is
                            ' 2, and u = 1 reads name "C" with quantity "2".
                            Dim ss() As String = Phaza.Split("*")
                            Dim Cou As Integer = ss.Length / 3
                            Dim Ar1() As String = DataGridView100.Item(12, hh).Value.ToString.Split("*")
                            For u = 1 To Cou - 1
                                Dim FAz As String = ss(u * 3 + 0)
                                Dim sec As String = ss(u * 3 + 1)
                                Dim EE As Integer = 0
                                For y = 0 To p1 - 1
                                    If stoika(y, 0) = FAz Then
                                        ' A repeated name is summed into its existing slot. The
                                        ' text total is converted to a number, added to, and
                                        ' stored back as text, so "2" plus "3" leaves "5".
                                        stoika(y, 1) += CDbl(sec)
                                        EE = 1
                                        Exit For
                                    End If
                                Next
                                If EE = 0 Then
                                    stoika(p1, 0) = FAz
                                    stoika(p1, 1) = sec
                                    p1 += 1
                                End If
                            Next
                        Catch ex As Exception
                        End Try
                        ''''''''''''''''''''''''''''''
                        Try
                            ' Column 5 holds caret-separated groups in the same layout as Phaza.
                            ' In each group the leading triple is skipped, and the remaining items
                            ' merge into stoika.
                            Dim AtrROM As String = DataGridView100.Item(5, hh).Value
                            If AtrROM <> "0" And AtrROM <> "" Then
                                Dim Ar() As String = AtrROM.ToString.Split("^")
                                For i = 0 To Ar.Length - 1
                                    Dim Ar1() As String = Ar(i).Split("*")
                                    Dim Cou As Integer = Ar1.Length / 3
                                    For u = 1 To Cou - 1
                                        Dim FAz As String = Ar1(u * 3 + 0)
                                        Dim sec As String = Ar1(u * 3 + 1)
                                        Dim EE As Integer = 0
                                        For y = 0 To p1 - 1
                                            If stoika(y, 0) = FAz Then
                                                stoika(y, 1) += CDbl(sec)
                                                EE = 1

                                                Exit For
                                            End If
                                        Next
                                        If EE = 0 Then
                                            stoika(p1, 0) = FAz
                                            stoika(p1, 1) = sec
                                            p1 += 1
                                        End If
                                    Next
                                Next
                            End If
                        Catch ex As Exception
                        End Try
                        ''''''''''''''''''''''''''''''
                        Try
                            ' Column 7 groups use a different layout: one leading field, then
                            ' name, quantity and third-field triples, so Cou is (fields - 1) / 3.
                            ' Example: "X*A*2*z" gives Cou 1, with name "A" and quantity "2".
                            Dim AtrPodV As String = DataGridView100.Item(7, hh).Value
                            If AtrPodV <> "0" And AtrPodV <> "" Then
                                Dim Ar() As String = AtrPodV.ToString.Split("^")
                                For i = 0 To Ar.Length - 1
                                    Dim Ar1() As String = Ar(i).Split("*")
                                    Dim Cou As Integer = (Ar1.Length - 1) / 3
                                    For u = 0 To Cou - 1
                                        Dim FAz As String = Ar1(u * 3 + 1)
                                        Dim sec As String = Ar1(u * 3 + 2)
                                        Dim EE As Integer = 0
                                        For y = 0 To p1 - 1
                                            If stoika(y, 0) = FAz Then
                                                stoika(y, 1) += CDbl(sec)
                                                EE = 1
                                                Exit For
                                            End If
                                        Next
                                        If EE = 0 Then
                                            stoika(p1, 0) = FAz
                                            stoika(p1, 1) = sec
                                            p1 += 1
                                        End If
                                    Next
                                Next
                            End If
                        Catch ex As Exception
                        End Try
                        '''''''''''''''''''''''''''''''''''''''''

                        Try
                            ' The Tag of the same cell carries more groups in that layout, which
                            ' are merged into the same totals.
                            Dim AtrPodV As String = DataGridView100.Item(7, hh).Tag
                            If AtrPodV <> "0" And AtrPodV <> "" Then
                                Dim Ar() As String = AtrPodV.ToString.Split("^")
                                For i = 0 To Ar.Length - 1
                                    Dim Ar1() As String = Ar(i).Split("*")
                                    Dim Cou As Integer = (Ar1.Length - 1) / 3
                                    For u = 0 To Cou - 1
                                        Dim FAz As String = Ar1(u * 3 + 1)
                                        Dim sec As String = Ar1(u * 3 + 2)
                                        Dim EE As Integer = 0
                                        For y = 0 To p1 - 1
                                            If stoika(y, 0) = FAz Then
                                                stoika(y, 1) += CDbl(sec)
                                                EE = 1
                                                Exit For
                                            End If
                                        Next
                                        If EE = 0 Then
                                            stoika(p1, 0) = FAz
                                            stoika(p1, 1) = sec
                                            p1 += 1
                                        End If
                                    Next
                                Next
                            End If
                        Catch ex As Exception
                        End Try

                        ' Each merged name is looked up by DataGridView2 column 1, a space and
                        ' column 10. Matches fill stolb from row 1, in stoika's order. A name with
                        ' no match leaves its stolb row empty, but that row is still emitted
                        ' below.
                        Try
                            For i = 0 To p1 - 1
                                For k = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1
                                    If Первоначальная_База.DataGridView2(1, k).Value + " " + Первоначальная_База.DataGridView2(10, k).Value = stoika(i, 0) Then
                                        stolb(i + 1, 0) = Первоначальная_База.DataGridView2(1, k).Value
                                        stolb(i + 1, 1) = Первоначальная_База.DataGridView2(10, k).Value
                                        stolb(i + 1, 2) = Первоначальная_База.DataGridView2(6, k).Value
                                        stolb(i + 1, 3) = stoika(i, 1)
                                        stolb(i + 1, 4) = Первоначальная_База.DataGridView2(13, k).Value
                                        stolb(i + 1, 5) = Первоначальная_База.DataGridView2(2, k).Value
                                        stolb(i + 1, 6) = Первоначальная_База.DataGridView2(12, k).Value
                                        ' Column 4 is divided by 1000 and shown with three
                                        ' decimals; for example, 2500 gives "2.500".
                                        stolb(i + 1, 7) = Format(CDbl(Первоначальная_База.DataGridView2(4, k).Value) / 1000, "0.000")
                                        stolb(i + 1, 8) = Первоначальная_База.DataGridView2(15, k).Value
                                        Exit For
                                    End If
                                Next
                            Next
                        Catch ex As Exception
                        End Try

                        ' Four branch variants mark the pole as "Ответвление"; every other variant
                        ' is "Сооружение".
                        Dim Otvet As String = "Сооружение"
                        If poorVLTitle = "3. Ответвление" Or poorVLTitle = "6. Ответвление (без выноски провода)" Or poorVLTitle = "4. От существующей" Or poorVLTitle = "7. Существующая (без выноски провода)" Then Otvet = "Ответвление"

                        '''''''''''''''''''''''

                        Try
                            ' The materials array holds the p3 wire entries, then the stand from
                            ' stolb row 0, then the p1 fittings, so it needs p3 + p1 + 1 slots.
                            ' Example: 2 wires and 3 fittings give 6 slots.
                            Dim N2 As Integer = p3 + p1 + 1
                            Dim Intarr3(0 To N2 - 1) As Object
                            Dim k1 As Integer = 0
                            For i = 0 To p3 - 1
                                Dim MyVAR3 = New With {.MaterialName = traso(i, 0), _
                                            .Parametres = {New With {.Name = "Категория", .Value = "Кабельно-проводниковая продукция", .MUnit = ""}, _
                                                           New With {.Name = "Марка провода", .Value = traso(i, 0), .MUnit = ""}, _
                                                           New With {.Name = "Завод-изготовитель", .Value = traso(i, 1), .MUnit = ""}, _
                                                           New With {.Name = "Количество линий", .Value = traso(i, 2), .MUnit = "шт."}, _
                                                           New With {.Name = "Длина", .Value = traso(i, 3), .MUnit = "м"}, _
                                                           New With {.Name = "Наружный диаметр", .Value = traso(i, 4), .MUnit = "мм"}, _
                                                           New With {.Name = "Масса", .Value = traso(i, 5), .MUnit = "кг/км"}, _
                                                           New With {.Name = "Наименование провода", .Value = traso(i, 6), .MUnit = ""}, _
                                                           New With {.Name = "ГОСТ", .Value = traso(i, 7), .MUnit = ""}}}
                                Intarr3.SetValue(MyVAR3, k1)
                                k1 = k1 + 1
                            Next

                            ' Row 0 is the stand and labels stolb column 8 as length; rows 1 to p1
                            ' are fittings and label the same column as voltage. Both shapes take
                            ' the quantity unit from stolb column 4.
                            For i = 0 To p1
                                If i = 0 Then
                                    Dim MyVAR1 = New With {.MaterialName = stolb(i, 0), _
                                        .Parametres = {New With {.Name = "Категория", .Value = stolb(i, 2), .MUnit = ""}, _
                                                       New With {.Name = "Марка стойки", .Value = stolb(i, 0), .MUnit = ""}, _
                                                       New With {.Name = "Завод-изготовитель", .Value = stolb(i, 1), .MUnit = ""}, _
                                                       New With {.Name = "Количество", .Value = stolb(i, 3), .MUnit = stolb(i, 4)}, _
                                                       New With {.Name = "Наименование", .Value = stolb(i, 5), .MUnit = ""}, _
                                                       New With {.Name = "ГОСТ", .Value = stolb(i, 6), .MUnit = ""}, _
                                                       New With {.Name = "Масса", .Value = stolb(i, 7), .MUnit = "кг"}, _
                                                       New With {.Name = "Длина", .Value = stolb(i, 8), .MUnit = "м"}}}
                                    Intarr3.SetValue(MyVAR1, k1)
                                    k1 = k1 + 1
                                Else
                                    Dim MyVAR1 = New With {.MaterialName = stolb(i, 0), _
                                        .Parametres = {New With {.Name = "Категория", .Value = stolb(i, 2), .MUnit = ""}, _
                                                       New With {.Name = "Марка стойки", .Value = stolb(i, 0), .MUnit = ""}, _
                                                       New With {.Name = "Завод-изготовитель", .Value = stolb(i, 1), .MUnit = ""}, _
                                                       New With {.Name = "Количество", .Value = stolb(i, 3), .MUnit = stolb(i, 4)}, _
                                                       New With {.Name = "Наименование", .Value = stolb(i, 5), .MUnit = ""}, _
                                                       New With {.Name = "ГОСТ", .Value = stolb(i, 6), .MUnit = ""}, _
                                                       New With {.Name = "Масса", .Value = stolb(i, 7), .MUnit = "кг"}, _
                                                       New With {.Name = "Напряжение", .Value = stolb(i, 8), .MUnit = "кВ"}}}
                                    Intarr3.SetValue(MyVAR1, k1)
                                    k1 = k1 + 1
                                End If
                            Next

                            ' The pole record is keyed by the block's handle. It joins the type
                            ' text, the materials array and poor(0) to poor(9) as named
                            ' parameters, and any entry still Nothing is passed as it is.
                            Dim _TestStruct = New With {.Name = "Опора", .Id = TOBJ.Handle, .Type = Otvet, .Materials = Intarr3, _
                                .Parametres = {New With {.Name = "Марка опоры", .Value = poor(0), .MUnit = ""}, _
                                               New With {.Name = "Типовой проект", .Value = poor(1), .MUnit = ""}, _
                                               New With {.Name = "Наименование опоры", .Value = poor(2), .MUnit = ""}, _
                                               New With {.Name = "Номер опоры", .Value = poor(3), .MUnit = ""}, _
                                               New With {.Name = "Количество линий", .Value = poor(4), .MUnit = "шт."}, _
                                               New With {.Name = "Напряжение", .Value = poor(5), .MUnit = "кВ"}, _
                                               New With {.Name = "Вид опоры", .Value = poor(6), .MUnit = ""}, _
                                               New With {.Name = "Наименование стойки", .Value = poor(7), .MUnit = ""}, _
                                               New With {.Name = "Наличие грозозащитного троса", .Value = poor(8), .MUnit = "шт."}, _
                                               New With {.Name = "Наличие оттяжки", .Value = poor(9), .MUnit = "шт."}}}
                            ' GetXmlStringToObject turns the whole anonymous structure into a
                            ' single string, and that string is what gets stored on the block.
                            Dim strResult As String = Form1.GetXmlStringToObject(_TestStruct)

                            '''''''''''''''''''''''''''''''''''''''''''''''''''

                            Try
                                Dim ToMainKey As String = String.Empty
                                Dim oDb = TOBJ.Database
                                ' The record goes into the block's own extension dictionary, so it
                                ' stays with that block reference rather than with the drawing's
                                ' main dictionary.
                                Dim oDic = TOBJ.GetExtensionDictionary()
                                Dim oXRec As Object = oDic.AddXRecord(Form1.MyPropertyKey)
                                ' The string is stored under group code 1, the DXF code for a text
                                ' value, as the record's only entry. A failure here is swallowed,
                                ' so that pole is left without a record and no message is shown.
                                oXRec.SetXRecordData(New Short() {1}, New Object() {strResult})
                            Catch ex As Exception
                            End Try
                        Catch ex As Exception
                        End Try
                        ''''''''''''''''''''''''''''''''''''''

                    Catch ex As Exception
                        ' Only errors outside the inner Try blocks reach here, such as a failed
                        ' handle lookup or attribute read. The number and message are shown, and
                        ' the loop goes on to the next row.
                        MsgBox(Err.Number & ": " & ex.Message)
                    End Try

                End If
            Next

            Dim hh1 As Integer
            ' These extra steps push the bar to its maximum before the success message;
            ' PerformStep stops at Maximum, so the surplus steps change nothing.
            For hh1 = 0 To 100
                ToolStripProgressBar1.PerformStep()
            Next
            ' This message appears even when some rows reported errors above.
            MsgBox("Команда выполнена УСПЕШНО!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
        Catch ex As Exception
        End Try
' Every GoTo from the checks, normal completion and any exception swallowed by the outer Catch end
' here, so the bar is hidden and reset.
GoToEnd:
        ToolStripProgressBar1.Visible = False
        ToolStripProgressBar1.Value = 0
    End Sub

End Class

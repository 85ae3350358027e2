' Fills in the parameters of one overhead-line route section, using the drawing open in the
' connected CAD program. It attaches to the running AutoCAD, NanoCAD or BricsCAD instance named by
' Form1.progIDstr and checks that the program is idle and the drawing still open. It then loads
' the scale and coefficient kept in the drawing's custom properties and turns the start and end
' picket texts into numeric keys. Next it selects the block inserts on the chosen layer and finds
' the trunk-line support whose number equals the start key. It fills the wire, support and
' crossing controls from that block's attributes and the lookup grids on Первоначальная_База, then
' searches for the end support the same way. Results go into this form's controls and the
' MASPROVOD and PamHandle members, and the run finishes at the Konec label, which hides the status
' box again.
Imports System.Math
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports System.Data.OleDb
Imports System.Runtime.InteropServices
Imports System.Text
Imports System.Data.SqlServerCe
Imports Microsoft.Office
Imports System
Imports System.Drawing
Imports System.Windows.Forms
Imports Microsoft.Office.Interop.Word
Imports iTextSharp
Imports iTextSharp.text.pdf
Imports iTextSharp.text
Imports System.Runtime.InteropServices.Marshal
Imports System.Security.Permissions
Imports System.Text.RegularExpressions

Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Nothing is returned. Each early stop shows a message box and jumps to Konec, and an
    ''' unexpected exception is swallowed by the outer Try, so the handler still reaches the cleanup
    ''' line at the end.
    ''' </summary>
    Private Sub ToolStripButton30_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton30.Click

        Try
            ' The three program branches are chosen by the exact ProgID string. For any other
            ' value no instance is fetched here, and the code goes on with the AcadApp reference
            ' it already holds.
            If Form1.progIDstr = "AutoCAD.Application" Then
                Try
                    ' GetActiveObject, imported from Marshal, attaches to an instance already
                    ' running under that ProgID and throws if there is none; the Catch turns that
                    ' into the "not running" message.
                    AcadApp = GetActiveObject(Form1.progIDstr)
                    ' Only the AutoCAD branch makes the program window visible after attaching;
                    ' the NanoCAD and BricsCAD branches leave visibility as it is.
                    AcadApp.Visible = True
                Catch
                    MsgBox("Не запущен AutoCAD!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    GoTo Konec
                End Try
                Try
                    ' A non-quiescent state means the program is busy with a command, so the run
                    ' stops. If the state query itself throws, the error is ignored and work goes
                    ' on.
                    If AcadApp.GetAcadState.IsQuiescent = False Then
                        MsgBox("AutoCAD занят!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                        GoTo Konec
                    End If
                Catch ex As Exception
                End Try
            End If
            If Form1.progIDstr = "NanoCAD.Application" Then
                Try
                    AcadApp = GetActiveObject(Form1.progIDstr)
                Catch
                    MsgBox("Не запущен NanoCAD!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    GoTo Konec
                End Try
                Try
                    ' NanoCAD is asked through GetState rather than GetAcadState; otherwise the
                    ' check is the same, and a failing query is likewise ignored.
                    If AcadApp.GetState.IsQuiescent = False Then
                        MsgBox("NanoCAD занят!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                        GoTo Konec
                    End If
                Catch ex As Exception
                End Try
            End If
            ' BricsCAD is attached under its own ProgID but queried through GetAcadState, the same
            ' way as AutoCAD.
            If Form1.progIDstr = "BricscadApp.AcadApplication" Then
                Try
                    AcadApp = GetActiveObject(Form1.progIDstr)
                Catch
                    MsgBox("Не запущен BricsCAD!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    GoTo Konec
                End Try
                Try
                    If AcadApp.GetAcadState.IsQuiescent = False Then
                        MsgBox("BricsCAD занят!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                        GoTo Konec
                    End If
                Catch ex As Exception
                End Try
            End If
            Try
                ' Activating the stored document also checks that it is still open. If the call
                ' throws, the message names the file taken from this form's caption with its
                ' prefix removed.
                Activdoc.Activate()
            Catch ex As Exception
                MsgBox("Файл: " & Me.Text.Replace("Расчеты для файла: ", "") & " - ЗАКРЫТ!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo Konec
            End Try

            ' ComboBox9 supplies the layer name used as the selection filter below, so the search
            ' cannot run without it.
            If ComboBox9.Text = "" Then
                MsgBox("Выбери ИМЯ линии!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo Konec
            End If

            ' MASHMOZHNO is held at 1 only while the two drawing properties are copied into
            ' Form1's controls, and is set back to 0 right after.
            Form1.MASHMOZHNO = 1
            Try
                Dim strmm As String = ""
                ' Reads the scale label stored in the drawing. If the key is absent the call
                ' throws, and the Catch stores the label Form1.ComboBox14 shows now, so a later
                ' run finds the key.
                Activdoc.SummaryInfo.GetCustomByKey("Масштаб_ЛЭП_ПРО", strmm)
                Form1.ComboBox14.Text = strmm
                ' Setting ComboBox14.Text selects the matching list entry, and its index gives the
                ' scale divisor: 0→10, 1→5, 2→2, 3→1, 4→0.5, 5→0.2. Any other index leaves MASHTAB
                ' unchanged.
                If Form1.ComboBox14.SelectedIndex = 0 Then
                    Form1.MASHTAB = 10
                ElseIf Form1.ComboBox14.SelectedIndex = 1 Then
                    Form1.MASHTAB = 5
                ElseIf Form1.ComboBox14.SelectedIndex = 2 Then
                    Form1.MASHTAB = 2
                ElseIf Form1.ComboBox14.SelectedIndex = 3 Then
                    Form1.MASHTAB = 1
                ElseIf Form1.ComboBox14.SelectedIndex = 4 Then
                    Form1.MASHTAB = 0.5
                ElseIf Form1.ComboBox14.SelectedIndex = 5 Then
                    Form1.MASHTAB = 0.2
                End If
            Catch ex As Exception
                Activdoc.SummaryInfo.AddCustomInfo("Масштаб_ЛЭП_ПРО", Form1.ComboBox14.Text)
            End Try

            Try
                Dim strmm As String = ""
                ' The coefficient is kept in the drawing with a decimal point and shown in
                ' TextBox16 with a comma; it is turned back to a point when the key has to be
                ' created.
                Activdoc.SummaryInfo.GetCustomByKey("Коэффициент_ЛЭП_ПРО", strmm)
                Form1.TextBox16.Text = strmm.Replace(".", ",")
            Catch ex As Exception
                Activdoc.SummaryInfo.AddCustomInfo("Коэффициент_ЛЭП_ПРО", Form1.TextBox16.Text.Replace(",", "."))
            End Try
            Form1.MASHMOZHNO = 0


            Try
                ' Both picket boxes must be filled, because they bound the route section whose end
                ' supports are looked up below.
                If TextBox30.Text = "" Or TextBox31.Text = "" Then
                    MsgBox("Не выбран УЧАСТОК трассы!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    GoTo Konec
                End If
            Catch ex As Exception
            End Try


            ' A picket label becomes one integer key built from its digit groups. One group n
            ' gives n×100000, two groups a,b give a×100000+b, and three give a×100000+b×1000+c.
            ' For example "12+34" becomes 1200034 and "5.2.7" becomes 502007. A label with no
            ' digits or more than three groups leaves the key at 0. Support numbers use the same
            ' rule below, so a support matches only when its digit groups give the same key.
            Dim FromPik As Integer = 0
            Dim ToPik As Integer = 0
            Try
                Dim vxod As String
                Dim pp As String()
                vxod = TextBox30.Text
                ' Each regex match contributes its whole matched text (group 0), so pp lists the
                ' digit runs in the order they appear; a parse failure leaves the key at 0.
                pp = Regex.Matches(vxod, "[0-9]+(\[0-9]+)?").Cast(Of Object)().Select(Function(M) CType(M, System.Text.RegularExpressions.Match)).Select(Function(M) M.Groups(0).Value).ToArray()
                If pp.Length = 1 Then FromPik = CDbl(pp(0)) * 100000
                If pp.Length = 2 Then FromPik = CDbl(pp(0)) * 100000 + CDbl(pp(1))
                If pp.Length = 3 Then FromPik = CDbl(pp(0)) * 100000 + CDbl(pp(1)) * 1000 + CDbl(pp(2))
                vxod = TextBox31.Text
                pp = Regex.Matches(vxod, "[0-9]+(\[0-9]+)?").Cast(Of Object)().Select(Function(M) CType(M, System.Text.RegularExpressions.Match)).Select(Function(M) M.Groups(0).Value).ToArray()
                If pp.Length = 1 Then ToPik = CDbl(pp(0)) * 100000
                If pp.Length = 2 Then ToPik = CDbl(pp(0)) * 100000 + CDbl(pp(1))
                If pp.Length = 3 Then ToPik = CDbl(pp(0)) * 100000 + CDbl(pp(1)) * 1000 + CDbl(pp(2))
            Catch ex As Exception
            End Try

            ' Only a Yes answer lets the fill go ahead; No, Cancel and the other tested results
            ' all jump to Konec.
            Dim strVopros As String = "Вы уверены, что хотите заполнить параметры трассы???"
            Dim style As MsgBoxStyle
            Dim response As MsgBoxResult
            style = MsgBoxStyle.YesNoCancel
            Dim title As String = "Сообщение"
            response = MsgBox(strVopros, style + MsgBoxStyle.Question + TopMostMsg, title)
            If response = MsgBoxResult.No Then
                GoTo Konec
            End If
            If response = MsgBoxResult.Cancel Then
                GoTo Konec
            End If
            If response = MsgBoxResult.Abort Then
                GoTo Konec
            End If
            If response = MsgBoxResult.Ignore Then
                GoTo Konec
            End If

            ' The status box stays visible for the rest of the run and is hidden again at Konec.
            ToolStripTextBox1.Visible = True

            ' Clears slots 0 to 100 of MASPROVOD so that property strings from an earlier run are
            ' not left behind for wire rows that are not refilled this time.
            For ii = 0 To 100
                MASPROVOD(ii) = ""
            Next
            Dim iSmagOporaFact As Integer = 0
            Dim iSmagOporaNili As Integer = 0

            Try
                ' The form switches to the first tab before filling; a failure to switch is
                ' ignored.
                TabControl4.SelectedIndex = 0
            Catch ex As Exception
            End Try

            Try
                Dim bl As Object = Nothing 'новый объект
                Dim attributs2 As Object 'аттрибуты блока Опора
                Dim dynamik2 As Object
                Dim value As String = ""
                Dim Vremtext As Integer = 0
                Dim ii As Object 'новый объект
                Dim SELMASSIV As Object
                ' A selection set named "Sokol" left from an earlier run is deleted first, because
                ' the AutoCAD object model raises an error when a selection set is added under a
                ' name that already exists.
                SELMASSIV = Activdoc.SelectionSets
                For Each ii In SELMASSIV
                    If ii.Name = "Sokol" Then
                        ii.Delete()
                        Exit For
                    End If
                Next

                ' The filter pairs DXF group codes with values: code 0 with "insert" keeps only
                ' block references, and code 8 with ComboBox9.Text keeps only that layer. Both
                ' arrays must have the same length and index order.
                Dim SS_GP(1) As Short
                Dim SV_GP(1) As Object
                ReDim SS_GP(0 To 1)
                ReDim SV_GP(0 To 1)
                SS_GP(0) = 0 : SV_GP(0) = "insert"
                SS_GP(1) = 8 : SV_GP(1) = ComboBox9.Text
                ii = Activdoc.SelectionSets.Add("Sokol")
                ' acSelectionSetAll collects matching objects from the whole drawing without
                ' picking. ii then holds this selection set for both search passes.
                ii.Select(AcSelect.acSelectionSetAll, , , SS_GP, SV_GP)

                ' First pass: stops at the first trunk-line support block whose number equals the
                ' start key FromPik, and fills the start-support controls from it.
                For Each Curent In ii
                    If Curent.ObjectName = "AcDbBlockReference" Then
                        If Curent.EffectiveName = "Блок_Опора_Нилед" Then
                            bl = Curent
                            ' Attribute indexes are positional. 1 holds the number label, followed
                            ' by the support type after "\P". 2 is the typical project and 3 feeds
                            ' TextBox26. 6 must read as a trunk line, 7 is matched against the
                            ' rack list, and 14 holds the crossings. 0 must be non-empty for the
                            ' wire list to come from Form1.OBRVIN.
                            attributs2 = bl.GetAttributes
                            dynamik2 = bl.GetDynamicBlockProperties
                            value = attributs2(1).TextString
                            Try
                                ' Width codes \W run up to the next ";" or, if there is none, to
                                ' "}". If neither follows, stripping stops and the label is kept
                                ' as it stood at that point.
                                While value.Contains("\W")
                                    Dim Namevalve As Integer = value.IndexOf("\W")
                                    Dim Namevalve2 As Integer
                                    If value.IndexOf(";", Namevalve) >= 0 Then
                                        Namevalve2 = value.IndexOf(";", Namevalve)
                                    Else
                                        Namevalve2 = value.IndexOf("}", Namevalve)
                                    End If
                                    If Namevalve2 < 0 Then Exit While
                                    value = value.Remove(Namevalve, Namevalve2 - Namevalve + 1)
                                End While
                            Catch ex As Exception
                            End Try

                            ' Keeps only the text before the first "\P" paragraph break and
                            ' removes "{\L" and "}", so "{\L12+34}\PTYPE" becomes "12+34". A label
                            ' without "\P" makes IndexOf return -1; Remove then throws, and the
                            ' outer handler ends the search without any message.
                            value = value.Remove(value.IndexOf("\P"), value.Length - value.IndexOf("\P")).Replace("{\L", "").Replace("}", "")
                            ' For NanoCAD and BricsCAD the "%%U" underline code is also removed
                            ' before the digits are read.
                            If Form1.progIDstr = "NanoCAD.Application" Or Form1.progIDstr = "BricscadApp.AcadApplication" Then value = value.Replace("%%U", "")
                            Dim strNomerOporaNili As String = value
                            Dim pp1 As String()
                            pp1 = Regex.Matches(strNomerOporaNili, "[0-9]+(\[0-9]+)?").Cast(Of Object)().Select(Function(M) CType(M, System.Text.RegularExpressions.Match)).Select(Function(M) M.Groups(0).Value).ToArray()
                            Dim Nomer_OporaNili As Integer = 0
                            If pp1.Length = 1 Then Nomer_OporaNili = CDbl(pp1(0)) * 100000
                            If pp1.Length = 2 Then Nomer_OporaNili = CDbl(pp1(0)) * 100000 + CDbl(pp1(1))
                            If pp1.Length = 3 Then Nomer_OporaNili = CDbl(pp1(0)) * 100000 + CDbl(pp1(1)) * 1000 + CDbl(pp1(2))
                            ' Both conditions must hold, so a support with the same number that is
                            ' not on the trunk line is skipped.
                            If Nomer_OporaNili = FromPik And attributs2(6).TextString = "Магистральная линия" Then
                                ' The handle of the start block is kept in PamHandle; it is reset
                                ' to an empty string at the end if no support was found.
                                PamHandle = bl.Handle
                                iSmagOporaFact = 1
                                ' TextBox20 starts as a red "0" and turns black only when a
                                ' matching rack is found in the support lookup further down.
                                TextBox20.ForeColor = Color.Red
                                TextBox20.Text = "0"

                                TextBox26.Text = attributs2(3).TextString
                                ' The first dynamic block property is divided by MASHTAB and
                                ' rounded to two decimals. Passing the result through CDbl drops
                                ' trailing zeros, so a property of 25 with scale 2 shows 12.5,
                                ' written with the current culture's decimal separator.
                                TextBox32.Text = CStr(CDbl(Format(dynamik2(0).value / Form1.MASHTAB, "0.00")))
                                ' A project name missing from ComboBox11's list is still added and
                                ' shown, but in red to mark it as unknown.
                                If ComboBox11.Items.Contains(attributs2(2).TextString) = True Then
                                    ComboBox11.Text = attributs2(2).TextString
                                    ComboBox11.ForeColor = Color.Black
                                Else
                                    ComboBox11.Items.Add(attributs2(2).TextString)
                                    ComboBox11.Text = attributs2(2).TextString
                                    ComboBox11.ForeColor = Color.Red
                                End If
                                Try
                                    ' With a non-empty attribute 0, the wire grid is built from
                                    ' the project's wire catalogue plus the names from
                                    ' Form1.OBRVIN. Otherwise the Else branch only loads the
                                    ' catalogue for the project chosen in ComboBox3.
                                    If attributs2(0).TextString.ToString <> "" Then
                                        Dim massZakcp() As String
                                        Dim strZak As String = ""
                                        Try
                                            ' Whatever strZak holds after the call is split on ";"
                                            ' into one entry per wire. If the call throws, strZak
                                            ' stays empty and the split yields a single empty
                                            ' entry.
                                            Form1.OBRVIN(attributs2, attributs2(2).TextString, strZak)
                                        Catch ex As Exception
                                        End Try
                                        massZakcp = strZak.Split(";")
                                        Try
                                            ' Both grids are reset to one row. Row 0 of
                                            ' DataGridView8 carries the combo cell that is filled
                                            ' from the catalogue and then copied for each further
                                            ' wire, and DataGridView17 mirrors column 0 of
                                            ' DataGridView8 row by row.
                                            DataGridView8.Rows.Clear()
                                            DataGridView8.RowCount = 1
                                            DataGridView17.Rows.Clear()
                                            DataGridView17.RowCount = 1
                                            DataGridView8.Refresh()
                                            DataGridView8.Columns(1).Visible = True
                                        Catch ex As Exception
                                        End Try
                                        Try
                                            ' The project row is found by comparing attribute 2
                                            ' with column 1 of Первоначальная_База.DataGridView1.
                                            ' Its index nProj is also the position of that
                                            ' project's flag in each wire's column 10.
                                            For nProj = 0 To Первоначальная_База.DataGridView1.Rows.Count - 1 Step 1
                                                If attributs2(2).TextString = Первоначальная_База.DataGridView1.Item(1, nProj).Value Then
                                                    For rrr = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1 Step 1
                                                        Try
                                                            ' Column 10 of the wire catalogue is a "^"-separated
                                                            ' flag list with one entry per project. A "1" at
                                                            ' position nProj adds the wire name (columns 1 and 2
                                                            ' joined by a space) to the combo cell. The test
                                                            ' does not depend on rrrr, so a match always lands
                                                            ' in column 0 on the first pass. A row whose flag
                                                            ' list is too short throws and is skipped.
                                                            Dim ssstock As String() = Первоначальная_База.DataGridView5.Item(10, rrr).Value.ToString.Split("^")
                                                            For rrrr = 0 To ssstock.Length - 1
                                                                If ssstock(nProj) = "1" Then
                                                                    Dim bbb As DataGridViewComboBoxCell = DataGridView8.Item(rrrr, 0)
                                                                    bbb.Items.Add(Первоначальная_База.DataGridView5.Item(1, rrr).Value.ToString & " " & Первоначальная_База.DataGridView5.Item(2, rrr).Value.ToString)
                                                                    Exit For
                                                                End If
                                                            Next
                                                        Catch ex As Exception

                                                        End Try
                                                    Next
                                                    Try
                                                        ' Each entry of massZakcp becomes one wire row. Rows
                                                        ' after the first are copied from row 0, and a
                                                        ' leading space is removed. A name the catalogue
                                                        ' does not offer is still added to the cell, but
                                                        ' column 1 of that row is painted red; " A;B" gives
                                                        ' rows "A" and "B". An empty entry makes
                                                        ' Substring(0, 1) throw, which drops the remaining
                                                        ' rows, the header and the numbering.
                                                        If massZakcp.Length >= 1 Then
                                                            For ss = 0 To massZakcp.Length - 1 Step 1
                                                                If ss <> 0 Then
                                                                    Me.DataGridView8.Rows.AddCopy(0)
                                                                    Me.DataGridView17.Rows.Add()
                                                                End If
                                                                If massZakcp(ss).Substring(0, 1) = " " Then
                                                                    Dim bbb As DataGridViewComboBoxCell = DataGridView8.Item(0, ss)
                                                                    If bbb.Items.Contains(massZakcp(ss).Remove(0, 1)) = True Then
                                                                        DataGridView8.Item(0, ss).Value = massZakcp(ss).Remove(0, 1)
                                                                        DataGridView17.Item(0, ss).Value = massZakcp(ss).Remove(0, 1)
                                                                    Else
                                                                        bbb.Items.Add(massZakcp(ss).Remove(0, 1))
                                                                        DataGridView8.Item(0, ss).Value = massZakcp(ss).Remove(0, 1)
                                                                        DataGridView8.Item(1, ss).Style.BackColor = Color.Red
                                                                        DataGridView17.Item(0, ss).Value = massZakcp(ss).Remove(0, 1)
                                                                    End If
                                                                Else
                                                                    Dim bbb As DataGridViewComboBoxCell = DataGridView8.Item(0, ss)
                                                                    If bbb.Items.Contains(massZakcp(ss)) = True Then
                                                                        DataGridView8.Item(0, ss).Value = massZakcp(ss)
                                                                        DataGridView17.Item(0, ss).Value = massZakcp(ss)
                                                                    Else
                                                                        bbb.Items.Add(massZakcp(ss))
                                                                        DataGridView8.Item(0, ss).Value = massZakcp(ss)
                                                                        DataGridView8.Item(1, ss).Style.BackColor = Color.Red
                                                                        DataGridView17.Item(0, ss).Value = massZakcp(ss)
                                                                    End If
                                                                End If
                                                            Next
                                                        End If
                                                        ' The column header carries the wire count, and
                                                        ' column 3 numbers the rows from 1.
                                                        Me.DataGridView8.Columns(0).HeaderText = "Провод TELREVAN (" & CStr(DataGridView8.Rows.Count) & " шт.)"
                                                        Try
                                                            For rrr = 0 To DataGridView8.RowCount - 1
                                                                DataGridView8.Item(3, rrr).Value = CStr(rrr + 1)
                                                            Next
                                                        Catch ex As Exception
                                                        End Try
                                                    Catch ex As Exception
                                                    End Try
                                                    Try
                                                        ' For each wire row not painted red, the matching
                                                        ' catalogue row fills DataGridView9. The grid is
                                                        ' overwritten for every wire, so it ends up showing
                                                        ' the last matched wire, while MASPROVOD keeps one
                                                        ' entry per wire row.
                                                        DataGridView9.Rows.Clear()
                                                        For nProv = 0 To DataGridView8.RowCount - 1 Step 1
                                                            If DataGridView8.Item(1, nProv).Style.BackColor <> Color.Red Then
                                                                For rrr = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                                                                    Try
                                                                        If Первоначальная_База.DataGridView5.Item(1, rrr).Value.ToString & " " & Первоначальная_База.DataGridView5.Item(2, rrr).Value.ToString = DataGridView8.Item(0, nProv).Value Then
                                                                            DataGridView9.RowCount = 12
                                                                            ' The row labels are fixed. Rows 0–9 take catalogue
                                                                            ' columns 4, 3, 11, 15, 18, 19, 20, 23, 24 and 8 in
                                                                            ' that order, and rows 10 and 11 are filled by the
                                                                            ' stress or tension logic below.
                                                                            DataGridView9.Item(0, 0).Value = "Масса, кг/км"
                                                                            DataGridView9.Item(1, 0).Value = Первоначальная_База.DataGridView5.Item(4, rrr).Value
                                                                            DataGridView9.Item(0, 1).Value = "Наружный диаметр, мм"
                                                                            DataGridView9.Item(1, 1).Value = Первоначальная_База.DataGridView5.Item(3, rrr).Value
                                                                            DataGridView9.Item(0, 2).Value = "Сечение токопроводящей жилы, мм²"
                                                                            ' For wire names containing the checked four-core
                                                                            ' marker, the section from column 11 is multiplied
                                                                            ' by 4, so a per-core 16 becomes 64.
                                                                            If DataGridView8.Item(0, nProv).Value.ToString.Contains("TELREVAN-4") Then
                                                                                DataGridView9.Item(1, 2).Value = CStr(CDbl(Первоначальная_База.DataGridView5.Item(11, rrr).Value) * 4)
                                                                            Else
                                                                                DataGridView9.Item(1, 2).Value = Первоначальная_База.DataGridView5.Item(11, rrr).Value
                                                                            End If
                                                                            DataGridView9.Item(0, 3).Value = "Сечение нулевой несущей жилы жилы, мм²"
                                                                            DataGridView9.Item(1, 3).Value = Первоначальная_База.DataGridView5.Item(15, rrr).Value
                                                                            DataGridView9.Item(0, 4).Value = "Минимальная температура эксплуатации, гр.С"
                                                                            DataGridView9.Item(1, 4).Value = Первоначальная_База.DataGridView5.Item(18, rrr).Value
                                                                            DataGridView9.Item(0, 5).Value = "Максимальная температура эксплуатации, гр.С"
                                                                            DataGridView9.Item(1, 5).Value = Первоначальная_База.DataGridView5.Item(19, rrr).Value
                                                                            DataGridView9.Item(0, 6).Value = "Минимально допустимая температура монтажа, гр.С"
                                                                            DataGridView9.Item(1, 6).Value = Первоначальная_База.DataGridView5.Item(20, rrr).Value
                                                                            DataGridView9.Item(0, 7).Value = "Модуль упругости, Н/мм² (ПУЭ т.2.5.8)"
                                                                            DataGridView9.Item(1, 7).Value = Первоначальная_База.DataGridView5.Item(23, rrr).Value
                                                                            DataGridView9.Item(0, 8).Value = "Температурный коэффициент линейного удлинения, гр.-1 (ПУЭ т.2.5.8)"
                                                                            DataGridView9.Item(1, 8).Value = Первоначальная_База.DataGridView5.Item(24, rrr).Value
                                                                            DataGridView9.Item(0, 9).Value = "Прочность при растяжении провода, кН"
                                                                            DataGridView9.Item(1, 9).Value = Первоначальная_База.DataGridView5.Item(8, rrr).Value

                                                                            DataGridView9.Item(0, 10).Value = "Допустимое напряжение Gmax и Gtmin, МПа (ПУЭ т.2.5.7)"
                                                                            DataGridView9.Item(0, 11).Value = "Допустимое напряжение G при среднегодовой t, МПа"

                                                                            ' Sech takes the carrier section from row 3 when
                                                                            ' present, or else the conductor section from row 2.
                                                                            ' A decimal point is turned into a comma before the
                                                                            ' implicit conversion to Double.
                                                                            Dim Sech As Double = 0
                                                                            If DataGridView9.Item(1, 3).Value <> "" Then
                                                                                Sech = DataGridView9.Item(1, 3).Value.ToString.Replace(".", ",")
                                                                            Else
                                                                                If DataGridView9.Item(1, 2).Value <> "" Then
                                                                                    Sech = DataGridView9.Item(1, 2).Value.ToString.Replace(".", ",")
                                                                                End If
                                                                            End If
                                                                            Dim RazrTens As Double = 0
                                                                            Dim stOsevDopusk As Double = 0
                                                                            Dim stGodovDopusk As Double = 0
                                                                            Dim stFactDopusk As Double = 0
                                                                            Dim strFlagNatyag As Integer = 0
                                                                            ' Looks up the project selected in ComboBox11. An
                                                                            ' empty column 4 means the stresses come from the
                                                                            ' breaking strength. Otherwise column 4 is a
                                                                            ' "^"-separated list of "wireCount*tension" entries,
                                                                            ' and the entry whose count equals the number of
                                                                            ' wire rows puts a maximum tension in newtons into
                                                                            ' row 10 and blanks row 11. For example,
                                                                            ' "4*12000^2*8000" with four wires gives 12000.
                                                                            For rtnn = 0 To Первоначальная_База.DataGridView1.Rows.Count - 1
                                                                                If Первоначальная_База.DataGridView1.Item(1, rtnn).Value = ComboBox11.SelectedItem Then
                                                                                    If Первоначальная_База.DataGridView1.Item(4, rtnn).Value = "" Then
                                                                                        If DataGridView9.Item(1, 9).Value <> "" Then
                                                                                            ' The breaking strength in kN is turned into N and
                                                                                            ' divided by the section in mm², giving a stress in
                                                                                            ' MPa. Row 10 takes 0.4 of it below 120 mm² and 0.45
                                                                                            ' from 120 up, and row 11 takes 0.3. For example,
                                                                                            ' 20.6 kN over 50 mm² gives 412, so the rows get
                                                                                            ' 164.80 and 123.60.
                                                                                            RazrTens = DataGridView9.Item(1, 9).Value * 1000
                                                                                            stOsevDopusk = RazrTens / Sech
                                                                                            If Sech < 120 Then
                                                                                                stGodovDopusk = 0.4 * stOsevDopusk
                                                                                            Else
                                                                                                stGodovDopusk = 0.45 * stOsevDopusk
                                                                                            End If
                                                                                            stFactDopusk = 0.3 * stOsevDopusk
                                                                                            DataGridView9.Item(1, 10).Value = Format(stGodovDopusk, "0.00")
                                                                                            DataGridView9.Item(1, 11).Value = Format(stFactDopusk, "0.00")
                                                                                        End If
                                                                                    Else
                                                                                        Try
                                                                                            Dim mass As String() = Первоначальная_База.DataGridView1.Item(4, rtnn).Value.ToString.Split("^")
                                                                                            For fr = 0 To mass.Length - 1
                                                                                                Dim mss as string() = mass(fr).Split("*")
                                                                                                if CStr(DataGridView8.RowCount) = mss(0) Then
                                                                                                    DataGridView9.Item(0, 10).Value = "Максимальное тяжение провода, Н"
                                                                                                    DataGridView9.Item(0, 11).Value = "---//---"
                                                                                                    DataGridView9.Item(1, 10).Value = mss(1)
                                                                                                    DataGridView9.Item(1, 11).Value = ""
                                                                                                    ' strFlagNatyag records that a tension entry was
                                                                                                    ' applied, which stops the strength-based
                                                                                                    ' calculation below from overwriting rows 10 and 11.
                                                                                                    strFlagNatyag = 1
                                                                                                    Exit For
                                                                                                End If
                                                                                            Next
                                                                                        Catch ex As Exception
                                                                                        End Try

                                                                                    End If
                                                                                    Exit For
                                                                                End If
                                                                            Next
                                                                            ' Runs whenever no tension entry was applied,
                                                                            ' including when the project is not in
                                                                            ' DataGridView1, so the stress rows are filled from
                                                                            ' the breaking strength in those cases too.
                                                                            If DataGridView9.Item(1, 9).Value <> "" And strFlagNatyag = 0 Then
                                                                                RazrTens = DataGridView9.Item(1, 9).Value * 1000
                                                                                stOsevDopusk = RazrTens / Sech
                                                                                If Sech < 120 Then
                                                                                    stGodovDopusk = 0.4 * stOsevDopusk
                                                                                Else
                                                                                    stGodovDopusk = 0.45 * stOsevDopusk
                                                                                End If
                                                                                stFactDopusk = 0.3 * stOsevDopusk
                                                                                DataGridView9.Item(1, 10).Value = Format(stGodovDopusk, "0.00")
                                                                                DataGridView9.Item(1, 11).Value = Format(stFactDopusk, "0.00")
                                                                            End If
                                                                            Try
                                                                                ' Stores the twelve DataGridView9 values, two empty
                                                                                ' fields and catalogue columns 21 and 1 as one
                                                                                ' "^"-joined string. Positions 0–11 line up with
                                                                                ' rows 0–11, and the wire row index picks the slot.
                                                                                MASPROVOD(nProv) = DataGridView9.Item(1, 0).Value + "^" + DataGridView9.Item(1, 1).Value + "^" + DataGridView9.Item(1, 2).Value + "^" + DataGridView9.Item(1, 3).Value + "^" + DataGridView9.Item(1, 4).Value + "^" + DataGridView9.Item(1, 5).Value + "^" + DataGridView9.Item(1, 6).Value + "^" + DataGridView9.Item(1, 7).Value + "^" + DataGridView9.Item(1, 8).Value + "^" + DataGridView9.Item(1, 9).Value + "^" + DataGridView9.Item(1, 10).Value + "^" + DataGridView9.Item(1, 11).Value + "^" + "" + "^" + "" + "^" + Первоначальная_База.DataGridView5.Item(21, rrr).Value + "^" + Первоначальная_База.DataGridView5.Item(1, rrr).Value
                                                                            Catch ex As Exception
                                                                            End Try
                                                                            ' Clearing the selection and the current cell leaves
                                                                            ' DataGridView9 with no highlighted cell after it is
                                                                            ' filled.
                                                                            DataGridView9.ClearSelection()
                                                                            DataGridView9.CurrentCell = Nothing
                                                                            Exit For
                                                                        End If
                                                                    Catch ex As Exception
                                                                    End Try
                                                                Next
                                                            End If
                                                        Next
                                                        ' After the property pass, column 2 of the first
                                                        ' wire row is set to True, and the current cell is
                                                        ' cleared.
                                                        Me.DataGridView8.Item(2, 0).Value = True
                                                        DataGridView8.CurrentCell = Nothing
                                                    Catch ex As Exception
                                                    End Try
                                                    ' The project was found, so the scan over projects
                                                    ' stops here.
                                                    Exit For
                                                Else
                                                    ' Reaching the last project row in this branch means
                                                    ' no project matched, since a match leaves the loop.
                                                    ' The wire grid is then rebuilt from massZakcp
                                                    ' alone, with every row painted red and a header
                                                    ' saying these wires are not in the project.
                                                    If nProj = Первоначальная_База.DataGridView1.Rows.Count - 1 Then
                                                        Try
                                                            DataGridView8.Rows.Clear()
                                                            DataGridView8.RowCount = 0
                                                            DataGridView17.Rows.Clear()
                                                            DataGridView17.RowCount = 0
                                                            DataGridView8.Refresh()
                                                            DataGridView8.Columns(1).Visible = True
                                                            If massZakcp.Length >= 1 Then
                                                                For ss = 0 To massZakcp.Length - 1 Step 1
                                                                    If massZakcp(ss).Substring(0, 1) = " " Then
                                                                        ' Here the grid was cleared to zero rows, so rows
                                                                        ' are added one per entry instead of being copied
                                                                        ' from row 0; DataGridView17 gets a matching row
                                                                        ' each time.
                                                                        DataGridView8.Rows.Add(massZakcp(ss).Remove(0, 1))
                                                                        DataGridView17.Rows.Add()
                                                                        Dim bbb As DataGridViewComboBoxCell = DataGridView8.Item(0, ss)
                                                                        bbb.Items.Add(massZakcp(ss).Remove(0, 1))
                                                                        DataGridView8.Item(0, ss).Value = massZakcp(ss).Remove(0, 1)
                                                                        DataGridView8.Item(1, ss).Style.BackColor = Color.Red
                                                                        DataGridView17.Item(0, ss).Value = massZakcp(ss).Remove(0, 1)

                                                                    Else
                                                                        DataGridView8.Rows.Add(massZakcp(ss))
                                                                        DataGridView17.Rows.Add(massZakcp(ss))
                                                                        Dim bbb As DataGridViewComboBoxCell = DataGridView8.Item(0, ss)
                                                                        bbb.Items.Add(massZakcp(ss))
                                                                        DataGridView8.Item(0, ss).Value = massZakcp(ss)
                                                                        DataGridView8.Item(1, ss).Style.BackColor = Color.Red
                                                                        DataGridView17.Item(0, ss).Value = massZakcp(ss)
                                                                    End If
                                                                Next
                                                            End If
                                                            DataGridView8.Columns(0).HeaderText = "Таких проводов НЕТ в проекте!!!"
                                                        Catch ex As Exception
                                                        End Try
                                                    End If
                                                End If
                                            Next
                                        Catch ex As Exception
                                        End Try
                                    Else
                                        Try
                                            DataGridView8.Rows.Clear()
                                            DataGridView8.RowCount = 1
                                            DataGridView17.Rows.Clear()
                                            DataGridView17.RowCount = 1
                                            DataGridView8.Refresh()
                                            DataGridView8.Columns(1).Visible = True
                                        Catch ex As Exception
                                        End Try
                                        Try
                                            For nProj = 0 To Первоначальная_База.DataGridView1.Rows.Count - 1 Step 1
                                                ' With attribute 0 empty, the catalogue is loaded
                                                ' for the project chosen in ComboBox3 using the same
                                                ' flag test as above.
                                                If ComboBox3.Text = Первоначальная_База.DataGridView1.Item(1, nProj).Value Then
                                                    For rrr = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1 Step 1
                                                        Try
                                                            Dim ssstock As String() = Первоначальная_База.DataGridView5.Item(10, rrr).Value.ToString.Split("^")
                                                            For rrrr = 0 To ssstock.Length - 1
                                                                If ssstock(nProj) = "1" Then
                                                                    Dim bbb As DataGridViewComboBoxCell = DataGridView8.Item(rrrr, 0)
                                                                    bbb.Items.Add(Первоначальная_База.DataGridView5.Item(1, rrr).Value.ToString & " " & Первоначальная_База.DataGridView5.Item(2, rrr).Value.ToString)
                                                                    Exit For
                                                                End If
                                                            Next
                                                        Catch ex As Exception
                                                        End Try
                                                    Next
                                                    Exit For
                                                Else
                                                    If nProj = Первоначальная_База.DataGridView1.Rows.Count - 1 Then
                                                        Try
                                                            DataGridView8.Rows.Clear()
                                                            DataGridView8.RowCount = 1
                                                            DataGridView17.Rows.Clear()
                                                            DataGridView17.RowCount = 1
                                                            DataGridView8.Refresh()
                                                            ' If ComboBox3's project is not found, one empty row
                                                            ' is left and column 1 is hidden.
                                                            DataGridView8.Columns(1).Visible = False
                                                        Catch ex As Exception
                                                        End Try
                                                    End If
                                                End If
                                            Next
                                        Catch
                                        End Try
                                    End If
                                Catch ex As Exception
                                End Try
                                Try
                                    ComboBox30.Items.Clear()
                                    ComboBox21.Items.Clear()
                                    ' ComboBox30 offers the rows of DataGridView3 whose column 11
                                    ' equals ComboBox11.Text and whose column 3 equals the current
                                    ' number of wire rows, so the wire grid must be filled before
                                    ' this step.
                                    For nOpor = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1 Step 1 'загрузка базы Опоры ( магистраль)
                                        If Первоначальная_База.DataGridView3.Item(11, nOpor).Value = ComboBox11.Text Then
                                            If Первоначальная_База.DataGridView3.Item(3, nOpor).Value = CStr(DataGridView8.RowCount) Then
                                                ComboBox30.Items.Add(Первоначальная_База.DataGridView3.Item(1, nOpor).Value)
                                            End If
                                        End If
                                    Next

                                    ' The block's own support type is the text after "\P" in
                                    ' attribute 1. If it is in the offered list it is selected and
                                    ' its racks are loaded; if not, it is added and both support
                                    ' combos turn red.
                                    If ComboBox30.Items.Contains(attributs2(1).TextString.ToString.Remove(0, attributs2(1).TextString.ToString.IndexOf("\P") + 2)) Then
                                        ComboBox30.Text = attributs2(1).TextString.ToString.Remove(0, attributs2(1).TextString.ToString.IndexOf("\P") + 2)

                                        ComboBox21.Items.Clear()
                                        For nOpor = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1 Step 1 'загрузка базы Опоры ( магистраль)
                                            If Первоначальная_База.DataGridView3.Item(1, nOpor).Value = ComboBox30.Text Then
                                                Dim stArmat As String = ""
                                                ' Both program branches read the same attribute 7.
                                                ' For any other ProgID stArmat stays empty, and the
                                                ' Substring call below throws, which skips the rest
                                                ' of this support setup.
                                                If Form1.progIDstr = "AutoCAD.Application" Then
                                                    stArmat = attributs2(7).TextString
                                                End If
                                                If Form1.progIDstr = "NanoCAD.Application" Or Form1.progIDstr = "BricscadApp.AcadApplication" Then
                                                    stArmat = attributs2(7).TextString
                                                End If
                                                ' Only the first "*" in attribute 7 becomes a space,
                                                ' and the result is split on the remaining "*". So
                                                ' "A*B*C" gives "A B" as the rack key, and a value
                                                ' without "*" throws.
                                                Dim stArmat2 As String = stArmat.Substring(0, stArmat.IndexOf("*")) & " " & stArmat.Substring(stArmat.IndexOf("*") + 1, stArmat.Length - stArmat.IndexOf("*") - 1)

                                                Dim massstrArmat As String() = stArmat2.Split("*")
                                                ' Column 4 lists the support's racks and column 6 a
                                                ' matching list of values; both are "^"-separated
                                                ' and read by the same index. When a rack, with "*"
                                                ' shown as a space, equals the key, TextBox20 gets
                                                ' its value divided by 1000 (1500 becomes 1.5) and
                                                ' turns black.
                                                Dim kkkStoiki() As String = Первоначальная_База.DataGridView3.Item(4, nOpor).Value.ToString.Split("^")
                                                Dim kkk() As String = Первоначальная_База.DataGridView3.Item(6, nOpor).Value.ToString.Split("^")
                                                For rrr = 0 To kkkStoiki.Length - 1 Step 1
                                                    ComboBox21.Items.Add(kkkStoiki(rrr).Replace("*", " "))
                                                    If massstrArmat(0) = kkkStoiki(rrr).Replace("*", " ") Then
                                                        TextBox20.Text = kkk(rrr) / 1000
                                                        TextBox20.ForeColor = Color.Black
                                                    End If
                                                Next
                                                ' A rack key missing from the list is still added
                                                ' and shown, but painted red, the same way as the
                                                ' project and support type above.
                                                If ComboBox21.Items.Contains(massstrArmat(0).Replace("*", " ")) = True Then
                                                    ComboBox21.Text = massstrArmat(0).Replace("*", " ")
                                                    ComboBox21.ForeColor = Color.Black
                                                Else
                                                    ComboBox21.Items.Add(massstrArmat(0).Replace("*", " "))
                                                    ComboBox21.Text = massstrArmat(0).Replace("*", " ")
                                                    ComboBox21.ForeColor = Color.Red
                                                End If
                                            End If
                                        Next
                                    Else
                                        ' An unknown support type is added and shown in red, and
                                        ' ComboBox21 is also marked red without loading any racks.
                                        ComboBox30.Items.Add(attributs2(1).TextString.ToString.Remove(0, attributs2(1).TextString.ToString.IndexOf("\P") + 2))
                                        ComboBox30.Text = attributs2(1).TextString.ToString.Remove(0, attributs2(1).TextString.ToString.IndexOf("\P") + 2)

                                        ComboBox30.ForeColor = Color.Red
                                        ComboBox21.ForeColor = Color.Red
                                    End If
                                Catch ex As Exception
                                End Try
                                Try
                                    ' Attribute 14 holds the crossings as "^"-separated entries of
                                    ' "*"-separated fields, where "0" or empty means none and
                                    ' field 1 is the crossing kind. The first road or water
                                    ' crossing fills ComboBox28 and fields 2–6. The first
                                    ' overhead-line crossing fills ComboBox32 and fields 2, 3, 5
                                    ' and 6. TextBox45 is written from field 0 of every entry, so
                                    ' it keeps the last one.
                                    If attributs2(14).TextString <> "0" And attributs2(14).TextString <> "" Then
                                        Dim pp2() As String = attributs2(14).TextString.ToString.Split("^")
                                        Dim kol_avto As Integer = 0
                                        Dim kol_vl As Integer = 0
                                        For ss = 0 To pp2.Length - 1
                                            Dim pp3() As String = pp2(ss).Split("*")
                                            TextBox45.Text = pp3(0)
                                            ' kol_avto is shared by road and water crossings, so
                                            ' only the first of either kind is shown.
                                            If pp3(1) = "Автодорога" And kol_avto = 0 Then
                                                ComboBox28.Text = "Автодорога"
                                                TextBox47.Text = pp3(2)
                                                TextBox48.Text = pp3(3)
                                                TextBox52.Text = pp3(4)
                                                TextBox53.Text = pp3(5)
                                                TextBox54.Text = pp3(6)
                                                kol_avto = 1
                                            End If
                                            If pp3(1) = "Водное препятствие" And kol_avto = 0 Then
                                                ComboBox28.Text = "Водное препятствие"
                                                TextBox47.Text = pp3(2)
                                                TextBox48.Text = pp3(3)
                                                TextBox52.Text = pp3(4)
                                                TextBox53.Text = pp3(5)
                                                TextBox54.Text = pp3(6)
                                                kol_avto = 1
                                            End If
                                            ' kol_vl likewise lets only the first of the three
                                            ' line classes through; field 4 is not used for line
                                            ' crossings.
                                            If pp3(1) = "ВЛ 0,4кВ" And kol_vl = 0 Then
                                                ComboBox32.Text = "ВЛ 0,4кВ"
                                                TextBox55.Text = pp3(2)
                                                TextBox56.Text = pp3(3)
                                                TextBox50.Text = pp3(5)
                                                TextBox49.Text = pp3(6)
                                                kol_vl = 1
                                            End If
                                            If pp3(1) = "ВЛ 6-20кВ" And kol_vl = 0 Then
                                                ComboBox32.Text = "ВЛ 6-20кВ"
                                                TextBox55.Text = pp3(2)
                                                TextBox56.Text = pp3(3)
                                                TextBox50.Text = pp3(5)
                                                TextBox49.Text = pp3(6)
                                                kol_vl = 1
                                            End If
                                            If pp3(1) = "ВЛ более 20кВ" And kol_vl = 0 Then
                                                ComboBox32.Text = "ВЛ более 20кВ"
                                                TextBox55.Text = pp3(2)
                                                TextBox56.Text = pp3(3)
                                                TextBox50.Text = pp3(5)
                                                TextBox49.Text = pp3(6)
                                                kol_vl = 1
                                            End If
                                        Next
                                    End If
                                Catch
                                End Try
                                ' Setting Vremtext records that the start support was found and
                                ' allows the end-support search to run; Exit For stops at the
                                ' first match.
                                Vremtext = 1
                                Exit For
                            End If
                        End If
                    End If
                Next
                ' The end support is looked up only after the start support was found. With
                ' Vremtext still 0 nothing more happens, and the "no supports" message follows.
                If Vremtext = 0 Then
                Else
                    For Each Curent In ii
                        If Curent.ObjectName = "AcDbBlockReference" Then
                            ' The progress bar steps once for each block reference scanned in this
                            ' pass.
                            ToolStripProgressBar1.PerformStep()
                            If Curent.EffectiveName = "Блок_Опора_Нилед" Then
                                bl = Curent
                                attributs2 = bl.GetAttributes
                                dynamik2 = bl.GetDynamicBlockProperties
                                value = attributs2(1).TextString
                                ' This pass cuts the label at "\P" and applies the same digit
                                ' rule, but without first removing "\W" width codes.
                                value = value.Remove(value.IndexOf("\P"), value.Length - value.IndexOf("\P")).Replace("{\L", "").Replace("}", "")
                                If Form1.progIDstr = "NanoCAD.Application" Or Form1.progIDstr = "BricscadApp.AcadApplication" Then value = value.Replace("%%U", "")
                                Dim strNomerOporaNili As String = value
                                Dim pp1 As String()
                                pp1 = Regex.Matches(strNomerOporaNili, "[0-9]+(\[0-9]+)?").Cast(Of Object)().Select(Function(M) CType(M, System.Text.RegularExpressions.Match)).Select(Function(M) M.Groups(0).Value).ToArray()
                                Dim Nomer_OporaNili As Integer = 0
                                If pp1.Length = 1 Then Nomer_OporaNili = CDbl(pp1(0)) * 100000
                                If pp1.Length = 2 Then Nomer_OporaNili = CDbl(pp1(0)) * 100000 + CDbl(pp1(1))
                                If pp1.Length = 3 Then Nomer_OporaNili = CDbl(pp1(0)) * 100000 + CDbl(pp1(1)) * 1000 + CDbl(pp1(2))
                                ' The end key ToPik must match under the same trunk-line
                                ' condition, and TextBox28 follows the same red-zero-until-matched
                                ' rule as TextBox20.
                                If Nomer_OporaNili = ToPik And attributs2(6).TextString = "Магистральная линия" Then
                                    iSmagOporaNili = 1
                                    TextBox28.ForeColor = Color.Red
                                    TextBox28.Text = "0"

                                    TextBox27.Text = attributs2(3).TextString
                                    ' A different project only triggers an information message;
                                    ' the end support is still filled using the start support's
                                    ' project in ComboBox11.
                                    If attributs2(2).TextString = ComboBox11.Text Then
                                    Else
                                        MsgBox("Опоры из разных типовых проектов!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                                    End If
                                    Try

                                        ComboBox31.Items.Clear()
                                        ComboBox22.Items.Clear()
                                        ' ComboBox31 and ComboBox22 are filled just as ComboBox30
                                        ' and ComboBox21 were for the start support, filtered by
                                        ' the start project and the wire-row count.
                                        For nOpor = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1 Step 1 'загрузка базы Опоры ( магистраль)
                                            If Первоначальная_База.DataGridView3.Item(11, nOpor).Value = ComboBox11.Text Then
                                                If Первоначальная_База.DataGridView3.Item(3, nOpor).Value = CStr(DataGridView8.RowCount) Then
                                                    ComboBox31.Items.Add(Первоначальная_База.DataGridView3.Item(1, nOpor).Value)
                                                End If
                                            End If
                                        Next
                                        If ComboBox31.Items.Contains(attributs2(1).TextString.ToString.Remove(0, attributs2(1).TextString.ToString.IndexOf("\P") + 2)) = True Then
                                            ComboBox31.Text = attributs2(1).TextString.ToString.Remove(0, attributs2(1).TextString.ToString.IndexOf("\P") + 2)

                                            ComboBox22.Items.Clear()
                                            For nOpor = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1 Step 1 'загрузка базы Опоры ( магистраль)
                                                If Первоначальная_База.DataGridView3.Item(1, nOpor).Value = ComboBox31.Text Then
                                                    Dim stArmat As String = ""
                                                    If Form1.progIDstr = "AutoCAD.Application" Then
                                                        stArmat = attributs2(7).TextString
                                                    End If
                                                    If Form1.progIDstr = "NanoCAD.Application" Or Form1.progIDstr = "BricscadApp.AcadApplication" Then
                                                        stArmat = attributs2(7).TextString
                                                    End If
                                                    Dim stArmat2 As String = stArmat.Substring(0, stArmat.IndexOf("*")) & " " & stArmat.Substring(stArmat.IndexOf("*") + 1, stArmat.Length - stArmat.IndexOf("*") - 1)
                                                    Dim massstrArmat As String() = stArmat2.Split("*")
                                                    Dim kkkStoiki() As String = Первоначальная_База.DataGridView3.Item(4, nOpor).Value.ToString.Split("^")
                                                    Dim kkk() As String = Первоначальная_База.DataGridView3.Item(6, nOpor).Value.ToString.Split("^")
                                                    For rrr = 0 To kkkStoiki.Length - 1 Step 1
                                                        ComboBox22.Items.Add(kkkStoiki(rrr).Replace("*", " "))
                                                        If massstrArmat(0) = kkkStoiki(rrr).Replace("*", " ") Then
                                                            TextBox28.Text = kkk(rrr) / 1000
                                                            TextBox28.ForeColor = Color.Black
                                                        End If
                                                    Next
                                                    If ComboBox22.Items.Contains(massstrArmat(0).Replace("*", " ")) = True Then
                                                        ComboBox22.Text = massstrArmat(0).Replace("*", " ")
                                                        ComboBox22.ForeColor = Color.Black
                                                    Else
                                                        ComboBox22.Items.Add(massstrArmat(0).Replace("*", " "))
                                                        ComboBox22.Text = massstrArmat(0).Replace("*", " ")
                                                        ComboBox22.ForeColor = Color.Red
                                                    End If
                                                End If
                                            Next
                                        Else
                                            ComboBox31.Items.Add(attributs2(1).TextString.ToString.Remove(0, attributs2(1).TextString.ToString.IndexOf("\P") + 2))
                                            ComboBox31.Text = attributs2(1).TextString.ToString.Remove(0, attributs2(1).TextString.ToString.IndexOf("\P") + 2)

                                            ComboBox31.ForeColor = Color.Red
                                            ComboBox22.ForeColor = Color.Red
                                        End If
                                    Catch ex As Exception
                                    End Try
                                    Vremtext = 1
                                    Exit For
                                End If
                            End If
                        End If
                    Next
                End If
                ' Vremtext is already 1 after the first pass, so the success message depends only
                ' on finding the start support. When nothing was found, PamHandle is cleared.
                If Vremtext = 1 Then
                    MsgBox("Команда выполнена УСПЕШНО!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                Else
                    MsgBox("На трассе нет опор, удовлетворяющих условиям!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                    PamHandle = ""
                End If
            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try
Konec:
        ' All paths reach this line, including the early GoTo exits and swallowed exceptions, so
        ' the status box is always hidden again.
        ToolStripTextBox1.Visible = False

    End Sub
End Class

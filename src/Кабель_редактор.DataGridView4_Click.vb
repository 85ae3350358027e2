' Handles clicks in the DataGridView4 list of drawing elements. Depending on the clicked column,
' it copies one element into the DataGridView1 route rows, deletes its block from the open CAD
' drawing, or zooms the CAD view onto it. Each action first attaches to the running AutoCAD or
' NanoCAD instance named by Кабель_основная.progIDstr, activates the document held in Activdoc,
' and resolves the row's handle to a block through HandleToObject. Block attributes and dynamic
' properties are read by position and written into fixed DataGridView1 columns as text, with
' points as "x; y" and compound values joined by "^". Cable lines, closed crossings and couplings
' are placed by their label number; other blocks are placed after the cable segment their
' insertion point lies on. Early exits jump to the Завершение label, which hides the progress bar
' and resets koff.
Imports AxAcroPDFLib
Imports System.Data.OleDb
Imports System.Data
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions
Imports System.ComponentModel
Imports Newtonsoft
Imports Newtonsoft.Json
Imports System.Data.SQLite

Partial Public Class Кабель_редактор
    Inherits Form

    ''' <summary>
    ''' Only the clicked column decides the action: column 21 updates, column 20 deletes and column
    ''' 22 shows the element. Each action sits in its own Try whose Catch swallows any exception
    ''' without a message. The row acted on is always taken from DataGridView4.CurrentCell, not from
    ''' e.RowIndex, so the current cell must already be on the clicked row.
    ''' </summary>
    Private Sub DataGridView4_Click(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView4.CellClick
        ' koff stays 1 for the whole handler and is put back to 0 at Завершение. The pipe branch
        ' drops it to 0 only while CheckBox5.Checked is being changed, so any code that reads koff
        ' during that change sees 0.
        koff = 1
        Try
            ' Column 21 copies the element from DataGridView4 into DataGridView1 at its place on
            ' the route, then drops the element from DataGridView4.
            If e.ColumnIndex = 21 Then

                ' For AutoCAD, the running instance is fetched through Marshal.GetActiveObject and
                ' made visible. If no instance is running, GetActiveObject throws, and the user is
                ' told before the handler leaves through Завершение.
                If Кабель_основная.progIDstr = "AutoCAD.Application" Then
                    Try
                        AcadApp = Marshal.GetActiveObject(Кабель_основная.progIDstr)
                        AcadApp.Visible = True
                    Catch
                        MsgBox("Не запущен AutoCAD!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                        GoTo Завершение
                    End Try
                    Try
                        ' The handler refuses to work while AutoCAD is not quiescent, that is,
                        ' busy with a command. An error from GetAcadState itself is swallowed, and
                        ' work then goes on as if AutoCAD were idle.
                        If AcadApp.GetAcadState.IsQuiescent = False Then
                            MsgBox("AutoCAD занят!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                            GoTo Завершение
                        End If
                    Catch ex As System.Exception
                    End Try
                End If
                ' NanoCAD is only attached to. This path has no visibility change and no
                ' quiescence check.
                If Кабель_основная.progIDstr = "NanoCAD.Application" Then
                    Try
                        AcadApp = Marshal.GetActiveObject(Кабель_основная.progIDstr)
                    Catch
                        MsgBox("Не запущен NanoCAD!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                        GoTo Завершение
                    End Try
                End If

                Try
                    ' Activdoc must still be open. If activating it throws, the document is
                    ' treated as closed, and its name for the message is taken from the form
                    ' caption with the "Редактор трассы для файла: " prefix cut off.
                    Activdoc.Activate()
                Catch ex As System.Exception
                    MsgBox("Файл: " & Text.Replace("Редактор трассы для файла: ", "") & " - ЗАКРЫТ!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                    GoTo Завершение
                End Try

                Dim Message As String
                Dim Buttons As MsgBoxStyle
                Dim Caption As String
                Dim Response As MsgBoxResult
                Message = "Вы уверены, что хотите обновить элемент?"
                Buttons = MsgBoxStyle.YesNoCancel
                Caption = "Сообщение"
                ' With YesNoCancel the dialog returns only Yes, No or Cancel, so the work
                ' continues only after Yes; the Abort and Ignore tests never match here.
                Response = MsgBox(Message, Buttons + vbQuestion + TopMostMsg, Caption)
                If Response = vbNo Or Response = vbCancel Or Response = vbAbort Or Response = vbIgnore Then
                    GoTo Завершение
                End If

                Dim PointActive As Object
                Try
                    Try
                        If Кабель_основная.progIDstr = "AutoCAD.Application" Then
                            Try
                                ' Quiescence is checked again here because AutoCAD may have
                                ' started a command while the confirmation dialog was open.
                                If AcadApp.GetAcadState.IsQuiescent = False Then
                                    MsgBox("AutoCAD занят!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                                    GoTo Завершение
                                End If
                            Catch ex As System.Exception
                            End Try
                        End If

                        ' The handle text in column 0 of the current DataGridView4 row is resolved
                        ' to the block. If that throws, the block is gone from the drawing, so the
                        ' row is removed from DataGridView4 and nothing is added to DataGridView1.
                        PointActive = Activdoc.HandleToObject(DataGridView4.Item(0, DataGridView4.CurrentCell.RowIndex).Value)
                    Catch ex As System.Exception
                        DataGridView4.Rows.Remove(DataGridView4.Rows(DataGridView4.CurrentCell.RowIndex))
                        Try
                            ' rng.Next(2000, 2000) always yields 2000 and rng.Next(100, 100)
                            ' always yields 100, because Random.Next returns the lower bound when
                            ' both bounds are equal. Any failure while showing the toast is
                            ' ignored.
                            Dim stoster As New ToastForm(rng.Next(2000, 2000), "Элемент уже удалён!!!") With {.Height = rng.Next(100, 100)}
                            stoster.Show()
                        Catch
                        End Try

                        GoTo Завершение
                    End Try

                    Dim RefObj As Object
                    Dim RefInt As Object
                    Dim RefDin As Object

                    ToolStripProgressBar1.Visible = True
                    ToolStripProgressBar1.Minimum = 0
                    ' The bar advances one step per DataGridView1 row visited by whichever
                    ' placement loop runs below, so its range is set from the row count before
                    ' either loop starts.
                    ToolStripProgressBar1.Maximum = DataGridView1.RowCount - 1
                    ToolStripProgressBar1.Value = 0
                    ToolStripProgressBar1.Step = 1

                    ' Attributes and dynamic properties are read once as arrays and then indexed
                    ' by position, so every block definition must keep its attribute and property
                    ' order. RefDin is the insertion point as an (x, y, z) array.
                    RefObj = PointActive.GetAttributes
                    RefInt = PointActive.GetDynamicBlockProperties
                    RefDin = PointActive.Insertionpoint

                    ' The type in DataGridView4 column 6 chooses the placement rule. Cable lines,
                    ' closed crossings and couplings are ordered by their label number; every
                    ' other type goes to the Else branch, which looks for the cable segment the
                    ' block sits on.
                    If DataGridView4.Item(6, DataGridView4.CurrentCell.RowIndex).Value = "Кабельная линия" Or DataGridView4.Item(6, DataGridView4.CurrentCell.RowIndex).Value = "Закрытый переход" Or DataGridView4.Item(6, DataGridView4.CurrentCell.RowIndex).Value = "Муфта" Then

                        ' POO turns 1 once the element has been inserted, which suppresses the "no
                        ' such section" toast after the loop.
                        Dim POO As Integer = 0
                        Dim NomVar As String = ""
                        Dim TestStr As String = ""
                        ' The first attribute holds the element's label, and all numbering below
                        ' is derived from it.
                        NomVar = RefObj(0).TextString
                        TestStr = NomVar

                        ' The matches are the label's digit runs in order: "КЛ-12/3" gives {"12",
                        ' "3"} and "ТП5" gives {"5"}.
                        Dim matchex1() As String = Regex.Matches(TestStr, "[0-9]+(\[0-9]+)?").Cast(Of Object).Select(Function(M) CType(M, Match)).Select(Function(M As Match) M.Groups(0).Value).ToArray

                        ' A label with no digits has no sort key, so it is refused before anything
                        ' is inserted.
                        If matchex1.Length = 0 Then
                            MsgBox("В номере д.б. ЧИСЛО!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                            GoTo Завершение
                        End If

                        Dim NumReserv As Double = 0
                        ' The label becomes one sort key: the first number times 10000, plus the
                        ' second number, with any later numbers ignored. "КЛ-12/3" gives 120003
                        ' and "ТП5" gives 50000, so every "12/n" key with n below 10000 falls
                        ' between 120000 and 129999.
                        If matchex1.Length = 1 Then
                            NumReserv = CDbl(matchex1(0)) * 10000
                        Else
                            NumReserv = CDbl(matchex1(0)) * 10000 + CDbl(matchex1(1))
                        End If

                        ' The last row on the block's layer takes an element numbered above all
                        ' others on that layer.
                        Dim ПоследняяСтрока As Integer = -1
                        ' This pass finds the index of the last DataGridView1 row on the block's
                        ' layer (column 4). If it stays -1, the layer has no rows, so the loop
                        ' below never inserts and POO stays 0.
                        For J As Integer = 0 To DataGridView1.RowCount - 1
                            If DataGridView1.Item(4, J).Value = PointActive.Layer Then ПоследняяСтрока = J
                        Next

                        ' The loop walks the rows on the block's layer in grid order and acts on
                        ' the first row whose key is larger. Grid order, not key order, decides
                        ' which row is first, so the result is a sorted insert only when that
                        ' layer's rows are already in key order.
                        For I = 0 To DataGridView1.RowCount - 1 'Обходим массив точек трассы
                            ToolStripProgressBar1.PerformStep()
                            If DataGridView1.Item(4, I).Value = PointActive.Layer Then
                                Try
                                    ' Each row's key is built from its column 3 text the same way
                                    ' as the new label's key. A row with no digits there throws on
                                    ' matchexreserv(0) and is skipped by the empty Catch at the
                                    ' end of the row.
                                    TestStr = CStr(DataGridView1.Item(3, I).Value)

                                    Dim matchexreserv() As String = Regex.Matches(TestStr, "[0-9]+(\[0-9]+)?").Cast(Of Object).Select(Function(M) CType(M, Match)).Select(Function(M As Match) M.Groups(0).Value).ToArray

                                    Dim NumReserv2 As Double = 0
                                    If matchexreserv.Length = 1 Then
                                        NumReserv2 = CDbl(matchexreserv(0)) * 10000
                                    Else
                                        NumReserv2 = CDbl(matchexreserv(0)) * 10000 + CDbl(matchexreserv(1))
                                    End If

                                    ' Example: with layer keys 10000, 20000 and 40000, a new key
                                    ' of 30000 is inserted at the 40000 row, pushing that row
                                    ' down. A key equal to an existing one is not smaller, so it
                                    ' goes after the equal row and before the next larger one.
                                    If NumReserv < NumReserv2 Or I = ПоследняяСтрока Then

                                        ' With no larger key on the layer, the new row goes just
                                        ' after the layer's last row.
                                        If Not NumReserv < NumReserv2 Then I += 1
                                        ' Вставлено records whether Rows.Insert ran. The Catch at
                                        ' the end then removes only a row this attempt added, so
                                        ' DataGridView1 keeps no half-filled row when a later step
                                        ' throws.
                                        Dim Вставлено As Boolean = False
                                        Try
                                            DataGridView1.Rows.Insert(I)
                                            Вставлено = True
                                            ' Column 0 gets the block handle, the same kind of
                                            ' value this handler resolves from DataGridView4
                                            ' column 0 to reach the drawing.
                                            DataGridView1.Item(0, I).Value = PointActive.Handle
                                            DataGridView1.Item(1, I).Value = True
                                            Try
                                                ' The label is split at its first number: the text
                                                ' before it goes to column 2 and the rest to column
                                                ' 3, so "КЛ12" gives "КЛ" and "12". When nothing
                                                ' comes before the number, column 2 is empty and
                                                ' column 3 gets the whole label.
                                                DataGridView1.Item(2, I).Value = NomVar.Substring(0, NomVar.IndexOf(matchex1(0)))
                                                If DataGridView1.Item(2, I).Value <> "" Then

                                                    DataGridView1.Item(3, I).Value = NomVar.Substring(NomVar.IndexOf(matchex1(0)))

                                                Else
                                                    DataGridView1.Item(3, I).Value = NomVar
                                                End If

                                                ' Tooltips of the form "На трассе: value" keep, next
                                                ' to each cell, the value that was read from the
                                                ' drawing.
                                                DataGridView1.Item(2, I).ToolTipText = "На трассе: " + DataGridView1.Item(2, I).Value
                                                DataGridView1.Item(3, I).ToolTipText = "На трассе: " + DataGridView1.Item(3, I).Value

                                            Catch ex As System.Exception

                                            End Try

                                            DataGridView1.Item(4, I).Value = PointActive.Layer
                                            DataGridView1.Item(4, I).ToolTipText = "На трассе: " + DataGridView1.Item(4, I).Value
                                            DataGridView1.Item(5, I).ToolTipText = "Соответствует!!!"
                                            DataGridView1.Item(7, I).ToolTipText = "Соответствует!!!"
                                            ' The row type is copied from DataGridView4 column 6,
                                            ' and the colouring below depends on it. Closed
                                            ' crossings get white on blue, couplings white on red,
                                            ' and cable lines a light pink background.
                                            DataGridView1.Item(6, I).Value = DataGridView4.Item(6, DataGridView4.CurrentCell.RowIndex).Value
                                            If DataGridView1.Item(6, I).Value = "Закрытый переход" Then

                                                For Each cell As DataGridViewCell In DataGridView1.Rows(I).Cells
                                                    cell.Style.BackColor = Color.Blue
                                                    cell.Style.ForeColor = Color.White
                                                Next

                                            End If

                                            If DataGridView1.Item(6, I).Value = "Муфта" Then

                                                For Each cell As DataGridViewCell In DataGridView1.Rows(I).Cells
                                                    cell.Style.BackColor = Color.Red
                                                    cell.Style.ForeColor = Color.White

                                                Next
                                            End If

                                            If DataGridView1.Item(6, I).Value = "Кабельная линия" Then
                                                For Each cell As DataGridViewCell In DataGridView1.Rows(I).Cells
                                                    cell.Style.BackColor = Color.FromArgb(255, 192, 192)
                                                Next
                                            End If

                                            ' Which attribute and property positions are read
                                            ' depends on the block's EffectiveName, not on the row
                                            ' type. The three name tests are independent, and a
                                            ' name matching none of them leaves every column from
                                            ' 8 onward without a value.
                                            If PointActive.EffectiveName = "Кабельная линия" Then

                                                ' Column 8 gets the length from dynamic property 3
                                                ' with two decimals, and any dot becomes a comma:
                                                ' 12.5 is stored as "12,50".
                                                DataGridView1.Item(8, I).Value = Format(RefInt(3).value, "0.00").Replace(".", ",")
                                                DataGridView1.Item(9, I).Value = RefObj(1).TextString
                                                DataGridView1.Item(9, I).ToolTipText = "На трассе: " + DataGridView1.Item(9, I).Value

                                                ' An attribute value of "Z" is stored as an empty
                                                ' cell in columns 10 and 11; any other text is
                                                ' copied unchanged.
                                                If RefObj(3).TextString = "Z" Then
                                                    DataGridView1.Item(10, I).Value = ""
                                                Else
                                                    DataGridView1.Item(10, I).Value = RefObj(3).TextString
                                                End If

                                                DataGridView1.Item(10, I).ToolTipText = "На трассе: " + DataGridView1.Item(10, I).Value

                                                If RefObj(4).TextString = "Z" Then
                                                    DataGridView1.Item(11, I).Value = ""
                                                Else
                                                    DataGridView1.Item(11, I).Value = RefObj(4).TextString
                                                End If
                                                DataGridView1.Item(11, I).ToolTipText = "На трассе: " + DataGridView1.Item(11, I).Value

                                                ' The end point is the insertion point moved by the
                                                ' length in property 3 along the angle in property
                                                ' 4, taken as radians by Math.Cos and Math.Sin. From
                                                ' (100, 200) with length 50 and angle 0, the end is
                                                ' (150, 200). Z is dropped, and both points are
                                                ' stored as "x; y" with four decimals, the form the
                                                ' pipe branch splits on ";".
                                                Dim Pointa(2) As Double
                                                Dim Pointb(2) As Double
                                                Pointa = PointActive.Insertionpoint
                                                Pointa(2) = 0
                                                Pointb(0) = Pointa(0) + RefInt(3).value * Math.Cos(RefInt(4).value)
                                                Pointb(1) = Pointa(1) + RefInt(3).value * Math.Sin(RefInt(4).value)
                                                Pointb(2) = 0

                                                DataGridView1.Item(12, I).Value = Format(Pointa(0), "0.0000") + "; " + Format(Pointa(1), "0.0000")
                                                DataGridView1.Item(13, I).Value = Format(Pointb(0), "0.0000") + "; " + Format(Pointb(1), "0.0000")
                                                ' For cable lines, columns 14 and 15 are made
                                                ' read-only and column 23 is left empty.
                                                DataGridView1.Item(14, I).ReadOnly = True
                                                DataGridView1.Item(23, I).Value = ""
                                                DataGridView1.Item(15, I).ReadOnly = True
                                                DataGridView1.Item(14, I).ToolTipText = "На трассе: " + DataGridView1.Item(14, I).Value
                                                DataGridView1.Item(23, I).ToolTipText = "На трассе: " + DataGridView1.Item(23, I).Value

                                                ' Column 17 holds nine "^" fields. The first six are
                                                ' properties 8, 24, 26, 32, 13 and 38 as text with
                                                ' dots turned into commas. The last three are 1 or 0
                                                ' for properties 40, 15 and 41 being equal to 1. The
                                                ' pipe branch reads the first two fields as
                                                ' Privazka(0) and Privazka(1). If any property index
                                                ' fails, the Catch leaves column 17 without a value.
                                                Try
                                                    Dim ProvTxt As String = ""

                                                    ProvTxt = CStr(RefInt(8).value) & "^" & CStr(RefInt(24).value).Replace(".", ",") & "^" & CStr(RefInt(26).value).Replace(".", ",")
                                                    ProvTxt = ProvTxt & "^" & CStr(RefInt(32).value).Replace(".", ",") & "^" & CStr(RefInt(13).value).Replace(".", ",") & "^" & CStr(RefInt(38).value).Replace(".", ",")

                                                    If RefInt(40).value = 1 Then
                                                        ProvTxt = ProvTxt & "^1"
                                                    Else
                                                        ProvTxt = ProvTxt & "^0"
                                                    End If

                                                    If RefInt(15).value = 1 Then
                                                        ProvTxt = ProvTxt & "^1"
                                                    Else
                                                        ProvTxt = ProvTxt & "^0"
                                                    End If

                                                    If RefInt(41).value = 1 Then
                                                        ProvTxt = ProvTxt & "^1"
                                                    Else
                                                        ProvTxt = ProvTxt & "^0"
                                                    End If


                                                    DataGridView1.Item(17, I).Value = ProvTxt
                                                Catch ex As System.Exception

                                                End Try

                                                DataGridView1.Item(17, I).ToolTipText = "На трассе: " + DataGridView1.Item(17, I).Value
                                                ' When the first field of column 17 contains "15)
                                                ' Точка", the length in column 8 is forced to "0".
                                                ' If column 17 has no value, ToString throws here,
                                                ' and the per-row Catch removes the new row and
                                                ' shows the error.
                                                If DataGridView1.Item(17, I).Value.ToString.Contains("15) Точка") Then
                                                    DataGridView1.Item(8, I).Value = "0"
                                                End If
                                                Dim Otv1 As String = ""
                                                Dim Otv2 As String = ""
                                                ' Attribute 5 is split at its first "#": the part
                                                ' after it goes to column 18 and the part before it
                                                ' to column 24, so "A#B" gives "B" and "A". Without
                                                ' a "#", IndexOf returns -1, so Remove(0, 0) keeps
                                                ' the whole text for column 18 and column 24 is
                                                ' empty.
                                                Otv1 = RefObj(5).TextString
                                                Otv1 = Otv1.Remove(0, Otv1.IndexOf("#") + 1)
                                                If RefObj(5).TextString.ToString().Contains("#") Then Otv2 = RefObj(5).TextString.Substring(0, RefObj(5).TextString.IndexOf("#")) Else Otv2 = ""
                                                DataGridView1.Item(18, I).Value = Otv1
                                                DataGridView1.Item(18, I).ToolTipText = "На трассе: " + DataGridView1.Item(18, I).Value
                                                DataGridView1.Item(24, I).Value = Otv2
                                                DataGridView1.Item(24, I).ToolTipText = "На трассе: " + DataGridView1.Item(24, I).Value

                                            End If

                                            ' Couplings fill columns 8 to 13 exactly as cable
                                            ' lines do. They also put attribute 5 in column 14,
                                            ' split attribute 20 at "#", and join attributes 6 to
                                            ' 17 into column 23.
                                            If PointActive.EffectiveName = "Муфта" Then

                                                DataGridView1.Item(8, I).Value = Format(RefInt(3).value, "0.00").Replace(".", ",")
                                                DataGridView1.Item(9, I).Value = RefObj(1).TextString
                                                DataGridView1.Item(9, I).ToolTipText = "На трассе: " + DataGridView1.Item(9, I).Value
                                                If RefObj(3).TextString = "Z" Then
                                                    DataGridView1.Item(10, I).Value = ""
                                                Else
                                                    DataGridView1.Item(10, I).Value = RefObj(3).TextString
                                                End If
                                                DataGridView1.Item(10, I).ToolTipText = "На трассе: " + DataGridView1.Item(10, I).Value

                                                If RefObj(4).TextString = "Z" Then
                                                    DataGridView1.Item(11, I).Value = ""
                                                Else
                                                    DataGridView1.Item(11, I).Value = RefObj(4).TextString
                                                End If
                                                DataGridView1.Item(11, I).ToolTipText = "На трассе: " + DataGridView1.Item(11, I).Value
                                                ' The end point is built as for cable lines, from
                                                ' property 3 as the length and property 4 as the
                                                ' angle.
                                                Dim Pointa(2) As Double
                                                Dim Pointb(2) As Double
                                                Pointa = PointActive.Insertionpoint
                                                Pointa(2) = 0
                                                Pointb(0) = Pointa(0) + RefInt(3).value * Math.Cos(RefInt(4).value)
                                                Pointb(1) = Pointa(1) + RefInt(3).value * Math.Sin(RefInt(4).value)
                                                Pointb(2) = 0
                                                DataGridView1.Item(12, I).Value = Format(Pointa(0), "0.0000") + "; " + Format(Pointa(1), "0.0000")
                                                DataGridView1.Item(13, I).Value = Format(Pointb(0), "0.0000") + "; " + Format(Pointb(1), "0.0000")
                                                DataGridView1.Item(14, I).Value = RefObj(5).TextString
                                                DataGridView1.Item(14, I).ToolTipText = "На трассе: " + DataGridView1.Item(14, I).Value

                                                Try
                                                    Dim ProvTxt As String = ""

                                                    ' This is the same nine-field record as for cable
                                                    ' lines, so a coupling row can serve as a segment
                                                    ' for the pipe branch.
                                                    ProvTxt = CStr(RefInt(8).value) & "^" & CStr(RefInt(24).value).Replace(".", ",") & "^" & CStr(RefInt(26).value).Replace(".", ",")
                                                    ProvTxt = ProvTxt & "^" & CStr(RefInt(32).value).Replace(".", ",") & "^" & CStr(RefInt(13).value).Replace(".", ",") & "^" & CStr(RefInt(38).value).Replace(".", ",")

                                                    If RefInt(40).value = 1 Then
                                                        ProvTxt = ProvTxt & "^1"
                                                    Else
                                                        ProvTxt = ProvTxt & "^0"
                                                    End If

                                                    If RefInt(15).value = 1 Then
                                                        ProvTxt = ProvTxt & "^1"
                                                    Else
                                                        ProvTxt = ProvTxt & "^0"
                                                    End If

                                                    If RefInt(41).value = 1 Then
                                                        ProvTxt = ProvTxt & "^1"
                                                    Else
                                                        ProvTxt = ProvTxt & "^0"
                                                    End If


                                                    DataGridView1.Item(17, I).Value = ProvTxt
                                                Catch ex As System.Exception

                                                End Try

                                                DataGridView1.Item(17, I).ToolTipText = "На трассе: " + DataGridView1.Item(17, I).Value
                                                Dim Otv1 As String = ""
                                                Dim Otv2 As String = ""
                                                Dim Otv3 As String = ""
                                                ' Attribute 20 is split at "#" as for cable lines.
                                                ' The part before "#" is split further on "^" below.
                                                Otv1 = RefObj(20).TextString
                                                Otv1 = Otv1.Remove(0, Otv1.IndexOf("#") + 1)
                                                If RefObj(20).TextString.ToString().Contains("#") Then Otv2 = RefObj(20).TextString.Substring(0, RefObj(20).TextString.IndexOf("#")) Else Otv2 = ""
                                                ' The part before "#" is read as two fields
                                                ' separated by "^". Without a "^", column 25 is
                                                ' left empty.
                                                Dim sep() = Otv2.Split("^")
                                                Otv2 = sep(0)
                                                If sep.Length > 1 Then Otv3 = sep(1)
                                                DataGridView1.Item(18, I).Value = Otv1
                                                DataGridView1.Item(18, I).ToolTipText = "На трассе: " + DataGridView1.Item(18, I).Value
                                                DataGridView1.Item(24, I).Value = Otv2
                                                DataGridView1.Item(24, I).ToolTipText = "На трассе: " + DataGridView1.Item(24, I).Value
                                                DataGridView1.Item(25, I).Value = Otv3
                                                DataGridView1.Item(25, I).ToolTipText = "На трассе: " + DataGridView1.Item(25, I).Value
                                                ' Column 23 joins attributes 6 to 17 in attribute
                                                ' order: twelve fields with eleven "^" separators.
                                                DataGridView1.Item(23, I).Value = RefObj(6).TextString + "^" + RefObj(7).TextString + "^" + RefObj(8).TextString + "^" + RefObj(9).TextString + "^" + RefObj(10).TextString + "^" + RefObj(11).TextString +
                                                                            "^" + RefObj(12).TextString + "^" + RefObj(13).TextString + "^" + RefObj(14).TextString + "^" + RefObj(15).TextString + "^" + RefObj(16).TextString + "^" + RefObj(17).TextString
                                                DataGridView1.Item(23, I).ToolTipText = "На трассе: " + DataGridView1.Item(23, I).Value
                                                ' Column 15 is set True only when property 58 reads
                                                ' "С колодцем". Otherwise it keeps whatever value
                                                ' the new row already had, and the tooltip reports
                                                ' that value.
                                                If RefInt(58).value = "С колодцем" Then DataGridView1.Item(15, I).Value = True

                                                If DataGridView1.Item(15, I).Value = True Then
                                                    DataGridView1.Item(15, I).ToolTipText = "На трассе: " + "C колодцем"
                                                Else
                                                    DataGridView1.Item(15, I).ToolTipText = "На трассе: " + "Без колодца"
                                                End If

                                            End If

                                            If PointActive.EffectiveName = "ГНБ" Then
                                                ' ГНБ blocks keep their length and angle at
                                                ' properties 4 and 5, one place later than cable
                                                ' lines and couplings. Column 8 and the end point
                                                ' are taken from those two properties.
                                                DataGridView1.Item(8, I).Value = Format(RefInt(4).value, "0.00").Replace(".", ",")
                                                DataGridView1.Item(9, I).Value = RefObj(1).TextString
                                                DataGridView1.Item(9, I).ToolTipText = "На трассе: " + DataGridView1.Item(9, I).Value

                                                If RefObj(3).TextString = "Z" Then
                                                    DataGridView1.Item(10, I).Value = ""
                                                Else
                                                    DataGridView1.Item(10, I).Value = RefObj(3).TextString
                                                End If

                                                DataGridView1.Item(10, I).ToolTipText = "На трассе: " + DataGridView1.Item(10, I).Value

                                                If RefObj(4).TextString = "Z" Then
                                                    DataGridView1.Item(11, I).Value = ""
                                                Else
                                                    DataGridView1.Item(11, I).Value = RefObj(4).TextString
                                                End If
                                                DataGridView1.Item(11, I).ToolTipText = "На трассе: " + DataGridView1.Item(11, I).Value

                                                Dim Pointa(2) As Double
                                                Dim Pointb(2) As Double
                                                Pointa = PointActive.Insertionpoint
                                                Pointa(2) = 0
                                                Pointb(0) = Pointa(0) + RefInt(4).value * Math.Cos(RefInt(5).value)
                                                Pointb(1) = Pointa(1) + RefInt(4).value * Math.Sin(RefInt(5).value)
                                                Pointb(2) = 0
                                                DataGridView1.Item(12, I).Value = Format(Pointa(0), "0.0000") + "; " + Format(Pointa(1), "0.0000")
                                                DataGridView1.Item(13, I).Value = Format(Pointb(0), "0.0000") + "; " + Format(Pointb(1), "0.0000")
                                                ' For "7) Кривое ГНБ", column 14 comes from
                                                ' attribute 5 with the MText code "\W0.8000;"
                                                ' removed and the "\P" paragraph codes turned into
                                                ' line breaks. For any other kind, column 14 is
                                                ' attribute 6 unchanged.
                                                If RefInt(13).value = "7) Кривое ГНБ" Then DataGridView1.Item(14, I).Value = RefObj(5).TextString.ToString.Replace("\W0.8000;", "").Replace("\P", vbNewLine) Else DataGridView1.Item(14, I).Value = RefObj(6).TextString
                                                DataGridView1.Item(14, I).ToolTipText = "На трассе: " + DataGridView1.Item(14, I).Value

                                                Try
                                                    Dim ProvTxt As String = ""

                                                    ' The ГНБ record has six fields: properties 13, 32
                                                    ' and 34 as text, then properties 26, 28 and 30
                                                    ' multiplied by 1000 and rounded, so 0.125 becomes
                                                    ' 125.
                                                    ProvTxt = CStr(RefInt(13).value) & "^" & CStr(RefInt(32).value) & "^" & CStr(RefInt(34).value)
                                                    ProvTxt = ProvTxt & "^" & CStr(Math.Round(RefInt(26).value * 1000)) & "^" & CStr(Math.Round(RefInt(28).value * 1000)) & "^" & CStr(Math.Round(RefInt(30).value * 1000))

                                                    DataGridView1.Item(17, I).Value = ProvTxt
                                                Catch ex As System.Exception

                                                End Try

                                                DataGridView1.Item(17, I).ToolTipText = "На трассе: " + DataGridView1.Item(17, I).Value
                                                Dim Otv1 As String = ""
                                                Dim Otv2 As String = ""
                                                ' Attribute 7 is split at "#" in the same way: the
                                                ' part after it goes to column 18, the part before
                                                ' it to column 24.
                                                Otv1 = RefObj(7).TextString
                                                Otv1 = Otv1.Remove(0, Otv1.IndexOf("#") + 1)
                                                If RefObj(7).TextString.ToString().Contains("#") Then Otv2 = RefObj(7).TextString.Substring(0, RefObj(7).TextString.IndexOf("#")) Else Otv2 = ""
                                                DataGridView1.Item(18, I).Value = Otv1
                                                DataGridView1.Item(18, I).ToolTipText = "На трассе: " + DataGridView1.Item(18, I).Value
                                                DataGridView1.Item(24, I).Value = Otv2
                                                DataGridView1.Item(24, I).ToolTipText = "На трассе: " + DataGridView1.Item(24, I).Value
                                                ' For ГНБ, column 23 is cleared and column 15 is
                                                ' made read-only.
                                                DataGridView1.Item(23, I).Value = ""
                                                DataGridView1.Item(15, I).ReadOnly = True
                                                DataGridView1.Item(23, I).ToolTipText = "На трассе: " + DataGridView1.Item(23, I).Value

                                            End If
                                            Try
                                                ' Column 18 is read as "^"-separated items, and the
                                                ' part of each item before its first "*" is added to
                                                ' ComboBox2 once. "К1*2^К2*3" adds "К1" and "К2",
                                                ' skipping names already listed. Errors here are
                                                ' ignored and do not undo the row.
                                                If DataGridView1.Item(18, I).Value <> "" And
                                                    DataGridView1.Item(18, I).Value <> vbNullString Then
                                                    Dim vib2 As String() = DataGridView1.Item(18, I).Value.ToString().Split("^")
                                                    For sdg As Integer = 0 To vib2.Length - 1
                                                        Dim vib22 As String() = vib2(sdg).Split("*")
                                                        If ComboBox2.Items.Contains(vib22(0)) = False Then
                                                            ComboBox2.Items.Add(vib22(0))
                                                        End If
                                                    Next
                                                End If
                                            Catch ex As System.Exception

                                            End Try

                                        Catch ex As System.Exception
                                            If Вставлено Then DataGridView1.Rows.RemoveAt(I)
                                            ' Any failure while filling the row removes it, shows
                                            ' the exception text and ends the handler.
                                            ' DataGridView4 keeps the element, so the click can be
                                            ' repeated.
                                            MsgBox(ex.Message, MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                                            GoTo Завершение
                                        End Try

                                        ' On success, the new row becomes the only selected row in
                                        ' DataGridView1 and the element leaves DataGridView4.
                                        DataGridView1.ClearSelection()
                                        DataGridView1.Rows(I).Selected = True
                                        DataGridView4.Rows.Remove(DataGridView4.Rows(DataGridView4.CurrentCell.RowIndex))
                                        DataGridView4.ClearSelection()

                                        POO = 1

                                        Try
                                            Dim stost As New ToastForm(rng.Next(2000, 2000), "Участок КЛ успешно обновлён!!!") With {.Height = rng.Next(100, 100)}
                                            stost.Show()
                                        Catch
                                        End Try
                                        ' Exit For stops the scan so the element is inserted only
                                        ' once. After the insert, the shifted larger row would
                                        ' otherwise meet the same test again.
                                        Exit For
                                    End If

                                Catch
                                End Try

                            End If
                        Next

                        ' This is reached when no row on the block's layer could be compared.
                        If POO = 0 Then
                            ' This toast shows when no row on the layer led to an insert, for
                            ' example when the layer has no rows or every row there failed to
                            ' parse.
                            Try
                                Dim stost As New ToastForm(rng.Next(2000, 2000), "Нет такого участка в файле!!!") With {.Height = rng.Next(100, 100)}
                                stost.Show()
                            Catch
                            End Try
                        End If
                    Else

                        ' PointsNear becomes 1 once a segment holding the block is found and the
                        ' row is inserted.
                        Dim PointsNear As Integer = 0
                        Try
                            ' CheckBox5 is switched on before the scan, with koff at 0 during the
                            ' change. The scan below only looks at rows whose Visible is True.
                            koff = 0
                            If CheckBox5.Checked = False Then
                                CheckBox5.Checked = True
                            End If
                            koff = 1
                        Catch ex As System.Exception

                        End Try
                        For e0 As Integer = 0 To DataGridView1.RowCount - 1
                            ToolStripProgressBar1.PerformStep()

                            If DataGridView1.Rows(e0).Visible = True Then

                                ' Candidates are rows on the block's layer whose type is a cable
                                ' line or a coupling. Each supplies its start point nn from column
                                ' 12, its end point nk from column 13, and its linkage fields
                                ' Privazka from column 17 split on "^".
                                If DataGridView1.Item(4, e0).Value = PointActive.Layer And (DataGridView1.Item(6, e0).Value = "Кабельная линия" Or DataGridView1.Item(6, e0).Value = "Муфта") Then
                                    Try
                                        Dim nn As String() = DataGridView1.Item(12, e0).Value.ToString.Split(";")
                                        Dim nk As String() = DataGridView1.Item(13, e0).Value.ToString.Split(";")
                                        Dim Privazka As String() = DataGridView1.Item(17, e0).Value.ToString.Split("^")

                                        ' The segment row's label in column 3 is reused as the
                                        ' label of the inserted row.
                                        Dim Point1 As String = DataGridView1.Item(3, e0).Value

                                        ' DG1 is the segment length, DP1 the distance from the
                                        ' insertion point to the end, and DP2 the distance from
                                        ' the start to the insertion point. For start (0, 0), end
                                        ' (10, 0) and point (4, 0): DG1 = 10, DP2 = 4, DP1 = 6.
                                        Dim DG1 As Double = Math.Sqrt((CDbl(nn(0)) - CDbl(nk(0))) * (CDbl(nn(0)) - CDbl(nk(0))) + (CDbl(nn(1)) - CDbl(nk(1))) * (CDbl(nn(1)) - CDbl(nk(1)))) 'Длина участка
                                        Dim DP1 As Double = Math.Sqrt((RefDin(0) - CDbl(nk(0))) * (RefDin(0) - CDbl(nk(0))) + (RefDin(1) - CDbl(nk(1))) * (RefDin(1) - CDbl(nk(1)))) 'Расстояние
                                        Dim DP2 As Double = Math.Sqrt((CDbl(nn(0)) - RefDin(0)) * (CDbl(nn(0)) - RefDin(0)) + (CDbl(nn(1)) - RefDin(1)) * (CDbl(nn(1)) - RefDin(1))) 'Расстояние

                                        ' For these two single-line linkage values, the point must
                                        ' lie on the segment itself, so DP1 + DP2 must equal DG1.
                                        ' In the example, 4 + 6 = 10 matches; the point (4, 3)
                                        ' gives 5 + 6.708 = 11.708 and does not.
                                        If Privazka(0) = "1) 1 Линия" Or Privazka(0) = "2) 1 Линия с ВОЛС" Then

                                            ' The two values are compared as strings with three
                                            ' decimals. A tiny difference that straddles a
                                            ' rounding step still fails: 10.0004 gives "10,000" or
                                            ' "10.000" while 10.0006 gives the next value.
                                            If Format(DP1 + DP2, "0.000") = Format(DG1, "0.000") Then

                                                ' The new row goes directly after the matched
                                                ' segment row. The ordering step below may then move
                                                ' it further down.
                                                DataGridView1.Rows.Insert(e0 + 1)
                                                ' CheckBox5 is set again in case it was cleared in
                                                ' the meantime, with koff at 0 for the duration of
                                                ' the change.
                                                If CheckBox5.Checked = False Then
                                                    koff = 0
                                                    CheckBox5.Checked = True
                                                    koff = 1
                                                End If
                                                DataGridView1.Item(0, e0 + 1).Value = PointActive.Handle
                                                DataGridView1.Item(1, e0 + 1).Value = True
                                                DataGridView1.Item(2, e0 + 1).Value = ""
                                                DataGridView1.Item(2, e0 + 1).ToolTipText = "На трассе: " + DataGridView1.Item(2, e0 + 1).Value
                                                DataGridView1.Item(2, e0 + 1).ReadOnly = True
                                                ' The inserted row has an empty, read-only column 2,
                                                ' and the segment's label in column 3, drawn in
                                                ' white and read-only. It also takes the segment's
                                                ' layer in column 4.
                                                DataGridView1.Item(3, e0 + 1).Value = Point1
                                                DataGridView1.Item(3, e0 + 1).ToolTipText = "На трассе: " + DataGridView1.Item(3, e0 + 1).Value
                                                DataGridView1.Item(3, e0 + 1).Style.ForeColor = Color.White
                                                DataGridView1.Item(3, e0 + 1).ReadOnly = True
                                                DataGridView1.Item(4, e0 + 1).Value = DataGridView1.Item(4, e0).Value
                                                DataGridView1.Item(4, e0 + 1).ToolTipText = "На трассе: " + DataGridView1.Item(4, e0 + 1).Value
                                                DataGridView1.Item(5, e0 + 1).ToolTipText = "Соответствует!!!"
                                                DataGridView1.Item(7, e0 + 1).ToolTipText = "Соответствует!!!"
                                                ' Property 5 selects the row type. The values
                                                ' starting "1)", "2)" and "3)" give "Трубный блок",
                                                ' the three "Под дорогой" values give "Труба под
                                                ' дорогой", and "4) С футляром d710" gives "Труба с
                                                ' футляром". Any other value leaves column 6 empty.
                                                If RefInt(5).value = "1) На 1 ЛИНИЮ" Or RefInt(5).value = "2) На 2 ЛИНИИ" Or RefInt(5).value = "3) На 3 ЛИНИИ" Then DataGridView1.Item(6, e0 + 1).Value = "Трубный блок"
                                                If RefInt(5).value = "6) Под дорогой 1 Линия" Or RefInt(5).value = "7) Под дорогой 2 Линии" Or RefInt(5).value = "8) Под дорогой 3 Линии" Then DataGridView1.Item(6, e0 + 1).Value = "Труба под дорогой"
                                                If RefInt(5).value = "4) С футляром d710" Then DataGridView1.Item(6, e0 + 1).Value = "Труба с футляром"
                                                ' Pipe blocks keep their length at property 0 and
                                                ' their angle at property 1, and their label in
                                                ' attribute 0.
                                                DataGridView1.Item(8, e0 + 1).Value = Format(RefInt(0).value, "0.00").Replace(".", ",")
                                                DataGridView1.Item(9, e0 + 1).Value = RefObj(0).TextString
                                                DataGridView1.Item(9, e0 + 1).ToolTipText = "На трассе: " + DataGridView1.Item(9, e0 + 1).Value
                                                DataGridView1.Item(10, e0 + 1).Value = ""
                                                DataGridView1.Item(10, e0 + 1).ReadOnly = True

                                                DataGridView1.Item(11, e0 + 1).Value = ""
                                                DataGridView1.Item(11, e0 + 1).ReadOnly = True
                                                Dim Pointa(2) As Double
                                                Dim Pointb(2) As Double
                                                ' The start point is the block's insertion point,
                                                ' and the end point is built from it along property
                                                ' 1 by the length in property 0.
                                                Pointa(0) = RefDin(0)
                                                Pointa(1) = RefDin(1)
                                                Pointa(2) = 0
                                                Pointb(0) = Pointa(0) + RefInt(0).value * Math.Cos(RefInt(1).value)
                                                Pointb(1) = Pointa(1) + RefInt(0).value * Math.Sin(RefInt(1).value)
                                                Pointb(2) = 0
                                                DataGridView1.Item(12, e0 + 1).Value = Format(Pointa(0), "0.0000") + "; " + Format(Pointa(1), "0.0000")
                                                DataGridView1.Item(13, e0 + 1).Value = Format(Pointb(0), "0.0000") + "; " + Format(Pointb(1), "0.0000")
                                                ' "%%C" is the CAD text code for the diameter sign,
                                                ' and it is shown as "Ø" in column 14.
                                                DataGridView1.Item(14, e0 + 1).Value = RefObj(3).TextString.ToString().Replace("%%C", "Ø")
                                                DataGridView1.Item(14, e0 + 1).ToolTipText = "На трассе: " + DataGridView1.Item(14, e0 + 1).Value

                                                ' The pipe record has nine "^" fields: property 5;
                                                ' property 15 times 1000; properties 19 and 21 times
                                                ' 1000 and rounded; property 29 with two decimals;
                                                ' attribute 4; property 6 with two decimals;
                                                ' attribute 1; and the sum of properties 23 and 25
                                                ' times 1000 and rounded. Here the second field is
                                                ' not rounded, while the matching line in the offset
                                                ' branch rounds it.
                                                Try
                                                    Dim ProvTxt As String = ""

                                                    ProvTxt = RefInt(5).value & "^" & CStr(RefInt(15).value * 1000) & "^" & CStr(Math.Round(RefInt(19).value * 1000)) & "^" & CStr(Math.Round(RefInt(21).value * 1000))

                                                    ProvTxt = ProvTxt & "^" & Format(RefInt(29).value, "0.00").Replace(".", ",") & "^" & RefObj(4).TextString + "^" & Format(RefInt(6).value, "0.00").Replace(".", ",") & "^" & RefObj(1).TextString

                                                    ProvTxt = ProvTxt & "^" & CStr(Math.Round((RefInt(23).value + RefInt(25).value) * 1000))


                                                    DataGridView1.Item(17, e0 + 1).Value = ProvTxt
                                                Catch ex As System.Exception

                                                End Try

                                                DataGridView1.Item(17, e0 + 1).ToolTipText = "На трассе: " + DataGridView1.Item(17, e0 + 1).Value
                                                DataGridView1.Item(15, e0 + 1).ReadOnly = True
                                                Dim Otv1 As String = ""
                                                Dim Otv2 As String = ""
                                                ' Attribute 6 is split at "#" in the same way: the
                                                ' part after it goes to column 18, the part before
                                                ' it to column 24.
                                                Otv1 = RefObj(6).TextString
                                                Otv1 = Otv1.Remove(0, Otv1.IndexOf("#") + 1)
                                                If RefObj(6).TextString.ToString().Contains("#") Then Otv2 = RefObj(6).TextString.Substring(0, RefObj(6).TextString.IndexOf("#")) Else Otv2 = ""
                                                DataGridView1.Item(18, e0 + 1).Value = Otv1
                                                DataGridView1.Item(18, e0 + 1).ToolTipText = "На трассе: " + DataGridView1.Item(18, e0 + 1).Value
                                                DataGridView1.Item(24, e0 + 1).Value = Otv2
                                                DataGridView1.Item(24, e0 + 1).ToolTipText = "На трассе: " + DataGridView1.Item(24, e0 + 1).Value

                                                Try
                                                    ' Names from column 18 are added to ComboBox2
                                                    ' exactly as in the update branch above.
                                                    If DataGridView1.Item(18, e0 + 1).Value <> "" And DataGridView1.Item(18, e0 + 1).Value <> vbNullString Then
                                                        Dim vib2 As String() = DataGridView1.Item(18, e0 + 1).Value.ToString().Split("^")
                                                        For sdg As Integer = 0 To vib2.Length - 1
                                                            Dim vib22 As String() = vib2(sdg).Split("*")
                                                            If ComboBox2.Items.Contains(vib22(0)) = False Then
                                                                ComboBox2.Items.Add(vib22(0))
                                                            End If
                                                        Next
                                                    End If
                                                Catch ex As System.Exception

                                                End Try
                                                ' Columns 19 and 23 are cleared, and the whole row
                                                ' gets a light cyan background.
                                                DataGridView1.Item(19, e0 + 1).Value = ""
                                                DataGridView1.Item(23, e0 + 1).Value = ""
                                                DataGridView1.Item(23, e0 + 1).ToolTipText = "На трассе: " + DataGridView1.Item(23, e0 + 1).Value
                                                For Each cell In DataGridView1.Rows(e0 + 1).Cells
                                                    cell.Style.BackColor = Color.FromArgb(192, 255, 255)
                                                Next

                                                ' f counts how many places the new row is moved
                                                ' down, so the row to select afterwards is e0 + 1 +
                                                ' f.
                                                Dim f As Integer = 0

                                                Try
                                                    ' Making the new row's column 3 cell current also
                                                    ' selects it. The move step below reads the row and
                                                    ' column to move from SelectedCells.Item(0), so it
                                                    ' always moves the new row.
                                                    DataGridView1.CurrentCell = DataGridView1.Item(3, e0 + 1)
                                                    ' The following rows are checked up to the next
                                                    ' cable line, closed crossing or coupling, that is,
                                                    ' among the non-segment rows listed after this
                                                    ' segment. The check is skipped unless at least two
                                                    ' rows follow the new one.
                                                    If e0 + 2 < DataGridView1.RowCount - 1 Then
                                                        For gg As Integer = e0 + 2 To DataGridView1.RowCount - 1

                                                            If DataGridView1.Item(6, gg).Value = "Кабельная линия" Or DataGridView1.Item(6, gg).Value = "Закрытый переход" Or DataGridView1.Item(6, gg).Value = "Муфта" Then Exit For

                                                            Dim itm(2) As Double
                                                            Dim fg() As String = DataGridView1.Item(12, gg).Value.ToString.Split(";")
                                                            itm(0) = fg(0)
                                                            itm(1) = fg(1)

                                                            ' DKL is the distance from the segment start to the
                                                            ' start point (column 12) of row gg. When the new
                                                            ' block lies farther from the start (DP2 > DKL), it
                                                            ' belongs after that row, which keeps the blocks
                                                            ' after a segment ordered by distance from its
                                                            ' start.
                                                            Dim DKL As Double = Math.Sqrt((CDbl(nn(0)) - CDbl(itm(0))) * (CDbl(nn(0)) - CDbl(itm(0))) + (CDbl(nn(1)) - CDbl(itm(1))) * (CDbl(nn(1)) - CDbl(itm(1)))) 'Расстояние

                                                            If DP2 > DKL Then

                                                                Dim rowToMove As DataGridView = DataGridView1

                                                                Try

                                                                    ' The selected row is moved down one place by
                                                                    ' removing it and inserting it at the next index,
                                                                    ' and the row below it moves up. So after a move, gg
                                                                    ' + 1 is again the row right after the new one. If
                                                                    ' the selected row is already last, the method
                                                                    ' returns at once and the steps after Завершение do
                                                                    ' not run on that path.
                                                                    Dim count As Integer = rowToMove.Rows.Count
                                                                    Dim cur As Integer = rowToMove.SelectedCells.Item(0).OwningRow.Index
                                                                    Dim rowCount As Integer = 1
                                                                    If cur = count - 1 Then
                                                                        Exit Sub
                                                                    End If

                                                                    Dim curC As Integer = rowToMove.SelectedCells.Item(0).OwningColumn.Index
                                                                    Dim row As DataGridViewRow = rowToMove.Rows(cur)
                                                                    rowToMove.Rows.Remove(row)
                                                                    rowToMove.Rows.Insert(cur + rowCount, row)
                                                                    rowToMove.ClearSelection()
                                                                    rowToMove.Rows(cur + rowCount).Cells(curC).Selected = True
                                                                    rowToMove.CurrentCell = rowToMove.Rows(cur + rowCount).Cells(curC)
                                                                Catch
                                                                End Try
                                                                f += 1


                                                            End If

                                                        Next

                                                    End If

                                                Catch ex As System.Exception

                                                End Try
                                                ' The moved row is selected, the element leaves
                                                ' DataGridView4, and PointsNear suppresses the "not
                                                ' on the route" toast.
                                                DataGridView1.ClearSelection()
                                                DataGridView1.Rows(e0 + 1 + f).Selected = True

                                                DataGridView4.Rows.Remove(DataGridView4.Rows(DataGridView4.CurrentCell.RowIndex))
                                                DataGridView4.ClearSelection()
                                                PointsNear = 1

                                                Try
                                                    Dim stost As New ToastForm(rng.Next(2000, 2000), "Трубный блок успешно обновлён!!!") With {.Height = rng.Next(100, 100)}
                                                    stost.Show()
                                                Catch ex As System.Exception

                                                End Try
                                                ' Exit For stops the scan at the first segment that
                                                ' takes the block, so the block is inserted only
                                                ' once.
                                                Exit For
                                            End If
                                        Else
                                            ' Other linkage types allow an offset from the segment
                                            ' line. Heron's formula gives the triangle's area from
                                            ' its three sides, and twice that area divided by the
                                            ' base DG1 is the point's distance from the line.
                                            ' Math.Max(0, ...) stops rounding from making the
                                            ' root's argument negative when the point lies on the
                                            ' line.
                                            Dim DG2 As Double = (DP1 + DP2 + DG1) / 2 'Полупериметр
                                            Dim DG3 As Double = (2 * Math.Sqrt(Math.Max(0, DG2 * (DG2 - DG1) * (DG2 - DP1) * (DG2 - DP2)))) / DG1 'Расстояние от точки до прямой
                                            ' The point qualifies when that distance, less 0.001,
                                            ' rounds to no more than the allowed offset in
                                            ' Privazka(1), and DG1 is longer than both DP1 and
                                            ' DP2. CDbl reads Privazka(1) under the current
                                            ' culture. Example: for segment (0, 0) to (10, 0) and
                                            ' point (4, 0.5), DP2 ≈ 4.031, DP1 ≈ 6.021 and the
                                            ' distance is 0.5, so an offset of 0.5 or more accepts
                                            ' it.
                                            If Math.Round(DG3 - 0.001, 3) <= Math.Round(CDbl(Privazka(1)), 3) And DG1 > DP1 And DG1 > DP2 Then

                                                ' From here the new row is built exactly as in the
                                                ' on-segment branch above: the same columns, the
                                                ' same pipe fields and the same ordering step.
                                                DataGridView1.Rows.Insert(e0 + 1)
                                                If CheckBox5.Checked = False Then
                                                    koff = 0
                                                    CheckBox5.Checked = True
                                                    koff = 1
                                                End If
                                                DataGridView1.Item(0, e0 + 1).Value = PointActive.Handle
                                                DataGridView1.Item(1, e0 + 1).Value = True
                                                DataGridView1.Item(2, e0 + 1).Value = ""
                                                DataGridView1.Item(2, e0 + 1).ToolTipText = "На трассе: " + DataGridView1.Item(2, e0 + 1).Value
                                                DataGridView1.Item(2, e0 + 1).ReadOnly = True
                                                DataGridView1.Item(3, e0 + 1).Value = Point1
                                                DataGridView1.Item(3, e0 + 1).ToolTipText = "На трассе: " + DataGridView1.Item(3, e0 + 1).Value
                                                DataGridView1.Item(3, e0 + 1).Style.ForeColor = Color.White
                                                DataGridView1.Item(3, e0 + 1).ReadOnly = True
                                                DataGridView1.Item(4, e0 + 1).Value = DataGridView1.Item(4, e0).Value
                                                DataGridView1.Item(4, e0 + 1).ToolTipText = "На трассе: " + DataGridView1.Item(4, e0 + 1).Value
                                                DataGridView1.Item(5, e0 + 1).ToolTipText = "Соответствует!!!"
                                                DataGridView1.Item(7, e0 + 1).ToolTipText = "Соответствует!!!"
                                                ' Property 5 maps to the row type with the same
                                                ' three groups as above; any other value leaves
                                                ' column 6 empty.
                                                If RefInt(5).value = "1) На 1 ЛИНИЮ" Or RefInt(5).value = "2) На 2 ЛИНИИ" Or RefInt(5).value = "3) На 3 ЛИНИИ" Then DataGridView1.Item(6, e0 + 1).Value = "Трубный блок"
                                                If RefInt(5).value = "6) Под дорогой 1 Линия" Or RefInt(5).value = "7) Под дорогой 2 Линии" Or RefInt(5).value = "8) Под дорогой 3 Линии" Then DataGridView1.Item(6, e0 + 1).Value = "Труба под дорогой"
                                                If RefInt(5).value = "4) С футляром d710" Then DataGridView1.Item(6, e0 + 1).Value = "Труба с футляром"
                                                DataGridView1.Item(8, e0 + 1).Value = Format(RefInt(0).value, "0.00").Replace(".", ",")
                                                DataGridView1.Item(9, e0 + 1).Value = RefObj(0).TextString
                                                DataGridView1.Item(9, e0 + 1).ToolTipText = "На трассе: " + DataGridView1.Item(9, e0 + 1).Value
                                                DataGridView1.Item(10, e0 + 1).Value = ""
                                                DataGridView1.Item(10, e0 + 1).ReadOnly = True

                                                DataGridView1.Item(11, e0 + 1).Value = ""
                                                DataGridView1.Item(11, e0 + 1).ReadOnly = True
                                                Dim Pointa(2) As Double
                                                Dim Pointb(2) As Double
                                                ' The start point is the block's insertion point,
                                                ' and the end point lies along property 1 at the
                                                ' length in property 0.
                                                Pointa(0) = RefDin(0)
                                                Pointa(1) = RefDin(1)
                                                Pointa(2) = 0
                                                Pointb(0) = Pointa(0) + RefInt(0).value * Math.Cos(RefInt(1).value)
                                                Pointb(1) = Pointa(1) + RefInt(0).value * Math.Sin(RefInt(1).value)
                                                Pointb(2) = 0
                                                DataGridView1.Item(12, e0 + 1).Value = Format(Pointa(0), "0.0000") + "; " + Format(Pointa(1), "0.0000")
                                                DataGridView1.Item(13, e0 + 1).Value = Format(Pointb(0), "0.0000") + "; " + Format(Pointb(1), "0.0000")
                                                DataGridView1.Item(14, e0 + 1).Value = RefObj(3).TextString.ToString().Replace("%%C", "Ø")
                                                DataGridView1.Item(14, e0 + 1).ToolTipText = "На трассе: " + DataGridView1.Item(14, e0 + 1).Value

                                                Try
                                                    Dim ProvTxt As String = ""

                                                    ' This is the nine-field pipe record, with the
                                                    ' second field, property 15 times 1000, rounded.
                                                    ProvTxt = RefInt(5).value & "^" & CStr(Math.Round(RefInt(15).value * 1000)) & "^" & CStr(Math.Round(RefInt(19).value * 1000)) & "^" & CStr(Math.Round(RefInt(21).value * 1000))
                                                    ProvTxt = ProvTxt & "^" & Format(RefInt(29).value, "0.00").Replace(".", ",") & "^" & RefObj(4).TextString + "^" & Format(RefInt(6).value, "0.00").Replace(".", ",") & "^" & RefObj(1).TextString

                                                    ProvTxt = ProvTxt & "^" & CStr(Math.Round((RefInt(23).value + RefInt(25).value) * 1000))

                                                    DataGridView1.Item(17, e0 + 1).Value = ProvTxt
                                                Catch ex As System.Exception

                                                End Try

                                                DataGridView1.Item(17, e0 + 1).ToolTipText = "На трассе: " + DataGridView1.Item(17, e0 + 1).Value
                                                DataGridView1.Item(15, e0 + 1).ReadOnly = True
                                                Dim Otv1 As String = ""
                                                Dim Otv2 As String = ""
                                                ' Attribute 6 is split at "#": the part after it
                                                ' goes to column 18, the part before it to column
                                                ' 24.
                                                Otv1 = RefObj(6).TextString
                                                Otv1 = Otv1.Remove(0, Otv1.IndexOf("#") + 1)
                                                If RefObj(6).TextString.ToString().Contains("#") Then Otv2 = RefObj(6).TextString.Substring(0, RefObj(6).TextString.IndexOf("#")) Else Otv2 = ""
                                                DataGridView1.Item(18, e0 + 1).Value = Otv1
                                                DataGridView1.Item(18, e0 + 1).ToolTipText = "На трассе: " + DataGridView1.Item(18, e0 + 1).Value
                                                DataGridView1.Item(24, e0 + 1).Value = Otv2
                                                DataGridView1.Item(24, e0 + 1).ToolTipText = "На трассе: " + DataGridView1.Item(24, e0 + 1).Value

                                                Try
                                                    ' Each "^" item of column 18 adds its part before
                                                    ' "*" to ComboBox2 if that name is not yet listed.
                                                    If DataGridView1.Item(18, e0 + 1).Value <> "" And DataGridView1.Item(18, e0 + 1).Value <> vbNullString Then
                                                        Dim vib2 As String() = DataGridView1.Item(18, e0 + 1).Value.ToString().Split("^")
                                                        For sdg As Integer = 0 To vib2.Length - 1
                                                            Dim vib22 As String() = vib2(sdg).Split("*")
                                                            If ComboBox2.Items.Contains(vib22(0)) = False Then
                                                                ComboBox2.Items.Add(vib22(0))
                                                            End If
                                                        Next
                                                    End If
                                                Catch ex As System.Exception

                                                End Try
                                                DataGridView1.Item(19, e0 + 1).Value = ""
                                                DataGridView1.Item(23, e0 + 1).Value = ""
                                                DataGridView1.Item(23, e0 + 1).ToolTipText = "На трассе: " + DataGridView1.Item(23, e0 + 1).Value
                                                For Each cell In DataGridView1.Rows(e0 + 1).Cells
                                                    cell.Style.BackColor = Color.FromArgb(192, 255, 255)
                                                Next

                                                ' f again counts the downward moves, so the
                                                ' selection afterwards lands on the new row.
                                                Dim f As Integer = 0

                                                Try
                                                    ' The current cell is put on the new row so that
                                                    ' SelectedCells.Item(0) names it when the move step
                                                    ' runs.
                                                    DataGridView1.CurrentCell = DataGridView1.Item(3, e0 + 1)
                                                    If e0 + 2 < DataGridView1.RowCount - 1 Then
                                                        For gg As Integer = e0 + 2 To DataGridView1.RowCount - 1

                                                            If DataGridView1.Item(6, gg).Value = "Кабельная линия" Or DataGridView1.Item(6, gg).Value = "Закрытый переход" Or DataGridView1.Item(6, gg).Value = "Муфта" Then Exit For

                                                            Dim itm(2) As Double
                                                            Dim fg() As String = DataGridView1.Item(12, gg).Value.ToString.Split(";")
                                                            itm(0) = fg(0)
                                                            itm(1) = fg(1)

                                                            ' A following row whose start point is closer to the
                                                            ' segment start than the new block makes the new row
                                                            ' move one place down.
                                                            Dim DKL As Double = Math.Sqrt((CDbl(nn(0)) - CDbl(itm(0))) * (CDbl(nn(0)) - CDbl(itm(0))) + (CDbl(nn(1)) - CDbl(itm(1))) * (CDbl(nn(1)) - CDbl(itm(1)))) 'Расстояние

                                                            If DP2 > DKL Then

                                                                Dim rowToMove As DataGridView = DataGridView1

                                                                Try

                                                                    ' The move removes the selected row and reinserts it
                                                                    ' one index lower. If that row is already last, the
                                                                    ' method returns at once, skipping Завершение.
                                                                    Dim count As Integer = rowToMove.Rows.Count
                                                                    Dim cur As Integer = rowToMove.SelectedCells.Item(0).OwningRow.Index
                                                                    Dim rowCount As Integer = 1
                                                                    If cur = count - 1 Then
                                                                        Exit Sub
                                                                    End If

                                                                    Dim curC As Integer = rowToMove.SelectedCells.Item(0).OwningColumn.Index
                                                                    Dim row As DataGridViewRow = rowToMove.Rows(cur)
                                                                    rowToMove.Rows.Remove(row)
                                                                    rowToMove.Rows.Insert(cur + rowCount, row)
                                                                    rowToMove.ClearSelection()
                                                                    rowToMove.Rows(cur + rowCount).Cells(curC).Selected = True
                                                                    rowToMove.CurrentCell = rowToMove.Rows(cur + rowCount).Cells(curC)
                                                                Catch
                                                                End Try
                                                                f += 1

                                                            End If

                                                        Next

                                                    End If

                                                Catch ex As System.Exception

                                                End Try
                                                ' The moved row becomes the selection, and the
                                                ' element leaves DataGridView4.
                                                DataGridView1.ClearSelection()
                                                DataGridView1.Rows(e0 + 1 + f).Selected = True
                                                DataGridView4.Rows.Remove(DataGridView4.Rows(DataGridView4.CurrentCell.RowIndex))
                                                DataGridView4.ClearSelection()
                                                PointsNear = 1

                                                Try
                                                    Dim stost As New ToastForm(rng.Next(2000, 2000), "Трубный блок успешно обновлён!!!") With {.Height = rng.Next(100, 100)}
                                                    stost.Show()
                                                Catch ex As System.Exception

                                                End Try
                                                ' The scan stops at the first segment that takes the
                                                ' block.
                                                Exit For
                                            End If

                                        End If

                                    Catch ex As System.Exception

                                    End Try
                                End If
                            End If
                        Next

                        ' No visible cable line or coupling row on the layer passed the distance
                        ' test, so the element stays in DataGridView4 and the user is told.
                        If PointsNear = 0 Then

                            Try
                                Dim stost As New ToastForm(rng.Next(2000, 2000), "Трубный блок не принадлежит трассе!!!") With {.Height = rng.Next(100, 100)}
                                stost.Show()
                            Catch
                            End Try

                        End If
                    End If

                Catch ex As System.Exception

                End Try

                ' After either placement rule, the bar is filled and hidden; Завершение repeats
                ' this and also resets the value.
                ToolStripProgressBar1.Value = ToolStripProgressBar1.Maximum
                ToolStripProgressBar1.Visible = False

            End If

        Catch ex As System.Exception

        End Try


        '***УДАЛИТЬ БЛОК************
        Try
            ' Column 20 deletes the element's block from the drawing and drops its row, after the
            ' same CAD checks and a confirmation.
            If e.ColumnIndex = 20 Then

                If Кабель_основная.progIDstr = "AutoCAD.Application" Then
                    Try
                        ' AutoCAD is attached to and made visible, exactly as for updating.
                        AcadApp = Marshal.GetActiveObject(Кабель_основная.progIDstr)
                        AcadApp.Visible = True
                    Catch
                        MsgBox("Не запущен AutoCAD!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                        GoTo Завершение
                    End Try
                    Try
                        ' A busy AutoCAD stops the deletion; an error from GetAcadState is
                        ' ignored.
                        If AcadApp.GetAcadState.IsQuiescent = False Then
                            MsgBox("AutoCAD занят!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                            GoTo Завершение
                        End If
                    Catch ex As System.Exception

                    End Try
                End If
                ' NanoCAD is only attached to, with no busy check.
                If Кабель_основная.progIDstr = "NanoCAD.Application" Then
                    Try
                        AcadApp = Marshal.GetActiveObject(Кабель_основная.progIDstr)
                    Catch
                        MsgBox("Не запущен NanoCAD!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                        GoTo Завершение
                    End Try
                End If

                Try
                    ' If the document cannot be activated, it is reported as closed, using the
                    ' name taken from the form caption.
                    Activdoc.Activate()
                Catch ex As System.Exception
                    MsgBox("Файл: " & Text.Replace("Редактор трассы для файла: ", "") & " - ЗАКРЫТ!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                    GoTo Завершение
                End Try


                Dim Message As String
                Dim Buttons As MsgBoxStyle
                Dim Caption As String
                Dim Response As MsgBoxResult
                Message = "Вы уверены, что хотите удалить элемент?"
                Buttons = MsgBoxStyle.YesNoCancel
                Caption = "Сообщение"
                ' Only a Yes answer reaches the deletion; the dialog cannot return Abort or
                ' Ignore.
                Response = MsgBox(Message, Buttons + vbQuestion + TopMostMsg, Caption)
                If Response = vbNo Or Response = vbCancel Or Response = vbAbort Or Response = vbIgnore Then

                    GoTo Завершение

                End If

                Dim PointActive As Object
                Try
                    Try
                        If Кабель_основная.progIDstr = "AutoCAD.Application" Then
                            Try
                                ' AutoCAD may have become busy while the dialog was open, so it is
                                ' checked once more before the drawing is touched.
                                If AcadApp.GetAcadState.IsQuiescent = False Then
                                    MsgBox("AutoCAD занят!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                                    GoTo Завершение
                                End If
                            Catch ex As System.Exception

                            End Try
                        End If

                        ' A handle that no longer resolves means the block is already gone, so
                        ' only the DataGridView4 row is removed.
                        PointActive = Activdoc.HandleToObject(DataGridView4.Item(0, DataGridView4.CurrentCell.RowIndex).Value)
                    Catch ex As System.Exception
                        DataGridView4.Rows.Remove(DataGridView4.Rows(DataGridView4.CurrentCell.RowIndex))
                        Try
                            Dim stost As New ToastForm(rng.Next(2000, 2000), "Элемент уже удален!!!") With {.Height = rng.Next(100, 100)}
                            stost.Show()
                        Catch
                        End Try
                        GoTo Завершение
                    End Try

                    ' The block is deleted first and the row is removed only afterwards. If Delete
                    ' throws, the row stays and the error text is shown.
                    PointActive.Delete()
                    DataGridView4.Rows.Remove(DataGridView4.Rows(DataGridView4.CurrentCell.RowIndex))
                Catch ex As System.Exception
                    MsgBox(ex.Message, MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                    GoTo Завершение
                End Try

                Try
                    Dim stost As New ToastForm(rng.Next(2000, 2000), "Элемент удален!!!") With {.Height = rng.Next(100, 100)}
                    stost.Show()
                Catch
                End Try

                ' AcadApp.Update refreshes the CAD application so the deletion becomes visible. It
                ' runs only when no step above jumped to Завершение.
                AcadApp.Update()

            End If
        Catch ex As System.Exception

        End Try

        Try
            ' Column 22 zooms the CAD view onto the element and selects it there, without changing
            ' either grid.
            If e.ColumnIndex = 22 Then

                If Кабель_основная.progIDstr = "AutoCAD.Application" Then
                    Try
                        AcadApp = Marshal.GetActiveObject(Кабель_основная.progIDstr)
                        AcadApp.Visible = True
                    Catch
                        MsgBox("Не запущен AutoCAD!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                        GoTo Завершение
                    End Try
                    Try
                        If AcadApp.GetAcadState.IsQuiescent = False Then
                            MsgBox("AutoCAD занят!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                            GoTo Завершение
                        End If
                    Catch ex As System.Exception

                    End Try
                End If
                If Кабель_основная.progIDstr = "NanoCAD.Application" Then
                    Try
                        AcadApp = Marshal.GetActiveObject(Кабель_основная.progIDstr)
                    Catch
                        MsgBox("Не запущен NanoCAD!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                        GoTo Завершение
                    End Try
                End If

                Try
                    Activdoc.Activate()
                Catch ex As System.Exception
                    MsgBox("Файл: " & Text.Replace("Редактор трассы для файла: ", "") & " - ЗАКРЫТ!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                    GoTo Завершение
                End Try

                Try
                    ' A negative row index, or no current cell at all (which throws into the Catch
                    ' below), gets the same request to pick a row first.
                    If DataGridView4.CurrentCell.RowIndex < 0 Then
                        MsgBox("Выдели строку с нужной опорой (фокус)!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                    Else
                        Dim PointActive, RefObj, RefInt, RefDin As Object
                        Dim PointDa(2) As Double
                        Dim PointDb(2) As Double
                        ' Here a handle that no longer resolves throws into the Catch below and
                        ' shows the pick-a-row message; unlike the other two actions, the row is
                        ' not removed.
                        PointActive = Activdoc.HandleToObject(DataGridView4.Item(0, DataGridView4.CurrentCell.RowIndex).Value)
                        RefObj = PointActive.GetAttributes
                        RefInt = PointActive.GetDynamicBlockProperties
                        RefDin = PointActive.Insertionpoint
                        ' The zoom window is a 60 by 60 square centred on the insertion point: for
                        ' (100, 50) the corners are (70, 20) and (130, 80).
                        PointDa(0) = RefDin(0) - 30
                        PointDa(1) = RefDin(1) - 30
                        PointDb(0) = PointDa(0) + 60
                        PointDb(1) = PointDa(1) + 60

                        ' ZoomWindow is called through the document's Application with the two
                        ' corner arrays, so the element ends up in the middle of the view.
                        Activdoc.Application.ZoomWindow(PointDa, PointDb)

                        Try
                            ' The update is best effort; a failure is ignored, and the selection
                            ' step still runs.
                            AcadApp.Update()
                        Catch ex As System.Exception

                        End Try

                        Try
                            ' The selection is made by sending the ".Выбрать" command followed by
                            ' an AutoLISP "(handent \"handle\")" expression, which returns the
                            ' entity for the block's handle. Each vbCr acts as Enter, and the
                            ' trailing ones close the selection and the command.
                            Dim selectionset As String = "(handent " & Chr(34) & PointActive.Handle & Chr(34) & ")" & vbCr
                            Activdoc.SendCommand(".Выбрать" & vbCr & selectionset & vbCr & vbCr)
                        Catch ex As System.Exception

                        End Try

                        Try
                            ' The CAD window is brought to the front through the first process
                            ' named "acad" or "nano". With no such process, indexing the empty
                            ' array throws, and the step is skipped silently.
                            Dim p As New Process()

                            If Кабель_основная.progIDstr = "AutoCAD.Application" Then

                                p = Process.GetProcessesByName("acad")(0)

                            End If
                            If Кабель_основная.progIDstr = "NanoCAD.Application" Then
                                p = Process.GetProcessesByName("nano")(0)
                            End If

                            SetForegroundWindow(p.MainWindowHandle)

                        Catch ex As System.Exception

                        End Try

                        Try
                            Dim stost As New ToastForm(rng.Next(2000, 2000), "Смотри в центре экрана!!!") With {.Height = rng.Next(100, 100)}
                            stost.Show()
                        Catch
                        End Try

                    End If

                Catch ex As System.Exception
                    MsgBox("Выдели строку с нужной опорой (фокус)!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")

                End Try

            End If

        Catch ex As System.Exception

        End Try

Завершение:
        ' Every path, including each early GoTo, ends here except the two Exit Sub cases in the
        ' ordering step. The bar is filled, hidden and reset to 0, and koff returns to 0.
        ToolStripProgressBar1.Value = ToolStripProgressBar1.Maximum
        ToolStripProgressBar1.Visible = False
        ToolStripProgressBar1.Value = 0
        koff = 0

    End Sub

End Class

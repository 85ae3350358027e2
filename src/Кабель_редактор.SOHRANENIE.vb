' Writes one edited row of the trace-editor grid back to its block in the open CAD drawing.
' SOHRANENIE first checks that the CAD application named by Кабель_основная.progIDstr is running
' (and, for AutoCAD, idle), activates Activdoc and asks the user to confirm. It then opens the
' block by the handle in column 0 and copies cells into its attributes (atrCol) and dynamic
' properties (dynCol) by fixed position. Column 6 chooses one of three branches by element type.
' Errors are collected in oshibka and a lost block in udalen. At the end these decide the cell
' tooltips, whether the row is removed and which toast is shown.
Imports System.Drawing.Imaging
Imports System.Drawing
Imports System.Data.SqlClient
Imports System.Data.SqlServerCe
Imports System.Data.OleDb
Imports System.Runtime.InteropServices
Partial Public Class Кабель_редактор
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Saves grid row i; i is only read here. koff is 1 from entry until the konec label. Each GoTo
    ''' konec path resets it to 0, so other code can see that a save is in progress. Exceptions
    ''' before the outer Try (for example from the first message box) skip that reset.
    ''' </summary>
    Public Sub SOHRANENIE(ByRef i As Integer)
        koff = 1
        Dim udalen As Integer = 0
        Dim oshibka As Boolean = False
        ' The running instance is fetched through COM by its ProgID. If none is registered, the
        ' user is told and nothing is written.
        If Кабель_основная.progIDstr = "AutoCAD.Application" Then
            Try
                AcadApp = Marshal.GetActiveObject(Кабель_основная.progIDstr)
                AcadApp.Visible = True
            Catch
                MsgBox("Не запущен AutoCAD!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo konec
            End Try
            Try
                ' A non-quiescent AutoCAD is busy with a command, so writing to its objects now
                ' would collide with it. If the state query itself throws, the error is swallowed
                ' and the save goes on.
                If AcadApp.GetAcadState.IsQuiescent = False Then
                    MsgBox("AutoCAD занят!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    GoTo konec
                End If
            Catch ex As Exception
            End Try
        End If
        ' For NanoCAD only the running instance is required; no busy check is made, here or later.
        If Кабель_основная.progIDstr = "NanoCAD.Application" Then
            Try
                AcadApp = Marshal.GetActiveObject(Кабель_основная.progIDstr)
            Catch
                MsgBox("Не запущен NanoCAD!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo konec
            End Try
        End If

        Try
            ' Activate fails when the drawing this form was opened for has been closed. The file
            ' name in the message is taken from the form title with its fixed prefix stripped.
            Activdoc.Activate()
        Catch ex As Exception
            MsgBox("Файл: " + Me.Text.Replace("Редактор трассы для файла: ", "") + " - ЗАКРЫТ!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
            GoTo konec
        End Try

        Dim Message, Title As String
        Message = "Вы уверены, что хотите сохранить" & Chr(13) & "изменения в элементе трассы???"    ' Задаем текст сообщения.
        Dim Style As MsgBoxStyle = MsgBoxStyle.YesNoCancel
        Title = "Сообщение"    ' Определяем заголовок.
        ' Выводим сообщение.
        Dim Response As MsgBoxResult = MsgBox(Message, Style + MsgBoxStyle.Question + TopMostMsg, Title)
        ' Only Yes continues; every other answer leaves through konec without touching the
        ' drawing.
        If Response = MsgBoxResult.No Or Response = MsgBoxResult.Cancel Or Response = MsgBoxResult.Abort Or Response = MsgBoxResult.Ignore Then    ' Определяем, какая кнопка была нажата.
            GoTo konec
        End If
        Try
            Dim ent
            ' Rows that are unchecked in column 1 or hidden are not written. Control falls
            ' straight to vihod, where nothing matches, so no toast is lost or shown except the
            ' saved one when no error was counted.
            If DataGridView1(1, i).Value = True And DataGridView1.Rows(i).Visible = True Then
                Try
                    If Кабель_основная.progIDstr = "AutoCAD.Application" Then
                        Try
                            ' The busy check is repeated because the confirmation dialog may have
                            ' been open long enough for AutoCAD to start a command.
                            If AcadApp.GetAcadState.IsQuiescent = False Then
                                MsgBox("AutoCAD занят!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                GoTo konec
                            End If
                        Catch ex As Exception
                        End Try
                    End If
                    ' Column 0 holds the entity handle. When HandleToObject fails, the block is
                    ' treated as deleted from the drawing. The black back colour is the marker
                    ' vihod uses to remove the row, and udalen selects the "deleted" toast.
                    ent = Activdoc.HandleToObject(DataGridView1(0, i).Value)
                Catch
                    DataGridView1(0, i).Style.BackColor = Color.Black
                    udalen = udalen + 1
                    GoTo vihod
                End Try
                ' Attributes and dynamic properties are addressed by position, so every index
                ' below depends on the property order of the block definition for that element
                ' type.
                Dim atrCol = ent.GetAttributes
                Dim dynCol = ent.GetDynamicBlockProperties
                ' Cable lines and couplings share the layer, label, layout and text writes; their
                ' differences are split out by further checks on column 6.
                If DataGridView1.Rows(i).Cells(6).Value = "Кабельная линия" Or DataGridView1.Rows(i).Cells(6).Value = "Муфта" Then
                    ' The label is columns 2 and 3 joined with no separator.
                    atrCol(0).TextString = DataGridView1.Rows(i).Cells(2).Value + DataGridView1.Rows(i).Cells(3).Value
                    Try
                        ' Setting a layer that does not exist throws. The layer is then created
                        ' with the color and lineweight of "Кабель_КЛ" and a Continuous linetype.
                        ' If "Кабель_КЛ" is absent, nothing is created, the second assignment
                        ' throws, a message is shown, and the entity keeps its old layer.
                        ent.Layer = DataGridView1.Rows(i).Cells(4).Value
                    Catch ex As Exception
                        Try
                            Dim lays = Activdoc.Layers
                            For j As Integer = 0 To lays.count - 1
                                If lays(j).Name = "Кабель_КЛ" Then
                                    Dim lay = Activdoc.Layers.Add(DataGridView1.Rows(i).Cells(4).Value)
                                    lay.TrueColor = lays(j).truecolor
                                    lay.Linetype = "Continuous"
                                    lay.Lineweight = lays(j).Lineweight
                                    Exit For
                                End If
                            Next
                            ent.Layer = DataGridView1.Rows(i).Cells(4).Value
                        Catch
                            oshibka = True
                            MsgBox("Не удалось назначить слой: " & DataGridView1.Rows(i).Cells(4).Value, MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                        End Try
                    End Try
                    If DataGridView1.Rows(i).Cells(6).Value = "Кабельная линия" Then
                        ' Example: column 24 "A" and column 18 "B" give "A#B"; for a coupling,
                        ' column 25 "C" is added, giving "A^C#B".
                        atrCol(5).TextString = DataGridView1.Rows(i).Cells(24).Value + "#" + DataGridView1.Rows(i).Cells(18).Value
                    Else
                        atrCol(20).TextString = DataGridView1.Rows(i).Cells(24).Value + "^" + DataGridView1.Rows(i).Cells(25).Value + "#" + DataGridView1.Rows(i).Cells(18).Value
                    End If
                    Try
                        ' Column 17 packs the layout as caret-separated fields. Field 0 is the
                        ' layout name and is written as-is to dynCol(8); the fields that are read
                        ' depend on that name. A string with too few fields throws
                        ' IndexOutOfRange, which is caught below. Properties already set stay set,
                        ' and oshibka is raised.
                        Dim stra As String() = DataGridView1.Rows(i).Cells(17).Value.ToString.Split("^")
                        dynCol(8).value = stra(0)
                        If stra(0) = "1) 1 Линия" Or stra(0) = "2) 1 Линия с ВОЛС" Then
                            ' Flag fields map exactly "0" to 0 and any other text, including an
                            ' empty field, to 1.
                            If stra(7) = "0" Then
                                dynCol(15).value = CShort(0)
                            Else
                                dynCol(15).value = CShort(1)
                            End If
                            ' The dot is turned into a comma before CDbl, which parses by the
                            ' current culture. "1.5" becomes "1,5" and reads as 1.5 only where the
                            ' comma is the decimal separator.
                            dynCol(13).value = CDbl(stra(4).Replace(".", ","))
                        End If
                        If stra(0) = "3) 2 Линии" Or stra(0) = "4) 2 Линии с ВОЛС (2 шт.)" Or stra(0) = "5) 2 Линии с ВОЛС (1 шт.в)" Or stra(0) = "6) 2 Линии с ВОЛС (1 шт.н)" Then
                            ' The two-line and three-line layouts both use fields 1 to 3, 5, 6 and
                            ' 8. The three-line case also writes field 4 to dynCol(13) and field 7
                            ' to dynCol(15), as the one-line case does.
                            dynCol(24).value = CDbl(stra(1))
                            dynCol(26).value = CDbl(stra(2))
                            dynCol(32).value = CDbl(stra(3).Replace(".", ","))
                            dynCol(38).value = CDbl(stra(5).Replace(".", ","))
                            If stra(6) = "0" Then
                                dynCol(40).value = CShort(0)
                            Else
                                dynCol(40).value = CShort(1)
                            End If
                            If stra(8) = "0" Then
                                dynCol(41).value = CShort(0)
                            Else
                                dynCol(41).value = CShort(1)
                            End If
                        End If
                        If stra(0) = "7) 3 Линии" Or stra(0) = "8) 3 Линии с ВОЛС" Or stra(0) = "9) 3 Линии с ВОЛС (1 шт. в)" Or stra(0) = "10) 3 Линии с ВОЛС (1 шт. ср)" Or stra(0) = "11) 3 Линии с ВОЛС (1 шт. н)" Or stra(0) = "12) 3 Линии с ВОЛС (2 шт.нет в)" Or stra(0) = "13) 3 Линии с ВОЛС (2 шт.нет ср)" Or stra(0) = "14) 3 Линии с ВОЛС (2 шт.нет н)" Then
                            dynCol(24).value = CDbl(stra(1))
                            dynCol(26).value = CDbl(stra(2))
                            dynCol(32).value = CDbl(stra(3).Replace(".", ","))
                            dynCol(13).value = CDbl(stra(4).Replace(".", ","))
                            dynCol(38).value = CDbl(stra(5).Replace(".", ","))
                            If stra(6) = "0" Then
                                dynCol(40).value = CShort(0)
                            Else
                                dynCol(40).value = CShort(1)
                            End If
                            If stra(7) = "0" Then
                                dynCol(15).value = CShort(0)
                            Else
                                dynCol(15).value = CShort(1)
                            End If
                            If stra(8) = "0" Then
                                dynCol(41).value = CShort(0)
                            Else
                                dynCol(41).value = CShort(1)
                            End If
                        End If
                    Catch ex As Exception
                        oshibka = True
                        MsgBox("Не все параметры элемента трассы записаны: " & ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    End Try
                    ' Columns 9, 10 and 11 go to attributes 1, 3 and 4 for both cable lines and
                    ' couplings. These writes sit outside any inner Try, so a failure here ends
                    ' the whole save at the outer Catch.
                    atrCol(1).TextString = DataGridView1.Rows(i).Cells(9).Value
                    atrCol(3).TextString = DataGridView1.Rows(i).Cells(10).Value
                    atrCol(4).TextString = DataGridView1.Rows(i).Cells(11).Value
                    If DataGridView1.Rows(i).Cells(6).Value = "Муфта" Then
                        atrCol(5).TextString = DataGridView1.Rows(i).Cells(14).Value
                        If DataGridView1.Rows(i).Cells(15).Value = True Then
                            dynCol(58).value = "С колодцем"
                        Else
                            dynCol(58).value = "Без колодца"
                        End If
                        Try
                            ' Column 23 must hold at least 12 caret-separated parts for attributes
                            ' 6 to 17. With fewer parts, the earlier attributes are written,
                            ' oshibka is set and no message is shown.
                            Dim str As String() = DataGridView1.Rows(i).Cells(23).Value.ToString.Split("^")
                            atrCol(6).TextString = str(0)
                            atrCol(7).TextString = str(1)
                            atrCol(8).TextString = str(2)
                            atrCol(9).TextString = str(3)
                            atrCol(10).TextString = str(4)
                            atrCol(11).TextString = str(5)
                            atrCol(12).TextString = str(6)
                            atrCol(13).TextString = str(7)
                            atrCol(14).TextString = str(8)
                            atrCol(15).TextString = str(9)
                            atrCol(16).TextString = str(10)
                            atrCol(17).TextString = str(11)
                        Catch ex As Exception
                            oshibka = True
                        End Try
                        Try
                            ' The first semicolon-separated numbers of columns 13 and 12 are
                            ' compared. Example: column 12 "5;…" and column 13 "7;…" give 7 ≥ 5,
                            ' so dynCol(76) is 0; column 13 "3;…" would give 1.
                            Dim stra As String() = DataGridView1(12, i).Value.ToString.Split(";")
                            Dim strn As String() = DataGridView1(13, i).Value.ToString.Split(";")
                            If CDbl(strn(0)) >= CDbl(stra(0)) Then
                                dynCol(76).value = CShort(0)
                            Else
                                dynCol(76).value = CShort(1)
                            End If
                        Catch ex As Exception
                            oshibka = True
                        End Try
                    End If
                    Try
                        ' Focus moves to the label cell of the saved row. Its colour marks the
                        ' element type, the same way for each save, whether or not errors
                        ' occurred.
                        DataGridView1.CurrentCell = DataGridView1(3, i)
                        If DataGridView1(6, i).Value = "Муфта" Then
                            DataGridView1(3, i).Style.BackColor = Color.Red
                            DataGridView1(3, i).Style.ForeColor = Color.White
                        End If
                        If DataGridView1(6, i).Value = "Кабельная линия" Then
                            DataGridView1(3, i).Style.BackColor = Color.FromArgb(255, 192, 192)
                        End If
                    Catch ex As Exception
                    End Try
                    Try
                        ' When every write above succeeded, the tooltips record the value now on
                        ' the route, so the row reads as matching the drawing.
                        If Not oshibka Then
                        DataGridView1(2, i).ToolTipText = "На трассе: " + DataGridView1(2, i).Value
                        DataGridView1(3, i).ToolTipText = "На трассе: " + DataGridView1(3, i).Value
                        DataGridView1(4, i).ToolTipText = "На трассе: " + DataGridView1(4, i).Value
                        DataGridView1(5, i).ToolTipText = "Соответствует!!!"
                        DataGridView1(7, i).ToolTipText = "Соответствует!!!"
                        DataGridView1(9, i).ToolTipText = "На трассе: " + DataGridView1(9, i).Value
                        DataGridView1(10, i).ToolTipText = "На трассе: " + DataGridView1(10, i).Value
                        DataGridView1(11, i).ToolTipText = "На трассе: " + DataGridView1(11, i).Value
                        DataGridView1(14, i).ToolTipText = "На трассе: " + DataGridView1(14, i).Value
                        DataGridView1(17, i).ToolTipText = "На трассе: " + DataGridView1(17, i).Value
                        DataGridView1(18, i).ToolTipText = "На трассе: " + DataGridView1(18, i).Value
                        DataGridView1(24, i).ToolTipText = "На трассе: " + DataGridView1(24, i).Value
                        DataGridView1(25, i).ToolTipText = "На трассе: " + DataGridView1(25, i).Value
                        If DataGridView1(15, i).Value = True Then
                            DataGridView1(15, i).ToolTipText = "На трассе: C колодцем"
                        Else
                            DataGridView1(15, i).ToolTipText = "На трассе: Без колодца"
                        End If
                        DataGridView1(23, i).ToolTipText = "На трассе: " + DataGridView1(23, i).Value
                        End If
                    Catch ex As Exception
                    End Try
                    Try
                        ' Update makes the CAD application redraw the block with the new values. A
                        ' failure is ignored because the data is already written.
                        ent.Update()
                    Catch ex As Exception
                    End Try
                End If
                ' Closed crossings set the label, layer and name/number field like cable lines.
                ' Their layout lives in dynCol(13), and their text widths feed dynCol(60) and
                ' dynCol(62).
                If DataGridView1.Rows(i).Cells(6).Value = "Закрытый переход" Then
                    atrCol(0).TextString = DataGridView1.Rows(i).Cells(2).Value + DataGridView1.Rows(i).Cells(3).Value
                    Try
                        ent.Layer = DataGridView1.Rows(i).Cells(4).Value
                    Catch ex As Exception
                        Try
                            Dim lays = Activdoc.Layers
                            For j As Integer = 0 To lays.count - 1
                                If lays(j).Name = "Кабель_КЛ" Then
                                    Dim lay = Activdoc.Layers.Add(DataGridView1.Rows(i).Cells(4).Value)
                                    lay.TrueColor = lays(j).truecolor
                                    lay.Linetype = "Continuous"
                                    lay.Lineweight = lays(j).Lineweight
                                    Exit For
                                End If
                            Next
                            ent.Layer = DataGridView1.Rows(i).Cells(4).Value
                        Catch
                            oshibka = True
                            MsgBox("Не удалось назначить слой: " & DataGridView1.Rows(i).Cells(4).Value, MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                        End Try
                    End Try
                    atrCol(7).TextString = DataGridView1.Rows(i).Cells(24).Value + "#" + DataGridView1.Rows(i).Cells(18).Value
                    Try
                        Dim stra As String() = DataGridView1.Rows(i).Cells(17).Value.ToString.Split("^")
                        dynCol(13).value = stra(0)
                        If stra(0) = "1) ГНБ 1 прокол" Or stra(0) = "4) ГШБ 1 прокол" Then
                            ' Length fields are divided by 1000 without dot-to-comma replacement.
                            ' Example: "1500" gives 1.5.
                            dynCol(28).value = CDbl(stra(4)) / 1000
                        End If
                        If stra(0) = "2) ГНБ 2 прокола" Or stra(0) = "5) ГШБ 2 прокола" Then
                            dynCol(32).value = CDbl(stra(1))
                            dynCol(34).value = CDbl(stra(2))
                            dynCol(26).value = CDbl(stra(3)) / 1000
                            dynCol(30).value = CDbl(stra(5)) / 1000
                        End If
                        If stra(0) = "3) ГНБ 3 прокола" Or stra(0) = "6) ГШБ 3 прокола" Then
                            dynCol(32).value = CDbl(stra(1))
                            dynCol(34).value = CDbl(stra(2))
                            dynCol(26).value = CDbl(stra(3)) / 1000
                            dynCol(28).value = CDbl(stra(4)) / 1000
                            dynCol(30).value = CDbl(stra(5)) / 1000
                        End If
                        Try
                            DataGridView1(3, i).Style.BackColor = Color.Blue
                            DataGridView1(3, i).Style.ForeColor = Color.White
                        Catch ex As Exception
                        End Try
                    Catch ex As Exception
                        oshibka = True
                        MsgBox("Не все параметры элемента трассы записаны: " & ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    End Try
                    atrCol(1).TextString = DataGridView1.Rows(i).Cells(9).Value
                    atrCol(3).TextString = DataGridView1.Rows(i).Cells(10).Value
                    atrCol(4).TextString = DataGridView1.Rows(i).Cells(11).Value
                    Try
                        Dim str As String = ""
                        ' The layout name is read back from the block, so a name the block
                        ' rejected changes which branch runs. The curved layout puts column 14
                        ' into attribute 5 as multi-line text, with new lines replaced by \P
                        ' paragraph breaks. str is then cut at the first \P. If there is none,
                        ' IndexOf returns -1 and Substring throws, but attribute 5 is already set.
                        If dynCol(13).value <> "7) Кривое ГНБ" Then
                            atrCol(6).TextString = DataGridView1.Rows(i).Cells(14).Value
                            str = DataGridView1.Rows(i).Cells(14).Value
                        Else
                            atrCol(5).TextString = DataGridView1.Rows(i).Cells(14).Value.ToString.Replace(vbNewLine, "\P")
                            str = atrCol(5).TextString.ToString.Replace("\W0.8000;", "")
                            str = str.Substring(0, str.IndexOf("\P"))
                        End If
                    Catch ex As Exception
                    End Try
                    ' The block's rotation parameter is set to 0 before measuring, so the X
                    ' distances below are taken along the text. The saved angle is put back after
                    ' the measuring block, even if it throws.
                    Dim ugol As Double = 0
                    Try
                        ugol = dynCol(14).value
                        dynCol(14).value = 0.0
                    Catch ex As Exception
                    End Try
                    Try
                        ' All measured attributes get the text height from Кабель_основная.RAZgnb,
                        ' so the widths taken next reflect that height.
                        atrCol(5).Height = CDbl(Кабель_основная.RAZgnb)
                        atrCol(6).Height = CDbl(Кабель_основная.RAZgnb)
                        atrCol(8).Height = CDbl(Кабель_основная.RAZgnb)
                        atrCol(9).Height = CDbl(Кабель_основная.RAZgnb)
                        atrCol(10).Height = CDbl(Кабель_основная.RAZgnb)
                    Catch ex As Exception
                    End Try
                    Try
                        If dynCol(13).value = "1) ГНБ 1 прокол" Or dynCol(13).value = "4) ГШБ 1 прокол" Then
                            ' Each width is the X distance between an attribute's insertion and
                            ' alignment points. The larger of the two is doubled into dynCol(60),
                            ' and dynCol(62) gets half of that. Example: a = 12.5 and y = 9 give
                            ' 25 and 12.5. The second attribute (8, 9 or 10) follows the number of
                            ' bores.
                            Dim a As Double = Math.Abs(atrCol(6).InsertionPoint(0) - atrCol(6).TextAlignmentPoint(0))
                            Dim y As Double = Math.Abs(atrCol(8).InsertionPoint(0) - atrCol(8).TextAlignmentPoint(0))
                            If a > y Then
                                dynCol(60).value = CDbl(a * 2.0)
                                dynCol(62).value = dynCol(60).value / 2
                            Else
                                dynCol(60).value = CDbl(y * 2.0)
                                dynCol(62).value = dynCol(60).value / 2
                            End If
                        End If
                        If dynCol(13).value = "2) ГНБ 2 прокола" Or dynCol(13).value = "5) ГШБ 2 прокола" Then
                            Dim a As Double = Math.Abs(atrCol(6).InsertionPoint(0) - atrCol(6).TextAlignmentPoint(0))
                            Dim y As Double = Math.Abs(atrCol(9).InsertionPoint(0) - atrCol(9).TextAlignmentPoint(0))
                            If a > y Then
                                dynCol(60).value = CDbl(a * 2.0)
                                dynCol(62).value = dynCol(60).value / 2
                            Else
                                dynCol(60).value = CDbl(y * 2.0)
                                dynCol(62).value = dynCol(60).value / 2
                            End If
                        End If
                        If dynCol(13).value = "3) ГНБ 3 прокола" Or dynCol(13).value = "6) ГШБ 3 прокола" Then
                            Dim a As Double = Math.Abs(atrCol(6).InsertionPoint(0) - atrCol(6).TextAlignmentPoint(0))
                            Dim y As Double = Math.Abs(atrCol(10).InsertionPoint(0) - atrCol(10).TextAlignmentPoint(0))
                            If a > y Then
                                dynCol(60).value = CDbl(a * 2.0)
                                dynCol(62).value = dynCol(60).value / 2
                            Else
                                dynCol(60).value = CDbl(y * 2.0)
                                dynCol(62).value = dynCol(60).value / 2
                            End If
                        End If
                        ' The curved layout measures only attribute 6.
                        If dynCol(13).value = "7) Кривое ГНБ" Then
                            Dim a As Double = Math.Abs(atrCol(6).InsertionPoint(0) - atrCol(6).TextAlignmentPoint(0))
                            dynCol(60).value = CDbl(a * 2.0)
                            dynCol(62).value = dynCol(60).value / 2
                        End If
                    Catch ex As Exception
                    End Try
                    Try
                        ' Restores the rotation saved before measuring. If reading it failed, ugol
                        ' is still 0 and the block ends up unrotated.
                        dynCol(14).value = ugol
                    Catch ex As Exception
                    End Try
                    Try
                        If Not oshibka Then
                        ' Closed crossings set fewer tooltips than cable lines; columns 15, 23 and
                        ' 25 are left as they were.
                        DataGridView1(2, i).ToolTipText = "На трассе: " + DataGridView1(2, i).Value
                        DataGridView1(3, i).ToolTipText = "На трассе: " + DataGridView1(3, i).Value
                        DataGridView1(4, i).ToolTipText = "На трассе: " + DataGridView1(4, i).Value
                        DataGridView1(5, i).ToolTipText = "Соответствует!!!"
                        DataGridView1(7, i).ToolTipText = "Соответствует!!!"
                        DataGridView1(9, i).ToolTipText = "На трассе: " + DataGridView1(9, i).Value
                        DataGridView1(10, i).ToolTipText = "На трассе: " + DataGridView1(10, i).Value
                        DataGridView1(11, i).ToolTipText = "На трассе: " + DataGridView1(11, i).Value
                        DataGridView1(14, i).ToolTipText = "На трассе: " + DataGridView1(14, i).Value
                        DataGridView1(17, i).ToolTipText = "На трассе: " + DataGridView1(17, i).Value
                        DataGridView1(18, i).ToolTipText = "На трассе: " + DataGridView1(18, i).Value
                        DataGridView1(24, i).ToolTipText = "На трассе: " + DataGridView1(24, i).Value
                        End If
                    Catch ex As Exception
                    End Try
                    Try
                        ent.Update()
                    Catch ex As Exception
                    End Try
                End If
                ' Three pipe element types share one block layout: the layout name goes to
                ' dynCol(5), and widths go to dynCol(27) and dynCol(33).
                If DataGridView1.Rows(i).Cells(6).Value = "Трубный блок" Or DataGridView1.Rows(i).Cells(6).Value = "Труба под дорогой" Or DataGridView1.Rows(i).Cells(6).Value = "Труба с футляром" Then
                    Try
                        ent.Layer = DataGridView1.Rows(i).Cells(4).Value
                    Catch ex As Exception
                        Try
                            Dim lays = Activdoc.Layers
                            For j As Integer = 0 To lays.count - 1
                                If lays(j).Name = "Кабель_КЛ" Then
                                    Dim lay = Activdoc.Layers.Add(DataGridView1.Rows(i).Cells(4).Value)
                                    lay.TrueColor = lays(j).truecolor
                                    lay.Linetype = "Continuous"
                                    lay.Lineweight = lays(j).Lineweight
                                    Exit For
                                End If
                            Next
                            ent.Layer = DataGridView1.Rows(i).Cells(4).Value
                        Catch
                            oshibka = True
                            MsgBox("Не удалось назначить слой: " & DataGridView1.Rows(i).Cells(4).Value, MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                        End Try
                    End Try
                    atrCol(6).TextString = DataGridView1.Rows(i).Cells(24).Value + "#" + DataGridView1.Rows(i).Cells(18).Value
                    Try
                        Dim stra As String() = DataGridView1.Rows(i).Cells(17).Value.ToString.Split("^")
                        dynCol(5).value = stra(0)
                        If stra(0) = "1) На 1 ЛИНИЮ" Or stra(0) = "6) Под дорогой 1 Линия" Then
                            ' Sizes in column 17 are divided by 1000. Example: "2) На 2
                            ' ЛИНИИ^300^400^250" gives dynCol(15) 0.3, dynCol(17) 0.3 + 0.4 = 0.7,
                            ' dynCol(19) 0.4 and dynCol(21) 0.25. The three-line case sums fields
                            ' 1 and 3 instead.
                            dynCol(15).value = CDbl(stra(1)) / 1000
                            dynCol(17).value = CDbl(stra(1)) / 1000
                        End If
                        If stra(0) = "2) На 2 ЛИНИИ" Or stra(0) = "7) Под дорогой 2 Линии" Then
                            dynCol(15).value = CDbl(stra(1)) / 1000
                            dynCol(17).value = (CDbl(stra(1)) / 1000) + (CDbl(stra(2)) / 1000)
                            dynCol(19).value = CDbl(stra(2)) / 1000
                            dynCol(21).value = CDbl(stra(3)) / 1000
                        End If
                        If stra(0) = "3) На 3 ЛИНИИ" Or stra(0) = "8) Под дорогой 3 Линии" Then
                            dynCol(15).value = CDbl(stra(1)) / 1000
                            dynCol(17).value = (CDbl(stra(1)) / 1000) + (CDbl(stra(3)) / 1000)
                            dynCol(19).value = CDbl(stra(2)) / 1000
                            dynCol(21).value = CDbl(stra(3)) / 1000
                        End If
                        ' Under-road layouts also need field 5 of column 17 in attribute 4, so
                        ' that string must have at least 6 fields.
                        If stra(0) = "6) Под дорогой 1 Линия" Or stra(0) = "7) Под дорогой 2 Линии" Or stra(0) = "8) Под дорогой 3 Линии" Then
                            atrCol(4).TextString = stra(5)
                        End If
                        If stra(0) = "4) С футляром d710" Then
                            dynCol(15).value = CDbl(stra(1)) / 1000
                            dynCol(17).value = CDbl(stra(1)) / 1000
                            atrCol(1).TextString = stra(7)
                            ' Field 8 is divided by 2000, which gives half its value over 1000.
                            ' Example: "710" gives 0.355 in both dynCol(23) and dynCol(25).
                            dynCol(23).value = CDbl(stra(8)) / 2000
                            dynCol(25).value = CDbl(stra(8)) / 2000
                        End If
                    Catch ex As Exception
                        oshibka = True
                        MsgBox("Не все параметры элемента трассы записаны: " & ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    End Try
                    Try
                        Dim h = ent
                        Dim commando As String = "_UPDATEFIELD "
                        ' The command line gets "_UPDATEFIELD (handent "<handle>")" followed by
                        ' two carriage returns. The AutoLISP handent call selects this entity, and
                        ' the extra return closes the selection so the fields in the block are
                        ' recalculated.
                        Dim param As String = "(handent " + Chr(34) + h.Handle + Chr(34) + ")"
                        commando = commando + param + Chr(13)
                        Activdoc.SendCommand(commando + Chr(13))
                    Catch ex As Exception
                    End Try
                    Try
                        Dim ugol As Double = 0
                        Try
                            ' For pipes the rotation property is dynCol(13). It is zeroed for
                            ' measuring and restored at the end of this block, as in the
                            ' closed-crossing branch.
                            ugol = dynCol(13).value
                            dynCol(13).value = 0.0
                        Catch ex As Exception
                        End Try
                        ' "Ø" is replaced by the %%C control code so the CAD text shows the
                        ' diameter sign.
                        atrCol(3).TextString = DataGridView1.Rows(i).Cells(14).Value.ToString.Replace("Ø", "%%C")
                        Try
                            If dynCol(5).value <> "4) С футляром d710" Then
                                Dim a As Double = Math.Abs(atrCol(3).InsertionPoint(0) - atrCol(3).TextAlignmentPoint(0))
                                Dim y As Double = 0.0
                                ' The second attribute is measured only under AutoCAD; under
                                ' NanoCAD y stays 0, so the width comes from attribute 3 alone.
                                ' The d710 layout measures attribute 7 instead of attribute 5.
                                If Кабель_основная.progIDstr = "AutoCAD.Application" Then
                                    y = Math.Abs(atrCol(5).InsertionPoint(0) - atrCol(5).TextAlignmentPoint(0))
                                End If
                                If a > y Then
                                    dynCol(27).value = CDbl(a * 2.0)
                                    dynCol(33).value = dynCol(27).value / 2
                                Else
                                    dynCol(27).value = CDbl(y * 2.0)
                                    dynCol(33).value = dynCol(27).value / 2
                                End If
                            Else
                                Dim a As Double = Math.Abs(atrCol(3).InsertionPoint(0) - atrCol(3).TextAlignmentPoint(0))
                                Dim y As Double = 0.0
                                If Кабель_основная.progIDstr = "AutoCAD.Application" Then
                                    y = Math.Abs(atrCol(7).InsertionPoint(0) - atrCol(7).TextAlignmentPoint(0))
                                End If
                                If a > y Then
                                    dynCol(27).value = CDbl(a * 2.0)
                                    dynCol(33).value = dynCol(27).value / 2
                                Else
                                    dynCol(27).value = CDbl(y * 2.0)
                                    dynCol(33).value = dynCol(27).value / 2
                                End If
                            End If
                        Catch
                        End Try
                        Try
                            dynCol(13).value = ugol
                        Catch
                        End Try
                    Catch
                    End Try
                    Try
                        DataGridView1(3, i).Style.BackColor = Color.FromArgb(192, 255, 255)
                        DataGridView1(3, i).Style.ForeColor = Color.White
                    Catch ex As Exception
                    End Try
                    Try
                        If Not oshibka Then
                        ' Pipe rows record only the columns this branch writes.
                        DataGridView1(4, i).ToolTipText = "На трассе: " + DataGridView1(4, i).Value
                        DataGridView1(5, i).ToolTipText = "Соответствует!!!"
                        DataGridView1(7, i).ToolTipText = "Соответствует!!!"
                        DataGridView1(14, i).ToolTipText = "На трассе: " + DataGridView1(14, i).Value
                        DataGridView1(17, i).ToolTipText = "На трассе: " + DataGridView1(17, i).Value
                        DataGridView1(18, i).ToolTipText = "На трассе: " + DataGridView1(18, i).Value
                        DataGridView1(24, i).ToolTipText = "На трассе: " + DataGridView1(24, i).Value
                        End If
                    Catch ex As Exception
                    End Try
                    Try
                        ent.Update()
                    Catch ex As Exception
                    End Try
                End If
            End If
vihod:
            Try
                If DataGridView1(1, i).Value = True And DataGridView1.Rows(i).Visible = True Then
                    If DataGridView1(0, i).Style.BackColor = Color.Black Then
                        DataGridView1.Rows.Remove(DataGridView1.Rows(i))
                    End If
                End If
            Catch ex As Exception
            End Try
            ' The "saved" toast needs no lost block and no recorded error. A lost block gives the
            ' "deleted" toast. Errors without a lost block show no toast, since most of them
            ' already raised a message box.
            If udalen = 0 And Not oshibka Then
                Try
                    ' rng.Next with equal bounds returns that bound, so the toast always gets 2000
                    ' and height 100.
                    Dim toast1 As ToastForm = New ToastForm(rng.Next(2000, 2000), "Элемент трассы сохранен!!!")
                    toast1.Height = rng.Next(100, 100)
                    toast1.Show()
                Catch ex As Exception
                End Try
            ElseIf udalen <> 0 Then
                Try
                    Dim toast1 As ToastForm = New ToastForm(rng.Next(2000, 2000), "Элемент трассы удален из файла!!!")
                    toast1.Height = rng.Next(100, 100)
                    toast1.Show()
                Catch ex As Exception
                End Try
            End If
        Catch ex As Exception
            ' Catches failures outside the inner Try blocks, such as a missing attribute index in
            ' the label writes. The remaining steps, including row removal and the toast, are
            ' skipped.
            MsgBox("Ошибка сохранения элемента трассы: " & ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
        End Try
konec:
        koff = 0
    End Sub
End Class

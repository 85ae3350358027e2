' Lays out numbered intermediate-point blocks along a polyline that the user picks in the
' connected CAD drawing, and lists them in DataGridView1. The click handler first confirms the
' action and removes the previous layout, using block handles kept in the grid's cell tags. It
' then has the CAD host run MEASURE on the polyline at the chosen spacing and collects the
' generated points. The points are ordered from the end nearest the pick and replaced with blocks
' on a dedicated layer. Every early exit jumps to the Zak label, which hides and resets the
' progress bar.
Imports System
Imports System.Data
Imports System.Data.SqlServerCe
Imports System.Windows.Forms
Imports System.Drawing.Printing
Imports System.Management
Imports System.Runtime.InteropServices
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports Newtonsoft.Json.Schema
Imports System.Data.SqlClient
Imports System.Data.SQLite
Imports System.Net.Mail
Imports System.Security.Cryptography

Partial Public Class Освещение
    Inherits Form

    ''' <summary>
    ''' Runs as one long sequence against the active drawing held in Activdoc; most CAD calls sit in
    ''' their own Try blocks, so a failing step is skipped and the sequence continues.
    ''' </summary>
    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        Try
            Dim myString As String = "Вы уверены, что хотите РАССТАВИТЬ промежуточные точки по полилинии???"
            Dim myTitle As String
            Dim myStyle As MsgBoxStyle
            Dim myResponse As MsgBoxResult
            myStyle = MsgBoxStyle.YesNoCancel
            myTitle = "Сообщение"
            ' Объявляем переменную myResponse.
            ' Устанавливаем тип диалогового окна.
            ' Задаём заголовок.
            ' Отображаем сообщение.
            myResponse = MsgBox(myString, myStyle + MsgBoxStyle.Question + TopMostMsg, myTitle)
            ' Only Yes continues; Cancel, No and any other result go straight to Zak.
            If myResponse = vbCancel Or myResponse = vbAbort Or myResponse = vbIgnore Or myResponse = vbNo Then ' Выполняем действие.
                GoTo Zak
            End If

            ' The interval text is later used as a number; an empty value or "0" is rejected here,
            ' while other non-numeric text fails at the later conversion and reaches the outer
            ' handler.
            If ToolStripTextBox1.Text = "" Or ToolStripTextBox1.Text = "0" Then
                MsgBox("Не заполнен интервал между промежуточными точками!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo Zak
            End If

            ' The points of an earlier layout go with their rows.
            For Each r As DataGridViewRow In DataGridView1.Rows
                Try
                    ' Each grid row's column-1 tag holds the handle of a block inserted by an
                    ' earlier run; a handle that no longer resolves throws and is skipped, so
                    ' blocks already deleted by hand don't stop the clearing.
                    Activdoc.HandleToObject(r.Cells(1).Tag).Delete()
                Catch ex As Exception
                End Try
            Next
            DataGridView1.RowCount = 0
            Dim Nomer As Integer = 0
            ' A Nomer of 1 coming back from FunCAD ends the command.
            Form1.FunCAD(Nomer, AcadApp, Activdoc)
            If Nomer = 1 Then
                GoTo Zak
            End If
            ' For this host, any current selection is cleared before the user picks the polyline.
            If Form1.progIDstr = "NanoCAD.Application" Then
                Try
                    Activdoc.SendCommand("UnSelectAll" & vbCr) 'исправляем
                Catch ex As Exception
                End Try
            End If

            Form1.FunActiv()

            Try
                MsgBox("Выберите полилинию в файле!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
            Catch ex As Exception
            End Try

            Dim Razmetka As Object
            Razmetka = New Object
            Dim PointZ As Double() = New Double(2) {}
            Dim PointPrav As Double() = New Double(2) {}
            Dim pt1 As Double() = New Double(2) {}
            Dim pt2 As Double() = New Double(2) {}

            Try
                If Form1.progIDstr = "AutoCAD.Application" Then
                    Dim result1 As Object = Nothing
                    ' GetEntity returns the picked entity and the pick point; the three progID
                    ' branches differ only in which variable receives which output, and in each
                    ' PointZ ends up as the pick point.
                    Activdoc.Utility.GetEntity(Razmetka, result1, "Выберите полилинию!")
                    PointZ = CType(result1, Double())
                End If

                If Form1.progIDstr = "NanoCAD.Application" Then
                    Try
                        Activdoc.SendCommand("UnSelectAll" & vbCr)
                    Catch ex As Exception
                    End Try

                    Dim resObrabotka3 As Object = Nothing
                    PointZ = Nothing

                    Activdoc.Utility.GetEntity(resObrabotka3, PointZ, "Выберите полилинию!")
                    Razmetka = resObrabotka3

                End If

                If Form1.progIDstr = "BricscadApp.AcadApplication" Then
                    Dim result As Object = Nothing
                    Activdoc.Utility.GetEntity(Razmetka, result, "Выберите полилинию!")
                    PointZ = result
                End If
            Catch ex As Exception
                ' A cancelled or failed pick throws; a toast is shown and the command ends.
                ' Random.Next(2000, 2000) returns 2000, because the lower bound equals the upper
                ' bound.
                Try
                    Dim Toast = New ToastForm(rng.Next(2000, 2000), "Выберите полилинию!")
                    Toast.Height = rng.Next(100, 100)
                    Toast.Show()
                Catch
                End Try
                GoTo Zak
            End Try
            ' Only entities whose ObjectName is AcDbPolyline are processed; any other entity falls
            ' to the Else branch with a toast.
            If Razmetka.ObjectName = "AcDbPolyline" Then
                Try
                    If Form1.progIDstr = "AutoCAD.Application" Then
                        Dim p2 As Double() = New Double(2) {}
                        p2 = Razmetka.Coordinate(0)
                        Dim p3 As Double() = New Double(2) {}
                        ' This polyline's Coordinates hold X,Y pairs, so the last vertex index is
                        ' Length/2 - 1; for example, 4 vertices give 8 values and index 3.
                        p3 = Razmetka.Coordinate((Razmetka.Coordinates.Length / 2) - 1)
                        Dim ER As Double()
                        ER = New Double(2) {}
                        ER(0) = PointZ(0)
                        ER(1) = PointZ(1)
                        ' If the pick point is farther from the first vertex than from the last,
                        ' the polyline is reversed via _REVERSE with a handent lookup, so its
                        ' start lies at the picked end; this happens only in the first progID
                        ' branch.
                        If Math.Sqrt((p2(0) - ER(0)) ^ 2 + (p2(1) - ER(1)) ^ 2) > Math.Sqrt((p3(0) - ER(0)) ^ 2 + (p3(1) - ER(1)) ^ 2) Then
                            Dim FCommand As String
                            FCommand = "(handent " & Chr(34) & Razmetka.Handle & Chr(34) & ")" & vbCr
                            Activdoc.SendCommand("_REVERSE" & vbCr & FCommand + vbCr)
                        End If
                    End If
                Catch ex As Exception
                End Try

                Dim Line As Short()
                Line = New Short(1) {}
                Dim Line1 As Object()
                Line1 = New Object(1) {}
                Dim TagPl As String = ""
                Dim LayerLin As String = Activdoc.ActiveLayer.Name

                '**********************************************
                Try
                    ' A selection set name must be unique, so any leftover "Brirolio" set is
                    ' deleted before Add.
                    Dim rbs = Activdoc.SelectionSets
                    For Each item In rbs
                        If item.Name = "Brirolio" Then
                            item.Delete()
                            Exit For
                        End If
                    Next

                    Line = New Short(1) {}
                    Line1 = New Object(1) {}
                    ' Filter pairs: group code 0 limits the selection to point entities and code 8
                    ' to the active layer; selection mode 5 selects across the whole drawing.
                    Line(0) = 0
                    Line1(0) = "point"

                    Line(1) = 8
                    Line1(1) = LayerLin

                    Dim Selection = Activdoc.SelectionSets.Add("Brirolio")
                    Selection.Select(5, , , Line, Line1)
                    ' Handles of points already on the layer are joined as "^handle", so the
                    ' points MEASURE creates can later be told apart from them.
                    For Each vertx In Selection
                        TagPl = TagPl + "^" + vertx.Handle
                    Next vertx
                Catch ex As Exception
                End Try
                '*************************************************
                Dim dlin As Double = Razmetka.Length
                Dim KolTOKInline As Double = 0
                ' Index 0 uses the entered value as the spacing itself. Otherwise the spacing
                ' shrinks so the length divides into equal parts: a length of 100 with 30 entered
                ' gives Fix(3.33)=3, which is not exact, so 4 parts of 25.
                If ToolStripComboBox1.SelectedIndex = 0 Then
                    KolTOKInline = ToolStripTextBox1.Text
                Else
                    Dim ZnNeRound As Integer = CInt(Fix(dlin / ToolStripTextBox1.Text))
                    If ZnNeRound <> (dlin / ToolStripTextBox1.Text) Then
                        ZnNeRound = ZnNeRound + 1
                    End If
                    KolTOKInline = dlin / ZnNeRound

                End If

                ' Each table row holds an X and Y pair; the table is resized once the points are selected.
                Dim Otladka(5000, 1) As Object
                ' Kol_vo starts at 1 because row 0 is reserved for the first vertex; after the
                ' loop it indexes the last row, which receives the end vertex.
                Dim Kol_vo As Integer = 1
                Try
                    Dim bs As String

                    '********Исправляем полилинию
                    Dim line3 As String
                    line3 = "(handent " & Chr(34) + Razmetka.Handle + Chr(34) + ")"
                    ' MEASURE places points along the polyline at the spacing; the decimal comma
                    ' is replaced with a dot so the command line reads the number whatever the
                    ' current culture's separator.
                    bs = "_.MEASURE" & vbCr & line3 & vbCr & KolTOKInline.ToString.Replace(",", ".") & vbCr
                    Activdoc.SendCommand(bs)
                    '********Исправляем полилинию
                    Dim rbs = Activdoc.SelectionSets
                    For Each item In rbs
                        If item.Name = "Brirolio" Then
                            item.Delete()
                            Exit For
                        End If
                    Next

                    Line = New Short(1) {}
                    Line1 = New Object(1) {}
                    Line(0) = 0
                    Line1(0) = "point"

                    Line(1) = 8
                    Line1(1) = LayerLin

                    Dim Selection = Activdoc.SelectionSets.Add("Brirolio")
                    Selection.Select(5, , , Line, Line1)
                    ' Sizes the table for every selected point plus the two vertices; ReDim
                    ' without Preserve discards the initial 5000-row array.
                    ReDim Otladka(Selection.Count + 2, 1)

                    Dim TR As Double() = New Double(2) {}
                    TR = Razmetka.Coordinate(0)
                    Otladka(0, 0) = TR(0)
                    Otladka(0, 1) = TR(1)
                    For Each vertx In Selection
                        ' Only points missing from the earlier handle list, meaning those just
                        ' made by MEASURE, are recorded.
                        If Not TagPl.Contains("^" + vertx.Handle) Then
                            Otladka(Kol_vo, 0) = vertx.Coordinates(0)
                            Otladka(Kol_vo, 1) = vertx.Coordinates(1)
                            Kol_vo = Kol_vo + 1

                        End If
                    Next vertx

                    TR = Razmetka.Coordinate(Razmetka.Coordinates.Length / 2 - 1)
                    Otladka(Kol_vo, 0) = TR(0)
                    Otladka(Kol_vo, 1) = TR(1)

                    Try
                        For Each vertx In Selection
                            ' The temporary MEASURE points are removed once their coordinates are
                            ' copied; points that existed before the command stay.
                            If Not TagPl.Contains("^" + vertx.Handle) Then vertx.delete()
                        Next vertx
                    Catch ex As Exception
                    End Try
                Catch ex As Exception
                End Try

                '************************************ 
                ProgressBar1.Visible = True
                ProgressBar1.Minimum = 0
                ProgressBar1.Maximum = Kol_vo
                ProgressBar1.Value = 0
                ProgressBar1.Step = 1
                Try
                    Dim EN As Double() = New Double(2) {}
                    EN(0) = Otladka(0, 0)
                    EN(1) = Otladka(0, 1)
                    Dim EN1 As Double() = New Double(2) {}
                    EN1(0) = Otladka(Kol_vo, 0)
                    EN1(1) = Otladka(Kol_vo, 1)
                    Dim EN2 As Double() = New Double(2) {}
                    EN2(0) = PointZ(0)
                    EN2(1) = PointZ(1)

                    ' If the pick lies nearer the last row than the first, the two end rows are
                    ' swapped so numbering starts at the picked end.
                    If Math.Sqrt((EN(0) - EN2(0)) ^ 2 + (EN(1) - EN2(1)) ^ 2) > Math.Sqrt((EN1(0) - EN2(0)) ^ 2 + (EN1(1) - EN2(1)) ^ 2) Then
                        Otladka(0, 0) = EN1(0)
                        Otladka(0, 1) = EN1(1)
                        Otladka(Kol_vo, 0) = EN(0)
                        Otladka(Kol_vo, 1) = EN(1)
                    End If

                    ' The first measured point is expected within one spacing of the start. If it
                    ' lies farther (rounded to 3 decimals), rows 1 to Kol_vo-1 are reversed; with
                    ' Kol_vo 4, rows 1,2,3 become 3,2,1.
                    If Math.Round(Math.Sqrt((Otladka(0, 0) - Otladka(1, 0)) ^ 2 + (Otladka(0, 1) - Otladka(1, 1)) ^ 2), 3, MidpointRounding.AwayFromZero) > KolTOKInline Then
                        Dim Otladka1(Kol_vo, 1) As Object
                        Dim K21 As Integer
                        K21 = Kol_vo - 1
                        For X1 = 1 To Kol_vo - 1
                            Otladka1(K21, 0) = Otladka(X1, 0)
                            Otladka1(K21, 1) = Otladka(X1, 1)
                            K21 = K21 - 1
                        Next
                        For X1 = 1 To Kol_vo - 1
                            Otladka(X1, 0) = Otladka1(X1, 0)
                            Otladka(X1, 1) = Otladka1(X1, 1)
                        Next
                    End If

                    ' When the first measured point coincides with the start vertex, later rows
                    ' shift up one to drop the duplicate; reading row Kol_vo+1 stays within the
                    ' array, which has spare rows.
                    If (Otladka(0, 0) = Otladka(1, 0)) And (Otladka(0, 1) = Otladka(1, 1)) Then
                        For l = 1 To Kol_vo
                            Otladka(l, 0) = Otladka(l + 1, 0)
                            Otladka(l, 1) = Otladka(l + 1, 1)
                        Next
                        Kol_vo = Kol_vo - 1
                    End If

                    ' pt1 and pt2 are the two ends used for the final zoom window.
                    pt1(0) = Otladka(0, 0)
                    pt1(1) = Otladka(0, 1)
                    pt1(2) = 0
                    pt2(0) = Otladka(Kol_vo, 0)
                    pt2(1) = Otladka(Kol_vo, 1)
                    pt2(2) = 0
                Catch ex As Exception
                End Try

                '***********************************УДАЛЕНИЕ ТОЧКИ, ЕСЛИ ОНА ОЧЕНЬ БЛИЗКО К ПРЕДЫДУЩЕЙ  
                Try
                    Dim EN As Double() = New Double(2) {}
                    EN(0) = Otladka(Kol_vo - 1, 0)
                    EN(1) = Otladka(Kol_vo - 1, 1)
                    Dim EN1 As Double() = New Double(2) {}
                    EN1(0) = Otladka(Kol_vo, 0)
                    EN1(1) = Otladka(Kol_vo, 1)

                    Dim RazmetAct As Double = Math.Sqrt((EN(0) - EN1(0)) ^ 2 + (EN(1) - EN1(1)) ^ 2) 'расстояние между точками

                    ' A last intermediate point closer than 0.2 units to the end vertex is merged
                    ' into it: the end coordinates move down one row and the count drops, so a gap
                    ' of 0.15 removes that point.
                    If RazmetAct < 0.2 Then
                        Otladka(Kol_vo - 1, 0) = Otladka(Kol_vo, 0)
                        Otladka(Kol_vo - 1, 1) = Otladka(Kol_vo, 1)
                        Kol_vo = Kol_vo - 1
                    End If
                Catch ex As Exception
                End Try


                Try
                    '**************************************************

                    Dim nakLayer As String = "Блок_промежуточная точка"
                    ' One block per row from 0 to Kol_vo inclusive, in order from the picked end.
                    For i = 0 To Kol_vo
                        ProgressBar1.PerformStep()
                        Dim insPoint As Double() = New Double(2) {}
                        insPoint(0) = Otladka(i, 0)
                        insPoint(1) = Otladka(i, 1)
                        insPoint(2) = 0
                        Dim InlineRes As Object
                        Dim newBlock As Object = Nothing
                        Try
                            ' Insertion failures step through fallbacks: InsertBlock1 followed by
                            ' a retry, then a plain retry, then InsertBlock from the template DWG
                            ' under the startup folder. If all fail, the user is told to add the
                            ' block by hand and the command ends.
                            InlineRes = Activdoc.ModelSpace.InsertBlock(insPoint, "Промежуточная точка", 1, 1, 1, 0)
                            newBlock = InlineRes
                        Catch
                            Try
                                InsertBlock1()
                                InlineRes = Activdoc.ModelSpace.InsertBlock(insPoint, "Промежуточная точка", 1, 1, 1, 0)
                                newBlock = InlineRes
                            Catch
                                Try
                                    InlineRes = Activdoc.ModelSpace.InsertBlock(insPoint, "Промежуточная точка", 1, 1, 1, 0)
                                    newBlock = InlineRes
                                Catch
                                    Try
                                        InsertBlock(Application.StartupPath & "\Файлы\Шаблон файла ВЛ.dwg", 0)
                                        InlineRes = Activdoc.ModelSpace.InsertBlock(insPoint, "Промежуточная точка", 1, 1, 1, 0)
                                        newBlock = InlineRes
                                    Catch
                                        MsgBox("Нет доступа к шаблону блоков, вставь блок в файл вручную!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                        GoTo Zak
                                    End Try
                                End Try
                            End Try
                        End Try

                        ' The layer is created only with the first block; if Add throws, the layer
                        ' is still assigned, and later blocks assume the layer exists.
                        If i = 0 Then
                            Try
                                Dim newLayer As Object = Activdoc.Layers.Add(nakLayer)
                                newBlock.Layer = nakLayer
                            Catch ex As Exception
                                Try
                                    newBlock.Layer = nakLayer
                                Catch
                                End Try
                            End Try
                        Else
                            newBlock.layer = nakLayer
                        End If
                        Dim xmlAtributes = newBlock.GetAttributes
                        ' The first attribute gets a 1-based number, matching the number shown in
                        ' the block's grid row.
                        xmlAtributes(0).Textstring = CStr(i + 1)
                        Try
                            DataGridView1.Rows.Add()
                            DataGridView1.Columns(0).Visible = False
                            DataGridView1.Item(1, DataGridView1.RowCount - 1).Value = CStr(i + 1)
                            ' The stored handle is what the start of the next run uses to delete
                            ' this block.
                            DataGridView1.Item(1, DataGridView1.RowCount - 1).Tag = newBlock.Handle
                        Catch ex As Exception
                        End Try
                    Next
                    ' PointZ and PointPrav end as the first and last placed positions.
                    PointZ(0) = Otladka(0, 0)
                    PointZ(1) = Otladka(0, 1)
                    PointZ(2) = 0

                    PointPrav(0) = Otladka(Kol_vo, 0)
                    PointPrav(1) = Otladka(Kol_vo, 1)
                    PointPrav(2) = 0

                Catch ex As Exception
                End Try
                Try

                    ' Mozh is 1 only while VSTAVITMARCU runs.
                    Mozh = 1
                    VSTAVITMARCU()
                    Mozh = 0
                Catch ex As Exception
                End Try

            Else
                Try
                    Dim Toast = New ToastForm(rng.Next(2000, 2000), "Выберите полилинию!")
                    Toast.Height = rng.Next(100, 100)
                    Toast.Show()
                Catch
                End Try
                GoTo Zak
            End If
            Try
                AcadApp.Update()
                ' Zooms to the rectangle spanned by the two end points; failures are ignored.
                Activdoc.Application.ZoomWindow(pt1, pt2)
            Catch ex As Exception
            End Try

            ' Clearing the current cell and the selection leaves no row highlighted.
            DataGridView1.CurrentCell = Nothing
            DataGridView1.ClearSelection()
            Try
                Dim Toast = New ToastForm(rng.Next(2000, 2000), "Команда выполнена успешно!")
                Toast.Height = rng.Next(100, 100)
                Toast.Show()
            Catch
            End Try

        Catch ex As Exception
            ' Any error not caught by an inner block is shown as a message, then execution falls
            ' through to Zak.
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
        End Try

' Every exit path, whether normal, by GoTo or after an error, ends here, hiding and resetting the
' progress bar.
Zak:    ProgressBar1.Visible = False
        ProgressBar1.Value = 0

    End Sub

End Class

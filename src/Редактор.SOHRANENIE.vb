' Writes one edited row of DataGridView1 back into the matching block reference of the open CAD
' drawing. Before that it checks that the CAD program chosen by progIDstr (AutoCAD, NanoCAD or
' BricsCAD) is running and idle, and that Activdoc is still open. It then syncs the drawing's
' custom scale and coefficient properties with Form1, finds the block by the handle in column 0,
' and rewrites its attributes and dynamic properties from the row's cells. Last, it marks the
' row's cells as matching the drawing. A handle that no longer resolves is taken as a deleted
' block, and its row is blackened and removed.
Imports AxAcroPDFLib
Imports System.Data.OleDb
Imports System.Data.SQLite
Imports System.Data.SqlClient
Imports Newtonsoft.Json
Imports System.Math
Partial Public Class Редактор
    Inherits Form

    ''' <summary>
    ''' i is the grid row to save. koff is 1 for the whole run and goes back to 0 only at KONEC,
    ''' which every early exit jumps to.
    ''' </summary>
    Sub SOHRANENIE(ByRef i As Integer)

        ' Copy of the row index taken on entry; the tooltip and shadow-column block near the end
        ' uses this copy, while the other steps use i.
        Dim IIii As Integer = i
        ' Counts rows whose handle failed to resolve; it only chooses which toast is shown at the
        ' end.
        Dim udaleno As Integer = 0

        'ПРОВЕРКА -ЗАПУЩЕН ЛИ AutoCAD
        'Попробуем получить ссылку на запущенный у вас экземпляр AutoCAD:

        koff = 1

        ' Each supported CAD program gets the same two checks: attach to the running instance,
        ' then refuse to continue if it is busy. An exception from the busy query itself is
        ' swallowed, so the save goes on.
        If progIDstr = "AutoCAD.Application" Then
            Try
                ' Fails when no instance with this ProgID is running, which is reported as the
                ' program not being started.
                AcadApp = Marshal.GetActiveObject(progIDstr)
                AcadApp.Visible = True
            Catch
                MsgBox("Не запущен AutoCAD!!!", vbCritical + vbSystemModal, "Ошибка")
                GoTo KONEC
            End Try
            'Работаем с AutoCAD

            'Проверим, не занят ли он произведением каких-нибудь трудоемких расчетов ( метод GetAcadState )
            Try
                ' AutoCAD and BricsCAD expose the idle flag through GetAcadState, while NanoCAD
                ' uses GetState below.
                If AcadApp.GetAcadState.IsQuiescent = False Then
                    MsgBox("AutoCAD занят!!!", vbCritical + vbSystemModal, "Ошибка")
                    GoTo KONEC
                Else
                    'продолжаем работать с интерфейсом AutoCAD
                End If
            Catch EX As Exception
            End Try
        End If

        If progIDstr = "NanoCAD.Application" Then
            Try
                AcadApp = Marshal.GetActiveObject(progIDstr)
            Catch
                MsgBox("Не запущен NanoCAD!!!", vbCritical + vbSystemModal, "Ошибка")
                GoTo KONEC
            End Try
            'Работаем с nanoCAD

            'Проверим, не занят ли он произведением каких-нибудь трудоемких расчетов ( метод GetState)
            Try
                If AcadApp.GetState.IsQuiescent = False Then
                    MsgBox("NanoCAD занят!!!", vbCritical + vbSystemModal, "Ошибка")
                    GoTo KONEC
                Else
                    'продолжаем работать с интерфейсом nanoCAD
                End If
            Catch EX As Exception
            End Try
        End If

        If progIDstr = "BricscadApp.AcadApplication" Then
            Try
                AcadApp = Marshal.GetActiveObject(progIDstr)
            Catch
                MsgBox("Не запущен BricsCAD!!!", vbCritical + vbSystemModal, "Ошибка")
                GoTo KONEC
            End Try
            'Работаем с BricsCAD

            'Проверим, не занят ли он произведением каких-нибудь трудоемких расчетов ( метод GetAcadState )
            Try
                If AcadApp.GetAcadState.IsQuiescent = False Then
                    MsgBox("BricsCAD занят!!!", vbCritical + vbSystemModal, "Ошибка")
                    GoTo KONEC
                Else
                    'продолжаем работать с интерфейсом BricsCAD
                End If
            Catch EX As Exception
            End Try
        End If

        ''ПРОВЕРКА - НЕ ЗАКРЫТ ЛИ ЦЕЛЕВОЙ ФАЙЛ
        Try
            'АКТИВИРУЕМ ДОКУМЕНТ
            Activdoc.Activate()

        Catch EX As Exception
            ' The file name is taken from the form caption by stripping the editor prefix.
            MsgBox("Файл: " + Text.Replace("Редактор трассы для файла: ", "") + " - ЗАКРЫТ!!!", vbCritical + vbSystemModal, "Ошибка")
            GoTo KONEC
        End Try

        Dim TitleSprav As String = "Вы уверены, что хотите сохранить" + vbCr + "изменения в опоре???"
        Dim ButtonsSprav As MsgBoxStyle = MsgBoxStyle.YesNoCancel
        Dim ResultSprav As MsgBoxResult
        Dim TextSprav As String = "Сообщение"
        ResultSprav = MsgBox(TitleSprav, ButtonsSprav + MsgBoxStyle.Question + TopMostMsg, TextSprav)
        ' Only Yes goes on; No, Cancel and the other results abort without touching the drawing.
        If ResultSprav = MsgBoxResult.No Or ResultSprav = MsgBoxResult.Cancel Or ResultSprav = MsgBoxResult.Abort Or ResultSprav = MsgBoxResult.Ignore Then GoTo KONEC
        ' Form1.MASHMOZHNO is 1 only while ComboBox14 and TextBox16 are being filled from the
        ' drawing below.
        Form1.MASHMOZHNO = 1
        Try
            Dim MASHTAB As String = ""
            ' Reading a missing key throws, so the Catch branch creates the property from the
            ' current ComboBox14 text instead.
            Activdoc.SummaryInfo.GetCustomByKey("Масштаб_ЛЭП_ПРО", MASHTAB)
            Form1.ComboBox14.Text = MASHTAB

            ' Maps the list index to a scale factor, e.g. index 1 gives MASHTAB = 5 and index 4
            ' gives 0.5. Other indexes, including -1 when the text matches no item, leave MASHTAB
            ' unchanged.
            If Form1.ComboBox14.SelectedIndex = 0 Then Form1.MASHTAB = 10
            If Form1.ComboBox14.SelectedIndex = 1 Then Form1.MASHTAB = 5
            If Form1.ComboBox14.SelectedIndex = 2 Then Form1.MASHTAB = 2
            If Form1.ComboBox14.SelectedIndex = 3 Then Form1.MASHTAB = 1
            If Form1.ComboBox14.SelectedIndex = 4 Then Form1.MASHTAB = 0.5
            If Form1.ComboBox14.SelectedIndex = 5 Then Form1.MASHTAB = 0.2
        Catch ex As Exception
            Activdoc.SummaryInfo.AddCustomInfo("Масштаб_ЛЭП_ПРО", Form1.ComboBox14.Text)
        End Try
        Try
            Dim KOEFICIENT As String = ""
            Activdoc.SummaryInfo.GetCustomByKey("Коэффициент_ЛЭП_ПРО", KOEFICIENT)
            ' The coefficient is stored in the drawing with a point and shown in the form with a
            ' comma; the Catch branch writes it back the other way.
            Form1.TextBox16.Text = KOEFICIENT.Replace(".", ",")
        Catch EX As Exception
            Activdoc.SummaryInfo.AddCustomInfo("Коэффициент_ЛЭП_ПРО", Form1.TextBox16.Text.Replace(",", "."))
        End Try

        Form1.MASHMOZHNO = 0

        Try
            Dim q As Object = Nothing
            ' Only rows ticked in column 1 and currently visible are written. Other rows skip
            ' straight to the removal check and toast, and since udaleno stays 0 they get the
            ' saved toast.
            If DataGridView1.Item(1, i).Value = True And DataGridView1.Rows(i).Visible = True Then
                'ВЫБИРАЕМ КАРТОЧКУ ПРИ ПОМОЩИ ДЕСКРИПТОРА
                Try
                    If progIDstr = "AutoCAD.Application" Then
                        Try
                            ' The busy check is repeated right before the block is fetched.
                            If AcadApp.GetAcadState.IsQuiescent = False Then
                                MsgBox("AutoCAD занят!!!", vbCritical + vbSystemModal, "Ошибка")
                                GoTo KONEC
                            Else
                                'продолжаем работать с интерфейсом AutoCAD
                            End If
                        Catch EX As Exception
                        End Try
                    End If

                    If progIDstr = "NanoCAD.Application" Then
                        Try
                            If AcadApp.GetState.IsQuiescent = False Then
                                MsgBox("NanoCAD занят!!!", vbCritical + vbSystemModal, "Ошибка")
                                GoTo KONEC
                            Else
                                'продолжаем работать с интерфейсом nanoCAD
                            End If
                        Catch EX As Exception
                        End Try
                    End If


                    If progIDstr = "BricscadApp.AcadApplication" Then
                        Try
                            If AcadApp.GetAcadState.IsQuiescent = False Then
                                MsgBox("BricsCAD занят!!!", vbCritical + vbSystemModal, "Ошибка")
                                GoTo KONEC
                            Else
                                'продолжаем работать с интерфейсом BricsCAD
                            End If
                        Catch EX As Exception
                        End Try
                    End If


                    ' Column 0 holds the block's handle. If it no longer resolves, the block is
                    ' taken as deleted: column 0 turns black, and the row is removed at XYZ.
                    q = Activdoc.HandleToObject(DataGridView1.Item(0, i).Value)
                Catch EX As Exception
                    DataGridView1.Item(0, i).Style.BackColor = Color.Black
                    udaleno += 1
                    GoTo XYZ
                End Try
                Dim Attributes, dynprop As Object

                ' The attribute indices used below (0 to 17) and the dynamic property indices 7
                ' and 9 are fixed positions in the block definition. An index the block lacks
                ' throws; inside its own Try that step is skipped, otherwise the outer handler
                ' shows the error.
                Attributes = q.GetAttributes()
                dynprop = q.GetDynamicBlockProperties

                'ИЗМЕНЯЕМ АТРИБУТЫ
                Try

                    Dim koord As Integer = 0

                    Dim coord As String = ""

                    Try
                        ' The old coordinate is the text after the \P paragraph break, e.g.
                        ' "{\LОп12}\P100.5" gives "100.5". Without \P, IndexOf returns -1 and only
                        ' the first character is dropped, so the value usually differs.
                        coord = Attributes(1).TextString.ToString.Remove(0, Attributes(1).TextString.ToString.IndexOf("\P") + 2)
                        ' A changed coordinate sets koord, so IZMGEO runs after the label has been
                        ' rewritten.
                        If coord <> DataGridView1.Item(10, i).Value Then koord = 1
                    Catch ex As Exception

                    End Try

                    ' Rebuilds the label as an underlined name (columns 2 and 3) inside {\L...},
                    ' then a \P line break, then the coordinate from column 10.
                    Attributes(1).TextString = "{\L" + DataGridView1.Item(2, i).Value + CStr(DataGridView1.Item(3, i).Value) + "}\P" + DataGridView1.Item(10, i).Value
                    Attributes(2).TextString = DataGridView1.Item(8, i).Value
                    Attributes(3).TextString = DataGridView1.Item(13, i).Value

                    'СТАВИМ НОМЕР НА ОТВЕТВЛЕНИИ
                    Try
                        ' Branch numbering only applies under AutoCAD with CheckBox11 ticked and a
                        ' row typed as a branch line.
                        If progIDstr = "AutoCAD.Application" Then
                            If Form1.CheckBox11.Checked = True Then
                                If DataGridView1.Item(7, i).Value = "Ответвительная линия" Then
                                    Dim MASA As String() = CStr(DataGridView1.Item(3, i).Value).Split("-")
                                    If MASA.Length = 2 Then
                                        Dim INDEXSYMBOL As Integer = Attributes(5).TextString.ToString.IndexOf("=")
                                        ' Keeps everything from "=" on and replaces the prefix
                                        ' with L plus the part after the dash, e.g. column 3 "5-3"
                                        ' and attribute "L2=120" give "L3=120". With no "=",
                                        ' Remove throws and the attribute is left as it was.
                                        Attributes(5).TextString = "L" + MASA(1) + Attributes(5).TextString.ToString.Remove(0, INDEXSYMBOL)
                                    End If
                                End If
                            End If
                        End If
                    Catch ex As Exception

                    End Try

                    Try
                        If koord = 1 Then IZMGEO(i, dynprop)
                    Catch ex As Exception

                    End Try

                    ' Text containing "х(" is written to attribute 0 as is. Other text goes
                    ' through VINOSKAOB1, then OBRVIN and VINOSKAOB1 again, each in its own Try.
                    ' If the second pass fails, the first result stays in attribute 0.
                    If DataGridView1.Item(9, i).Value.ToString.Contains("х(") = True Then
                        Attributes(0).TextString = DataGridView1.Item(9, i).Value
                    Else
                        Try
                            Dim VIN As String = ""
                            Form1.VINOSKAOB1(DataGridView1.Item(9, i).Value.ToString, VIN, Attributes(2).TextString)
                            Attributes(0).TextString = VIN
                        Catch EX As Exception
                        End Try
                        Try
                            Dim ЛЕВ As String = ""
                            Form1.OBRVIN(Attributes, Attributes(2).TextString, ЛЕВ)

                            Dim ПРАВ As String = ""
                            Form1.VINOSKAOB1(ЛЕВ, ПРАВ, Attributes(2).TextString)
                            Attributes(0).TextString = ПРАВ
                        Catch EX As Exception
                        End Try
                    End If

                    'УСТАНАВЛИВАЕМ СВОЙСТВА БЛОКА


                    Try
                        Dim DX1, dy1 As Double
                        DX1 = 0
                        dy1 = 0
                        If progIDstr = "NanoCAD.Application" Or progIDstr = "AutoCAD.Application" Then
                            ' Distance between insertion and alignment points of attributes 0 and
                            ' 5. AutoCAD and NanoCAD use the full planar distance, while BricsCAD
                            ' below uses only the X difference.
                            DX1 = Math.Sqrt((Attributes(0).InsertionPoint(0) - Attributes(0).TextAlignmentPoint(0)) * (Attributes(0).InsertionPoint(0) - Attributes(0).TextAlignmentPoint(0)) + (Attributes(0).InsertionPoint(1) - Attributes(0).TextAlignmentPoint(1)) * (Attributes(0).InsertionPoint(1) - Attributes(0).TextAlignmentPoint(1)))
                            dy1 = Math.Sqrt((Attributes(5).InsertionPoint(0) - Attributes(5).TextAlignmentPoint(0)) * (Attributes(5).InsertionPoint(0) - Attributes(5).TextAlignmentPoint(0)) + (Attributes(5).InsertionPoint(1) - Attributes(5).TextAlignmentPoint(1)) * (Attributes(5).InsertionPoint(1) - Attributes(5).TextAlignmentPoint(1)))
                        End If
                        If progIDstr = "BricscadApp.AcadApplication" Then
                            DX1 = Math.Abs(Attributes(0).InsertionPoint(0) - Attributes(0).TextAlignmentPoint(0))
                            dy1 = Math.Abs(Attributes(5).InsertionPoint(0) - Attributes(5).TextAlignmentPoint(0))
                        End If

                        'ЕСЛИ ОСТАНОВКА
                        If Attributes(0).invisible = True And Attributes(5).invisible = True Then
                            DX1 = 15
                            dy1 = 15
                        Else
                            If Attributes(0).invisible = True Then DX1 = 0
                            If Attributes(5).invisible = True Then dy1 = 0
                        End If


                        ' The wider side sets the block: dynprop(9) gets twice the larger width,
                        ' and dynprop(7) gets half of that. For example, DX1 = 12 and dy1 = 8 give
                        ' 24 and 12. When the two are equal, the Else branch gives the same
                        ' result.
                        If DX1 > dy1 Then
                            dynprop(9).value = (DX1 * 2)
                            dynprop(7).value = dynprop(9).value / 2
                        Else
                            dynprop(9).value = dy1 * 2
                            dynprop(7).value = dynprop(9).value / 2
                        End If


                    Catch ex As Exception

                    End Try

                    Attributes(4).TextString = DataGridView1.Item(4, i).Value


                    'ПОМЕЩАЕМ НА СЛОЙ
                    Try
                        ' The layer named in column 5 is created with commas turned into points,
                        ' and the block is put on it. If either step throws, the block goes onto
                        ' the column 5 layer instead.
                        Dim LayerAdd = Activdoc.Layers.Add(DataGridView1.Item(5, i).Value.ToString.Replace(",", "."))
                        q.Layer = LayerAdd.Name
                    Catch EX As Exception
                        Try
                            q.Layer = DataGridView1.Item(5, i).Value.ToString.Replace(",", ".")
                        Catch exx As Exception

                        End Try
                    End Try

                    'ПОМЕЩАЕМ ВЫСОТУ КЛЕММЫ
                    Try
                        ' Attributes 16 and 17 are written only when NOVIYBlock is positive. Their
                        ' values come from the Tags of columns 13 and 11, not from the cell
                        ' values.
                        If NOVIYBlock > 0 Then
                            Attributes(17).TextString = DataGridView1.Item(11, i).Tag
                            Attributes(16).TextString = DataGridView1.Item(13, i).Tag
                        End If
                    Catch ex As Exception

                    End Try

                    ' Both branches write the same cells to the same attribute indices: column 24
                    ' to 11, column 18 to 7, column 19 to 8, column 21 to 9, and the Tag of column
                    ' 19 to 13.
                    If progIDstr = "AutoCAD.Application" Then

                        Attributes(11).TextString = DataGridView1.Item(24, i).Value


                        Attributes(7).TextString = DataGridView1.Item(18, i).Value
                        Attributes(8).TextString = DataGridView1.Item(19, i).Value

                        Attributes(9).TextString = DataGridView1.Item(21, i).Value
                        Attributes(13).TextString = DataGridView1.Item(19, i).Tag

                    End If
                    If progIDstr = "NanoCAD.Application" Or progIDstr = "BricscadApp.AcadApplication" Then

                        Attributes(11).TextString = DataGridView1.Item(24, i).Value

                        Attributes(7).TextString = DataGridView1.Item(18, i).Value
                        Attributes(8).TextString = DataGridView1.Item(19, i).Value
                        Attributes(9).TextString = DataGridView1.Item(21, i).Value
                        Attributes(13).TextString = DataGridView1.Item(19, i).Tag
                    End If

                    Try
                        DataGridView1.Item(17, i).ToolTipText = ("Открыть")
                    Catch ex As Exception

                    End Try

                    Try
                        ' Column 19 holds entries separated by ^ with fields separated by *. The
                        ' first entry whose first field is 1ф, 3ф or 3м supplies fields 1 and 2,
                        ' e.g. "3ф*A*B^1ф*C*D" gives A and B. A matching entry with fewer than
                        ' three fields throws, and the rest of this step is skipped.
                        Dim MASA As String() = DataGridView1.Item(19, i).Value.ToString.Split("^")
                        For i2 As Integer = 0 To MASA.Length - 1
                            Dim MASA2 As String() = MASA(i2).ToString.Split("*")
                            If MASA2(0) = "1ф" Or MASA2(0) = "3ф" Or MASA2(0) = "3м" Then
                                If progIDstr = "AutoCAD.Application" Or progIDstr = "NanoCAD.Application" Then
                                    Attributes(10).TextString = MASA2(1)
                                    Attributes(12).TextString = MASA2(2)
                                End If
                                If progIDstr = "BricscadApp.AcadApplication" Then
                                    Attributes(10).TextString = MASA2(1)
                                    ' Under BricsCAD the second field goes to attribute 5 instead
                                    ' of 12.
                                    Attributes(5).TextString = MASA2(2)
                                End If
                                Exit For
                            End If
                        Next
                    Catch ex As Exception

                    End Try
                    ' Makes the drawing show the new attribute values; any error up to here is
                    ' shown and ends the method before the grid is updated.
                    q.Update()
                Catch ex As Exception
                    MsgBox(ex.Message, vbCritical + vbSystemModal, "Ошибка")
                    GoTo KONEC
                End Try
                Try
                    ' After a save, each written cell's tooltip shows the value now in the
                    ' drawing, and column 17 reports a match.
                    DataGridView1.Item(2, IIii).ToolTipText = "На трассе: " + DataGridView1.Item(2, IIii).Value
                    DataGridView1.Item(3, IIii).ToolTipText = "На трассе: " + DataGridView1.Item(3, IIii).Value
                    DataGridView1.Item(4, IIii).ToolTipText = "На трассе: " + DataGridView1.Item(4, IIii).Value
                    DataGridView1.Item(5, IIii).ToolTipText = "На трассе: " + DataGridView1.Item(5, IIii).Value
                    DataGridView1.Item(6, IIii).ToolTipText = "На трассе: " + DataGridView1.Item(6, IIii).Value
                    DataGridView1.Item(7, IIii).ToolTipText = "На трассе: " + DataGridView1.Item(7, IIii).Value
                    DataGridView1.Item(8, IIii).ToolTipText = "На трассе: " + DataGridView1.Item(8, IIii).Value
                    DataGridView1.Item(9, IIii).ToolTipText = "На трассе: " + DataGridView1.Item(9, IIii).Value
                    DataGridView1.Item(10, IIii).ToolTipText = "На трассе: " + DataGridView1.Item(10, IIii).Value
                    DataGridView1.Item(11, IIii).ToolTipText = "На трассе: " + DataGridView1.Item(11, IIii).Value
                    DataGridView1.Item(12, IIii).ToolTipText = "На трассе: " + DataGridView1.Item(12, IIii).Value
                    DataGridView1.Item(13, IIii).ToolTipText = "На трассе: " + DataGridView1.Item(13, IIii).Value
                    DataGridView1.Item(14, IIii).ToolTipText = "На трассе: " + DataGridView1.Item(14, IIii).Value
                    DataGridView1.Item(15, IIii).ToolTipText = "На трассе: " + DataGridView1.Item(15, IIii).Value
                    DataGridView1.Item(16, IIii).ToolTipText = "На трассе: " + DataGridView1.Item(16, IIii).Value
                    DataGridView1.Item(17, IIii).ToolTipText = ("Соответствует!!!")
                    ' Columns 20, 22 and 23, and the Tags of columns 12, 14 and 22, get copies of
                    ' columns 18, 19 and 21 and of the Tags of 19, 11 and 13, as they were just
                    ' written.
                    DataGridView1.Item(20, IIii).Value = DataGridView1.Item(18, IIii).Value
                    DataGridView1.Item(22, IIii).Value = DataGridView1.Item(19, IIii).Value
                    DataGridView1.Item(23, IIii).Value = DataGridView1.Item(21, IIii).Value
                    DataGridView1.Item(22, IIii).Tag = DataGridView1.Item(19, IIii).Tag
                    DataGridView1.Item(12, IIii).Tag = DataGridView1.Item(11, IIii).Tag
                    DataGridView1.Item(14, IIii).Tag = DataGridView1.Item(13, IIii).Tag
                    DataGridView1.Item(24, IIii).ToolTipText = "На трассе: " + DataGridView1.Item(24, IIii).Value
                Catch EX As Exception

                End Try
                Try
                    DataGridView1.CurrentCell = DataGridView1.Item(3, i)
                    DataGridView1.Item(3, i).Style.BackColor = Color.White
                Catch ex As Exception

                End Try
            End If
' Reached normally or by the jump after a failed handle lookup. A visible, ticked row whose column
' 0 is black is removed from the grid.
XYZ:
            Try
                If DataGridView1.Item(1, i).Value = True And DataGridView1.Rows(i).Visible = True Then
                    If DataGridView1.Item(0, i).Style.BackColor = Color.Black Then
                        DataGridView1.Rows.Remove(DataGridView1.Rows(i))
                    End If
                End If
            Catch ex As Exception

            End Try
            If udaleno = 0 Then
                Try
                    ' rng.Next with equal bounds always returns that bound, so the toast gets 2000
                    ' and a height of 100.
                    Dim TF11 As New ToastForm(rng.Next(2000, 2000), "Опора сохранена!!!")
                    TF11.Height = rng.Next(100, 100)
                    TF11.Show()
                Catch ex As Exception

                End Try
            Else
                Try
                    Dim TF11 As New ToastForm(rng.Next(2000, 2000), "Опора удалена из файла!!!")
                    TF11.Height = rng.Next(100, 100)
                    TF11.Show()
                Catch ex As Exception

                End Try
            End If
        Catch EX As Exception

        End Try
' Single exit point: koff is always reset here, whether the save finished or was abandoned.
KONEC:
        koff = 0
    End Sub

End Class

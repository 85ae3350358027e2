' Places elevation labels along a horizontal-drilling crossing in the active CAD drawing, using
' heights read from a separately opened profile drawing. The handler first checks the CAD session
' and gets confirmation. The user then picks either a "ГНБ" dynamic block or a polyline, and plan
' stations at RAST spacing are built into the two-column `array`, rows 0..j. It then scans the
' chosen profile drawing for ground-line segments, well segments and the span of "точка ГНБ"
' points. It inserts one profile point per station and formats a height string for each into OPIS.
' Finally it inserts "Пикетаж" blocks at the plan stations, labelled from OPIS, and every exit
' path jumps to the label at the end, which restores the toolbar.
Imports System.Data.SqlServerCe
Imports System.Runtime.InteropServices

Partial Public Class Кабель_основная
    Inherits System.Windows.Forms.Form

    Private Sub ToolStripMenuItem26_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem26.Click
        Dim objЗП As Object = New Object
        Dim pt1 As Double() = New Double(2) {}
        Dim СТАРТ As Double() = New Double(2) {}
        '*************************ПРОВЕРКА НА ЗАПУЩЕННОСТЬ AUTOCAD
        If progIDstr = "AutoCAD.Application" Then
            ' Only the AutoCAD ProgID is checked here; any failure to attach to a running instance
            ' shows an error and aborts.
            Try
                ' AcadApp and Activdoc are shared fields, and everything below drives the CAD
                ' application through them by late binding.
                AcadApp = Marshal.GetActiveObject(progIDstr)
                Activdoc = AcadApp.ActiveDocument
                AcadApp.Visible = True
            Catch ex As Exception
                MsgBox("Не запущен AutoCAD!!!", vbCritical + vbSystemModal, "Ошибка")
                GoTo 130
            End Try
            Try
                ' A non-quiescent state means a command is still running, so the handler aborts.
                ' An exception from the state query itself is ignored, and the run continues.
                If AcadApp.GetAcadState.IsQuiescent = False Then
                    MsgBox("AutoCAD занят!!!", vbCritical + vbSystemModal, "Ошибка")
                    GoTo 130
                End If
            Catch ex As Exception
            End Try
        End If

        '*************************ПРОВЕРКА НА ЗАПУЩЕННОСТЬ AUTOCAD

        '*****************************************
        Dim ask As String = "Вы уверены, что хотите расставить отметки ЗП???"
        Dim style As MsgBoxStyle = vbYesNoCancel
        Dim Title As String = "Сообщение"
        ' Only Yes lets the run continue. No, Cancel and the other negative results all jump to
        ' cleanup.
        Dim Response2 As MsgBoxResult = MsgBox(ask, style + vbQuestion + TopMostMsg, Title)
        If Response2 = MsgBoxResult.No Or Response2 = MsgBoxResult.Cancel Or Response2 = MsgBoxResult.Abort Or Response2 = MsgBoxResult.Ignore Then
            GoTo 130
        End If
        '****************************************
        Try
            ' Brings the CAD main window to the front so the user can pick an entity.
            ' GetProcessesByName(...)(0) throws when no such process exists, and that is swallowed
            ' by the outer Catch.
            Dim ACADPROC As Process = New Process
            If progIDstr = "AutoCAD.Application" Then
                ACADPROC = Process.GetProcessesByName("acad")(0)
            End If
            If progIDstr = "NanoCAD.Application" Then
                Try
                    ' If no "ncad" process exists, indexing the empty array throws and the "nano"
                    ' process name is tried instead.
                    ACADPROC = Process.GetProcessesByName("ncad")(0)
                Catch ex As Exception
                    ACADPROC = Process.GetProcessesByName("nano")(0)
                End Try
            End If
            If progIDstr = "BricscadApp.AcadApplication" Then
                ACADPROC = Process.GetProcessesByName("bricscad")(0)
            End If
            SetForegroundWindow(ACADPROC.MainWindowHandle)
        Catch ex As Exception
        End Try

        ' Each CAD variant returns the picked entity and the pick point through a different
        ' variable pattern. All three end with the entity in objЗП and the pick point in pt1. pt1
        ' is used later to decide which polyline end is the start.
        Try
            If progIDstr = "AutoCAD.Application" Then
                Dim PICKPT As Object = Nothing
                Activdoc.Utility.GetEntity(objЗП, PICKPT, "Выберите закрытый переход или полилинию!")
                pt1 = PICKPT
            End If
            If progIDstr = "NanoCAD.Application" Then
                Try
                    ' Clears any existing selection first; an error from this command is ignored.
                    Activdoc.SendCommand("UnSelectAll" & vbCr)
                Catch ex As Exception
                End Try
                Dim ENTNANO As Object = Nothing
                pt1 = Nothing
                Activdoc.Utility.GetEntity(ENTNANO, pt1, "Выберите закрытый переход или полилинию!")
                objЗП = ENTNANO
            End If
            If progIDstr = "BricscadApp.AcadApplication" Then
                Dim PICKPTBR As Object = Nothing
                Activdoc.Utility.GetEntity(objЗП, PICKPTBR, "Выберите закрытый переход или полилинию!")
                pt1 = PICKPTBR
            End If
        Catch ex As Exception
            Try
                ' A cancelled or failed pick raises an exception here, which shows a transient
                ' message and aborts.
                Dim TOAST As New ToastForm(rng.Next(2000, 2000), "Выберите закрытый переход или полилинию!") With {.Height = rng.Next(100, 100)}
                TOAST.Show()
            Catch
            End Try
            GoTo 130
        End Try

        ' array holds plan station coordinates, X in column 0 and Y in column 1. Row 0 is the
        ' start, row j is the end, and rows 1..j-1 are the intermediate stations, with room for up
        ' to 2001 rows.
        Dim CHISLO As Integer = 0
        Dim array(2000, 1) As Object
        Dim j As Integer = 1
        Dim P1(2), P2(2), ZOOM1(2), ZOOM2(2) As Double
        Dim DLINAZP As Double = 0
        ' ZIKL = 0 numbers the profile stations forward from the profile start; ZIKL = 1 numbers
        ' them backward from the profile end. Only the polyline branch can set it to 1.
        Dim ZIKL As Integer = 0

        ' Any other entity type, or a block with a different effective name, shows a message and
        ' aborts.
        If objЗП.ObjectName = "AcDbBlockReference" Or objЗП.ObjectName = "AcDbPolyline" Then
            If objЗП.ObjectName = "AcDbBlockReference" Then
                If objЗП.EffectiveName = "ГНБ" Then
                    CHISLO = 1
                    Try
                        Dim Форм_1 As Отметки_ЗП = New Отметки_ЗП 'задаем рабочую форму
                        ' The dialog result itself is not checked. Only the shared flag MOZHNO
                        ' decides whether to continue, and "0" aborts. RAST, OSTRUB, OSTRUB1 and
                        ' SLOYOTM are read from shared state after this point.
                        If Форм_1.ShowDialog = Windows.Forms.DialogResult.OK Then
                        End If
                        If MOZHNO = "0" Then GoTo 130
                    Catch ex As Exception
                    End Try
                    ' Hides every toolbar item and shows the progress bar instead; the cleanup
                    ' label reverses this.
                    ToolStripProgressBar1.Minimum = 0
                    ToolStripProgressBar1.Value = 0
                    ToolStripProgressBar1.Step = 1
                    For IRLZ1z = 0 To ToolStrip1.Items.Count - 1
                        ToolStrip1.Items(IRLZ1z).Visible = False
                    Next
                    ToolStripProgressBar1.Visible = True

                    ' The fifth dynamic property is used as the crossing length and the sixth as
                    ' its angle in radians. Together they give the end point P2 from the insertion
                    ' point P1.
                    Dim VGNB As Object = objЗП.GetDynamicBlockProperties
                    P1 = objЗП.Insertionpoint
                    P2(0) = P1(0) + VGNB(4).value * Math.Cos(VGNB(5).value)
                    P2(1) = P1(1) + VGNB(4).value * Math.Sin(VGNB(5).value)
                    P2(2) = 0
                    ZOOM1(0) = P1(0)
                    ZOOM1(1) = P1(1)
                    ZOOM1(2) = 0
                    ZOOM2(0) = P2(0)
                    ZOOM2(1) = P2(1)
                    ZOOM2(2) = 0
                    array(0, 0) = P1(0)
                    array(0, 1) = P1(1)
                    DLINAZP = VGNB(4).value
                    Dim BETA As Double
                    BETA = RAST
                    ' Stations are interpolated along the straight segment every RAST units while
                    ' they stay strictly short of the end, and then the end point itself is added.
                    ' For example, with length 25 and RAST 10, rows 0..3 get offsets 0, 10, 20 and
                    ' 25, so j = 3.
                    While DLINAZP - BETA > 0
                        array(j, 0) = P1(0) + (P2(0) - P1(0)) * BETA / DLINAZP
                        array(j, 1) = P1(1) + (P2(1) - P1(1)) * BETA / DLINAZP
                        BETA = BETA + RAST
                        j = j + 1
                    End While
                    array(j, 0) = P2(0)
                    array(j, 1) = P2(1)
                Else
                    Try
                        Dim TOAST As New ToastForm(rng.Next(2000, 2000), "Выберите закрытый переход или полилинию!") With {.Height = rng.Next(100, 100)}
                        TOAST.Show()
                    Catch
                    End Try
                    GoTo 130
                End If
            End If

            ' A polyline is divided with the CAD MEASURE command, which drops point objects on the
            ' current layer. The handles of points already on that layer are recorded first, so
            ' only the new points are collected and deleted afterwards.
            If objЗП.ObjectName = "AcDbPolyline" Then 'если полилиния
                CHISLO = 2
                Try
                    Dim Форм_1 As Отметки_ЗП = New Отметки_ЗП 'задаем рабочую форму
                    If Форм_1.ShowDialog = Windows.Forms.DialogResult.OK Then
                    End If
                    If MOZHNO = "0" Then GoTo 130
                Catch ex As Exception
                End Try
                ToolStripProgressBar1.Minimum = 0
                ToolStripProgressBar1.Value = 0
                ToolStripProgressBar1.Step = 1
                For IRLZ1z = 0 To ToolStrip1.Items.Count - 1
                    ToolStrip1.Items(IRLZ1z).Visible = False
                Next
                ToolStripProgressBar1.Visible = True

                ' The filter uses DXF group code 0 (entity type "point") and 8 (layer name).
                ' Select mode 5 selects every matching object in the drawing.
                Dim FilterType As Short() = New Short(1) {}
                Dim FilterData As Object() = New Object(1) {}
                ' Pre-existing point handles are joined as "^handle" tokens, so a later Contains
                ' check can tell new points from old ones.
                Dim [HANDLES] As String = ""
                Dim SLOY As String = Activdoc.ActiveLayer.Name
                Dim SSETS, SSET As Object
                Try
                    SSETS = Activdoc.SelectionSets
                    For Each SSET In SSETS
                        ' Selection set names must be unique, so an existing "Brirolio" set is
                        ' removed before Add.
                        If SSET.Name = "Brirolio" Then
                            SSET.Delete()
                            Exit For
                        End If
                    Next
                    FilterType = New Short(1) {}
                    FilterData = New Object(1) {}
                    FilterType(0) = 0
                    FilterData(0) = "point"
                    FilterType(1) = 8
                    FilterData(1) = SLOY
                    SSET = Activdoc.SelectionSets.Add("Brirolio")
                    SSET.Select(5, , , FilterType, FilterData)
                    For Each PTOBJ As Object In SSET
                        [HANDLES] = [HANDLES] + "^" + PTOBJ.Handle
                    Next
                Catch ex As Exception
                End Try
                Try
                    ' The polyline length is kept in DLINAZP to compare with the profile span at
                    ' the end; if it cannot be read, it stays 0.
                    DLINAZP = objЗП.Length
                Catch ex As Exception
                End Try
                Try
                    ' Builds a LISP (handent ...) expression so MEASURE receives the polyline by
                    ' handle. The command answers "_Y" to the block-alignment prompt and then
                    ' passes RAST as the segment length.
                    Dim HANDENT As String = "(handent """ + objЗП.Handle + """" + ")"
                    Dim KOMANDA As String = "_.measure "
                    KOMANDA = KOMANDA & HANDENT & vbCr & "_Y" & vbCr & RAST & vbCr
                    Activdoc.SendCommand(KOMANDA)
                    SSETS = Activdoc.SelectionSets
                    For Each SSET In SSETS
                        If SSET.Name = "Brirolio" Then
                            SSET.Delete()
                            Exit For
                        End If
                    Next
                    FilterType = New Short(1) {}
                    FilterData = New Object(1) {}
                    FilterType(0) = 0
                    FilterData(0) = "point"
                    FilterType(1) = 8
                    FilterData(1) = SLOY
                    SSET = Activdoc.SelectionSets.Add("Brirolio")
                    SSET.Select(5, , , FilterType, FilterData)
                    ' Row 0 is the first vertex. New points are appended in the order the
                    ' selection set returns them, and the last vertex becomes row j.
                    P1 = objЗП.Coordinate(0)
                    array(0, 0) = P1(0)
                    array(0, 1) = P1(1)
                    For Each TOCHKA As Object In SSET
                        If Not [HANDLES].Contains("^" + TOCHKA.Handle) Then
                            array(j, 0) = TOCHKA.Coordinates(0)
                            array(j, 1) = TOCHKA.Coordinates(1)
                            j = j + 1
                        End If
                    Next
                    ' For a lightweight polyline, Coordinates is a flat X,Y list, so Length/2 - 1
                    ' is the index of the last vertex. For example, 8 values give vertex index 3.
                    P1 = objЗП.Coordinate(objЗП.Coordinates.Length / 2 - 1)
                    array(j, 0) = P1(0)
                    array(j, 1) = P1(1)
                    Try
                        ' Removes only the points MEASURE created, leaving any earlier points on
                        ' the layer in place.
                        For Each UDAL As Object In SSET
                            If Not [HANDLES].Contains("^" + UDAL.Handle) Then
                                UDAL.delete()
                            End If
                        Next
                    Catch ex As Exception
                    End Try
                Catch ex As Exception
                End Try
                Try
                    Dim NACH(2) As Double
                    NACH(0) = array(0, 0)
                    NACH(1) = array(0, 1)
                    Dim KON(2) As Double
                    KON(0) = array(j, 0)
                    KON(1) = array(j, 1)
                    Dim VYBOR(2) As Double
                    VYBOR(0) = pt1(0)
                    VYBOR(1) = pt1(1)
                    Dim PEREVOROT As Boolean = False
                    ' If the user's pick point is nearer the last vertex than the first, the
                    ' crossing is treated as running the other way. The endpoints are swapped, and
                    ' the middle rows are reversed below.
                    If Math.Sqrt((NACH(0) - VYBOR(0)) ^ 2 + (NACH(1) - VYBOR(1)) ^ 2) > Math.Sqrt((KON(0) - VYBOR(0)) ^ 2 + (KON(1) - VYBOR(1)) ^ 2) Then
                        PEREVOROT = True
                        array(0, 0) = KON(0)
                        array(0, 1) = KON(1)
                        array(j, 0) = NACH(0)
                        array(j, 1) = NACH(1)
                    End If
                    ' The intermediate rows 1..j-1 are reversed in place via OBRAT only when the
                    ' endpoints were swapped above. The
                    ' endpoints at rows 0 and j are not moved.
                    If PEREVOROT Then
                        ' OBRAT receives rows 1..j-1 in reverse order and is then copied back.
                        ' With j = 4, rows 1,2,3 become 3,2,1.
                        Dim OBRAT(j, 1) As Object
                        Dim NOMOBR As Integer = j - 1
                        For IOBR = 1 To j - 1
                            OBRAT(NOMOBR, 0) = array(IOBR, 0)
                            OBRAT(NOMOBR, 1) = array(IOBR, 1)
                            NOMOBR = NOMOBR - 1
                        Next
                        For IOBR = 1 To j - 1
                            array(IOBR, 0) = OBRAT(IOBR, 0)
                            array(IOBR, 1) = OBRAT(IOBR, 1)
                        Next
                    End If
                    ' If the first collected point coincides with the start vertex, rows 1..j are
                    ' shifted down one place and j is decremented, which drops the duplicate.
                    If array(0, 0) = array(1, 0) And array(0, 1) = array(1, 1) Then
                        For ISDV = 1 To j
                            array(ISDV, 0) = array(ISDV + 1, 0)
                            array(ISDV, 1) = array(ISDV + 1, 1)
                        Next
                        j = j - 1
                    End If
                    ' ZIKL becomes 1 when the first gap is shorter than the last. Profile stations
                    ' are then generated from KONPT backward, so their numbering and labels line
                    ' up with this plan order.
                    If Math.Sqrt(CDbl(array(0, 0) - array(1, 0)) ^ 2 + CDbl(array(0, 1) - array(1, 1)) ^ 2) < Math.Sqrt(CDbl(array(j, 0) - array(j - 1, 0)) ^ 2 + CDbl(array(j, 1) - array(j - 1, 1)) ^ 2) Then
                        ZIKL = 1
                    End If
                    ' The zoom window at the end spans the start and end stations.
                    ZOOM1(0) = array(0, 0)
                    ZOOM1(1) = array(0, 1)
                    ZOOM1(2) = 0
                    ZOOM2(0) = array(j, 0)
                    ZOOM2(1) = array(j, 1)
                    ZOOM2(2) = 0
                Catch ex As Exception
                End Try
            End If
        Else
            Try
                Dim TOAST As New ToastForm(rng.Next(2000, 2000), "Выберите закрытый переход или полилинию!") With {.Height = rng.Next(100, 100)}
                TOAST.Show()
            Catch
            End Try
            GoTo 130
        End If

        ' HND_DOC is the opened profile drawing. It is kept outside the Try so the outer Catch can
        ' close it on failure.
        Dim HND_DOC As Object = Nothing
        Try
            Dim Cf As OpenFileDialog = New OpenFileDialog()

            Dim ThWss1(1000, 4) As Object '''' Здесь храним координаты для рисования прямоугольников (кол-во диапазонов углов от ЗП)

            ' PEREBIVKA rows hold ground-line segments as start X, start Y, end X and end Y. OPIS
            ' collects one formatted height string per labelled station.
            Dim PEREBIVKA(1000, 4) As Object
            Dim OPIS(1000) As Object
            ' NACHPT starts at 5000 and KONPT at 0, so the scan below pulls them to the smallest
            ' and largest X of the qualifying profile points. Only X below 5000 can replace the
            ' start value.
            Dim NACHPT As Object = 5000 ''координаты прямоугольников, нижняя точка начала ОП
            Dim KONPT As Object = 0 '' верхняя точка конца ОП
            Dim NOMERPT As Object = 0 ''счетчик точек
            Dim NOMERPEREBIVKA As Object = 0 '''' счетчик перебивок на профиле
            Dim NOMERZNVEL As Object = 0
            Dim STARTNVELOP As String = ""
            Dim TPNAPIP As String = ""
            Dim TOCHKOTSCHETA As String = ""
            Cf.Filter = "Файл профиля закрытого перехода (*.dwg*)|*.dwg*"

            Cf.Multiselect = False
            If Cf.ShowDialog = Windows.Forms.DialogResult.OK Then

                Try
                    Dim Cfable(100) As String ' создаем массив где будут перечислено табличные параметры блока и задаем это через формулу
                    For CFI = 0 To 100
                        Cfable(CFI) = ""
                    Next CFI

                    Try
                        ' Reads the file's summary properties into Cfable. The entry at index
                        ' DISTANCE must carry the profile marker text, or the run stops with a
                        ' message.
                        GetPropertiesTest(Cf.FileName, Cfable)
                    Catch ex As Exception
                    End Try
                    If Cfable(DISTANCE) <> "Профиль закрытого перехода" Then
                        Try
                            Dim TOAST As New ToastForm(rng.Next(2000, 2000), "Выберите файл с профилем ЗП!") With {.Height = rng.Next(100, 100)}
                            TOAST.Show()
                        Catch
                        End Try
                        GoTo 130
                    End If
                Catch ex As Exception
                End Try

                ' The profile drawing is opened in the same CAD application and becomes its own
                ' document, separate from Activdoc.
                HND_DOC = AcadApp.Documents.Open(Cf.FileName)
                Dim acadContainer As Object = HND_DOC.ModelSpace
                ' The progress bar gets one step per model-space object plus roughly one per
                ' station.
                ToolStripProgressBar1.Maximum = acadContainer.Count - 1 + j

                ' The custom summary property "Точка отсчета" is the elevation offset added to
                ' every profile Y before it is formatted.
                HND_DOC.SummaryInfo.GetCustomByKey("Точка отсчета", TOCHKOTSCHETA)

                Dim NOMOBJ As Object
                Dim PND, VPND, LTTBK As Object
                ' A single pass over model space collects three kinds of data: the X span of
                ' "точка ГНБ" points, the well segments from "Скважина ГНБ" blocks, and the lines
                ' on the "Профиль_Черные отметки" layer.
                For NOMOBJ = 0 To acadContainer.Count - 1 ''' пробуем пробегать циклом все объекты в пространстве чертежа
                    ToolStripProgressBar1.PerformStep()
                    If acadContainer.Item(NOMOBJ).ObjectName = "AcDbBlockReference" Then
                        If acadContainer.Item(NOMOBJ).EffectiveName = "точка ГНБ" Then
                            PND = acadContainer.Item(NOMOBJ)
                            VPND = PND.getdynamicblockproperties ''''когда нашел блок точка гнб, задаем прямоугольники половины ТПМСП
                            ' Only points whose eighth dynamic property reads "С ТОЧКОЙ" and whose
                            ' X is positive count toward the span.
                            If VPND(7).value = "С ТОЧКОЙ" Then
                                LTTBK = PND.GetAttributes
                                pt1 = PND.Insertionpoint
                                If pt1(0) > 0 Then
                                    If NACHPT > pt1(0) Then
                                        NACHPT = pt1(0)
                                        ' The dot in the offset string is replaced with a comma
                                        ' before CDbl, so the conversion expects a culture with a
                                        ' comma decimal separator.
                                        STARTNVELOP = Format(VPND(2).value + CDbl(TOCHKOTSCHETA.Replace(".", ",")), "0.00")
                                    End If

                                    If KONPT < pt1(0) Then
                                        KONPT = pt1(0)
                                        TPNAPIP = Format(VPND(2).value + CDbl(TOCHKOTSCHETA.Replace(".", ",")), "0.00")
                                    End If
                                End If
                            End If
                        End If

                        If acadContainer.Item(NOMOBJ).EffectiveName = "Скважина ГНБ" Then
                            VPND = acadContainer.Item(NOMOBJ).getdynamicblockproperties
                            ' Each well block is a segment from its insertion point to a point at
                            ' the third property's distance along the fourth property's angle. The
                            ' sixteenth property is stored as a width that later offsets the
                            ' height by half its value.
                            pt1 = acadContainer.Item(NOMOBJ).Insertionpoint
                            СТАРТ(0) = pt1(0) + VPND(2).value * Math.Cos(VPND(3).value)
                            СТАРТ(1) = pt1(1) + VPND(2).value * Math.Sin(VPND(3).value)

                            ThWss1(NOMERPT, 0) = pt1(0) ''координаты всех прямоугольников
                            ThWss1(NOMERPT, 1) = pt1(1)
                            ThWss1(NOMERPT, 2) = СТАРТ(0)
                            ThWss1(NOMERPT, 3) = СТАРТ(1)
                            ThWss1(NOMERPT, 4) = VPND(15).value 'НОМЕР НИТКИ В ДОЛЖНОСТИ ФЛ ТПМСП

                            NOMERPT = NOMERPT + 1
                        End If
                    End If

                    If acadContainer.Item(NOMOBJ).ObjectName = "AcDbLine" Then ''если не блок, а линия
                        If acadContainer.Item(NOMOBJ).Layer = "Профиль_Черные отметки" Then ''выбираем только линии с такими именами
                            PEREBIVKA(NOMERPEREBIVKA, 0) = acadContainer.Item(NOMOBJ).Startpoint(0) ''записываем в новое пустое поле массива координаты начала и конца линии
                            PEREBIVKA(NOMERPEREBIVKA, 1) = acadContainer.Item(NOMOBJ).Startpoint(1)
                            PEREBIVKA(NOMERPEREBIVKA, 2) = acadContainer.Item(NOMOBJ).Endpoint(0)
                            PEREBIVKA(NOMERPEREBIVKA, 3) = acadContainer.Item(NOMOBJ).Endpoint(1)
                            NOMERPEREBIVKA = NOMERPEREBIVKA + 1
                        End If
                    End If
                Next

                ' COUNT9 counts stations. Each station's profile X is NACHPT + RAST·COUNT9 when
                ' going forward, or KONPT − RAST·COUNT9 when going backward.
                Dim COUNT9 As Integer = 0
                Dim PSTPT1(2), PSTPT2(2), VREMPT(2) As Double

                Try
                    Dim NOMLIN, NOMSKV As Object
                    Dim bDefinition, tgbloka, tgblok As Object
                    If ZIKL = 0 Then
                        ' The 0.001 tolerance keeps the last station when floating error puts it
                        ' just past KONPT. For example, NACHPT 10, KONPT 40 and RAST 10 give
                        ' stations at 10, 20, 30 and 40.
                        While NACHPT + RAST * COUNT9 <= KONPT + 0.001 '''' цикл для создания текста отметок ЗП по точкам ГНБ
                            ToolStripProgressBar1.PerformStep()
                            For NOMLIN = 0 To NOMERPEREBIVKA - 1 'ВТОРОЙ ЦИКЛ ДЛЯ ПОИСКА ПЕРЕБИВОК
                                ' Matches a ground segment whose X range covers the station,
                                ' whichever way the line was drawn, and interpolates its Y into
                                ' P2(1). If no segment covers the station, P2(1) keeps its
                                ' previous value.
                                If (PEREBIVKA(NOMLIN, 0) < PEREBIVKA(NOMLIN, 2) And PEREBIVKA(NOMLIN, 0) <= NACHPT + RAST * COUNT9 And PEREBIVKA(NOMLIN, 2) >= NACHPT + RAST * COUNT9) Or (PEREBIVKA(NOMLIN, 0) > PEREBIVKA(NOMLIN, 2) And PEREBIVKA(NOMLIN, 0) >= NACHPT + RAST * COUNT9 And PEREBIVKA(NOMLIN, 2) <= NACHPT + RAST * COUNT9) Then
                                    '' а это мегасложное условие - всем условиям - если только начало линии больше конца (>=< так надо именно) и наоборот
                                    P2(1) = PEREBIVKA(NOMLIN, 3) + (PEREBIVKA(NOMLIN, 1) - PEREBIVKA(NOMLIN, 3)) * (NACHPT + RAST * COUNT9 - PEREBIVKA(NOMLIN, 2)) / (PEREBIVKA(NOMLIN, 0) - PEREBIVKA(NOMLIN, 2))
                                    ' Setting the loop variable to its last value ends the For
                                    ' after the first matching segment.
                                    NOMLIN = NOMERPEREBIVKA - 1
                                End If
                            Next
                            P2(0) = NACHPT + RAST * COUNT9
                            P2(2) = 0
                            ' Each station gets a "точка ГНБ" block in the profile drawing.
                            ' Attribute 0 holds the station number, and the first dynamic property
                            ' holds the ground height.
                            bDefinition = HND_DOC.ModelSpace.InsertBlock(P2, "точка ГНБ", 1, 1, 1, 0)
                            tgbloka = bDefinition.GetAttributes
                            tgblok = bDefinition.getdynamicblockproperties
                            tgbloka(0).Textstring = CStr(COUNT9)
                            tgblok(0).value = P2(1)

                            For NOMSKV = 0 To NOMERPT - 1
                                PSTPT1(0) = ThWss1(NOMSKV, 0)
                                PSTPT1(1) = ThWss1(NOMSKV, 1)
                                PSTPT2(0) = ThWss1(NOMSKV, 2)
                                PSTPT2(1) = ThWss1(NOMSKV, 3)
                                ' Endpoints are ordered by X so the covering test and the
                                ' interpolation below work for a well drawn in either direction.
                                If PSTPT1(0) > PSTPT2(0) Then
                                    VREMPT(0) = PSTPT1(0)
                                    VREMPT(1) = PSTPT1(1)
                                    PSTPT1(0) = PSTPT2(0)
                                    PSTPT1(1) = PSTPT2(1)
                                    PSTPT2(0) = VREMPT(0)
                                    PSTPT2(1) = VREMPT(1)
                                End If
                                If NACHPT + RAST * COUNT9 >= PSTPT1(0) And NACHPT + RAST * COUNT9 <= PSTPT2(0) Then
                                    If OSTRUB = 1 Then
                                        ' The pipe-axis height is linearly interpolated along the
                                        ' well segment. For example, with a segment from (0,-2) to
                                        ' (10,-4) at X = 5, the height is -2·5/10 - 2 = -3, and an
                                        ' offset of 100 formats as "97.00 о.тр.".
                                        tgblok(2).value = (PSTPT2(1) - PSTPT1(1)) * (NACHPT + RAST * COUNT9 - PSTPT1(0)) / (PSTPT2(0) - PSTPT1(0)) + PSTPT1(1)
                                        OPIS(NOMERZNVEL) = Format(tgblok(2).value + CDbl(TOCHKOTSCHETA.Replace(".", ",")), "0.00") + " о.тр."
                                        NOMERZNVEL = NOMERZNVEL + 1
                                    End If
                                    If OSTRUB = 0 Then ''' в траншее ЭП
                                        Dim pfs As Object = Activdoc.ModelSpace.AddLine(PSTPT2, PSTPT1)
                                        ' A temporary line in the active drawing supplies the
                                        ' segment angle. Width/(2·cos angle) is the vertical
                                        ' distance from the axis to the pipe surface, which is
                                        ' added here and subtracted in the OSTRUB = 2 branch. The
                                        ' temporary line is deleted afterwards.
                                        tgblok(2).value = (PSTPT2(1) - PSTPT1(1)) * (NACHPT + RAST * COUNT9 - PSTPT1(0)) / (PSTPT2(0) - PSTPT1(0)) + PSTPT1(1) + CDbl(TOCHKOTSCHETA.Replace(".", ",")) + Math.Abs(ThWss1(NOMSKV, 4) / (2 * Math.Cos(pfs.angle))) - CDbl(TOCHKOTSCHETA.Replace(".", ","))
                                        OPIS(NOMERZNVEL) = Format(tgblok(2).value + CDbl(TOCHKOTSCHETA.Replace(".", ",")), "0.00") + " в.тр."
                                        NOMERZNVEL = NOMERZNVEL + 1
                                        pfs.Delete()
                                    End If
                                    If OSTRUB = 2 Then ''' в грунте
                                        Dim pfs As Object = Activdoc.ModelSpace.AddLine(PSTPT2, PSTPT1)
                                        tgblok(2).value = (PSTPT2(1) - PSTPT1(1)) * (NACHPT + RAST * COUNT9 - PSTPT1(0)) / (PSTPT2(0) - PSTPT1(0)) + PSTPT1(1) + CDbl(TOCHKOTSCHETA.Replace(".", ",")) - Math.Abs(ThWss1(NOMSKV, 4) / (2 * Math.Cos(pfs.angle))) - CDbl(TOCHKOTSCHETA.Replace(".", ","))
                                        OPIS(NOMERZNVEL) = Format(tgblok(2).value + CDbl(TOCHKOTSCHETA.Replace(".", ",")), "0.00") + " н.тр."
                                        NOMERZNVEL = NOMERZNVEL + 1
                                        pfs.Delete()
                                    End If
                                    ' Only the first well segment covering the station is used. If
                                    ' none covers it, OPIS gets no entry, and later labels shift
                                    ' up to fill the gap.
                                    NOMSKV = NOMERPT - 1
                                End If
                            Next
                            COUNT9 = COUNT9 + 1
                        End While '' конец цикла для точек ГНБ
                    Else
                        ' In backward mode, stations are numbered down from j - 1. OPIS is filled
                        ' from index j downward, so the first station generated, at KONPT, lands
                        ' in the last plan row.
                        NOMERZNVEL = j
                        Dim POSLNOMER As Integer = NOMERZNVEL - 1
                        ' Stations run from KONPT down toward NACHPT with the same 0.001
                        ' tolerance. The progress bar is not stepped in this direction.
                        While KONPT - RAST * COUNT9 + 0.001 > NACHPT
                            For NOMLIN = 0 To NOMERPEREBIVKA - 1 'ВТОРОЙ ЦИКЛ ДЛЯ ПОИСКА ПЕРЕБИВОК
                                If (PEREBIVKA(NOMLIN, 0) < PEREBIVKA(NOMLIN, 2) And PEREBIVKA(NOMLIN, 0) <= KONPT - RAST * COUNT9 And PEREBIVKA(NOMLIN, 2) >= KONPT - RAST * COUNT9) Or (PEREBIVKA(NOMLIN, 0) > PEREBIVKA(NOMLIN, 2) And PEREBIVKA(NOMLIN, 0) >= KONPT - RAST * COUNT9 And PEREBIVKA(NOMLIN, 2) <= KONPT - RAST * COUNT9) Then
                                    '' а это мегасложное условие - всем условиям - если только начало линии больше конца (>=< так надо именно) и наоборот
                                    P2(1) = PEREBIVKA(NOMLIN, 3) + (PEREBIVKA(NOMLIN, 1) - PEREBIVKA(NOMLIN, 3)) * (KONPT - RAST * COUNT9 - PEREBIVKA(NOMLIN, 2)) / (PEREBIVKA(NOMLIN, 0) - PEREBIVKA(NOMLIN, 2))
                                    NOMLIN = NOMERPEREBIVKA - 1
                                End If
                            Next
                            P2(0) = KONPT - RAST * COUNT9
                            P2(2) = 0
                            bDefinition = HND_DOC.ModelSpace.InsertBlock(P2, "точка ГНБ", 1, 1, 1, 0)
                            tgbloka = bDefinition.GetAttributes
                            tgblok = bDefinition.getdynamicblockproperties
                            tgbloka(0).Textstring = CStr(POSLNOMER - COUNT9)
                            tgblok(0).value = P2(1)

                            For NOMSKV = 0 To NOMERPT - 1
                                PSTPT1(0) = ThWss1(NOMSKV, 0)
                                PSTPT1(1) = ThWss1(NOMSKV, 1)
                                PSTPT2(0) = ThWss1(NOMSKV, 2)
                                PSTPT2(1) = ThWss1(NOMSKV, 3)
                                If PSTPT1(0) > PSTPT2(0) Then
                                    VREMPT(0) = PSTPT1(0)
                                    VREMPT(1) = PSTPT1(1)
                                    PSTPT1(0) = PSTPT2(0)
                                    PSTPT1(1) = PSTPT2(1)
                                    PSTPT2(0) = VREMPT(0)
                                    PSTPT2(1) = VREMPT(1)
                                End If
                                If KONPT - RAST * COUNT9 >= PSTPT1(0) And KONPT - RAST * COUNT9 <= PSTPT2(0) Then
                                    If OSTRUB = 1 Then
                                        tgblok(2).value = (PSTPT2(1) - PSTPT1(1)) * (KONPT - RAST * COUNT9 - PSTPT1(0)) / (PSTPT2(0) - PSTPT1(0)) + PSTPT1(1)
                                        OPIS(NOMERZNVEL) = Format(tgblok(2).value + CDbl(TOCHKOTSCHETA.Replace(".", ",")), "0.00") + " о.тр."
                                        NOMERZNVEL = NOMERZNVEL - 1
                                    End If
                                    If OSTRUB = 0 Then ''' в траншее ЭП
                                        Dim pfs As Object = Activdoc.ModelSpace.AddLine(PSTPT2, PSTPT1)
                                        tgblok(2).value = (PSTPT2(1) - PSTPT1(1)) * (KONPT - RAST * COUNT9 - PSTPT1(0)) / (PSTPT2(0) - PSTPT1(0)) + PSTPT1(1) + CDbl(TOCHKOTSCHETA.Replace(".", ",")) + Math.Abs(ThWss1(NOMSKV, 4) / (2 * Math.Cos(pfs.angle))) - CDbl(TOCHKOTSCHETA.Replace(".", ","))
                                        OPIS(NOMERZNVEL) = Format(tgblok(2).value + CDbl(TOCHKOTSCHETA.Replace(".", ",")), "0.00") + " в.тр."
                                        NOMERZNVEL = NOMERZNVEL - 1
                                        pfs.Delete()
                                    End If
                                    If OSTRUB = 2 Then ''' в грунте
                                        Dim pfs As Object = Activdoc.ModelSpace.AddLine(PSTPT2, PSTPT1)
                                        tgblok(2).value = (PSTPT2(1) - PSTPT1(1)) * (KONPT - RAST * COUNT9 - PSTPT1(0)) / (PSTPT2(0) - PSTPT1(0)) + PSTPT1(1) + CDbl(TOCHKOTSCHETA.Replace(".", ",")) - Math.Abs(ThWss1(NOMSKV, 4) / (2 * Math.Cos(pfs.angle))) - CDbl(TOCHKOTSCHETA.Replace(".", ","))
                                        OPIS(NOMERZNVEL) = Format(tgblok(2).value + CDbl(TOCHKOTSCHETA.Replace(".", ",")), "0.00") + " н.тр."
                                        NOMERZNVEL = NOMERZNVEL - 1
                                        pfs.Delete()
                                    End If
                                    NOMSKV = NOMERPT - 1
                                End If
                            Next
                            COUNT9 = COUNT9 + 1
                        End While
                    End If

                    Try
                        ' OSTRUB1 = 1 keeps the profile drawing open and regenerates it to show
                        ' the new points; any other value closes it.
                        If OSTRUB1 = 1 Then
                            HND_DOC.Regen(1)
                        Else
                            HND_DOC.Close(Nothing)
                        End If
                    Catch ex As Exception
                    End Try

                    Try
                        Activdoc.Activate()
                        Dim pgp(2) As Double
                        Dim bDefinitionzp As Object
                        ' Plan rows 0..j each get a half-scale "Пикетаж" block on layer SLOYOTM,
                        ' labelled with the OPIS entry of the same index.
                        For COUNTPEP = 0 To j
                            pgp(0) = array(COUNTPEP, 0)
                            pgp(1) = array(COUNTPEP, 1)
                            pgp(2) = 0
                            Try
                                bDefinitionzp = Activdoc.ModelSpace.InsertBlock(pgp, "Пикетаж", 0.5, 0.5, 0.5, 0)
                            Catch ex As Exception
                                Try
                                    ' When the block definition is not in the drawing,
                                    ' InsertBlock1 is called and the insert is retried. If a final
                                    ' retry also fails, the user is told to insert the block by
                                    ' hand and the run aborts.
                                    InsertBlock1()
                                    bDefinitionzp = Activdoc.ModelSpace.InsertBlock(pgp, "Пикетаж", 0.5, 0.5, 0.5, 0)
                                Catch
                                    Try
                                        bDefinitionzp = Activdoc.ModelSpace.InsertBlock(pgp, "Пикетаж", 0.5, 0.5, 0.5, 0)
                                    Catch
                                        MsgBox("Нет доступа к шаблону блоков, вставь блок в файл вручную!!!", vbCritical + vbSystemModal, "Ошибка")
                                        GoTo 130
                                    End Try
                                End Try
                            End Try
                            ' The layer is added only for the first block; adding it when it
                            ' already exists throws, and then the layer is just assigned.
                            If COUNTPEP = 0 Then
                                Try
                                    Dim NOVSLOY As Object = Activdoc.Layers.Add(SLOYOTM)
                                    bDefinitionzp.Layer = SLOYOTM
                                Catch ex As Exception
                                    Try
                                        bDefinitionzp.Layer = SLOYOTM
                                    Catch
                                    End Try
                                End Try
                            Else
                                bDefinitionzp.layer = SLOYOTM
                            End If
                            tgbloka = bDefinitionzp.GetAttributes
                            tgbloka(0).Textstring = OPIS(COUNTPEP)
                        Next
                    Catch ex As Exception
                    End Try
                Catch ex As Exception
                End Try

                Try
                    AcadApp.Update()
                    ' Zooms the active drawing to the window from the first to the last plan
                    ' station.
                    Activdoc.Application.ZoomWindow(ZOOM1, ZOOM2)
                Catch ex As Exception
                End Try

                ' A mismatch of more than 0.1 between the plan length and the profile span is
                ' reported alongside success. For example, a polyline of 120.0 against a span of
                ' 119.8 triggers the note.
                If Math.Abs(DLINAZP - (KONPT - NACHPT)) > 0.1 Then
                    MsgBox("Команда выполнена УСПЕШНО!!!" + vbCr + "...но длина профиля не совпадает с длиной ЗП по плану", vbInformation + vbSystemModal, "Сообщение")
                Else
                    MsgBox("Команда выполнена УСПЕШНО!!!", vbInformation + vbSystemModal, "Сообщение")
                End If
            End If
        Catch ex As Exception
            Try
                ' On an unexpected failure after the profile was opened, it is closed; errors
                ' while closing are ignored.
                If HND_DOC IsNot Nothing Then HND_DOC.Close(Nothing)
            Catch
            End Try
        End Try

130:

        ' Every exit path reaches this cleanup, which shows the toolbar items again and hides and
        ' resets the progress bar.
        For IRLZ1z = 0 To ToolStrip1.Items.Count - 1
            ToolStrip1.Items(IRLZ1z).Visible = True
        Next
        ToolStripProgressBar1.Visible = False
        ToolStripProgressBar1.Value = 0

    End Sub

End Class

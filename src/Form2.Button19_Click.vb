' Builds the span profile drawing through the CAD program's COM automation, all inside one click
' handler. Control runs from top to bottom. It validates the input, asks for a save name, attaches
' to the CAD program and opens a template. A chain of separate Try blocks then draws into model
' space, resizes template blocks and fills paper-space tables before SaveAs. The blocks pass
' shared values forward: the support points ot and otk, the datum ko, the scale divisors fact1 and
' fact2, and the top heights pp1 and pp2. Moving a block earlier would leave the values it reads
' unset. Each GoTo konec lands on a label that tries to stop the helper thread started before
' attaching.
Imports System.Runtime.InteropServices
Imports System.Threading
Partial Public Class Form2
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Builds the whole span profile in one pass. It checks the input, attaches to the CAD program,
    ''' opens the template, and draws the supports, ground, crossing, existing line and wire curves.
    ''' It then resizes the grid and border, fills the paper-space tables and saves under the chosen
    ''' name. Most steps sit in their own Try, so a failing step is skipped and the later ones still
    ''' run. A blank or non-numeric field that the heights rest on stops the build with a message.
    ''' </summary>
    Private Sub Button19_Click(sender As Object, e As EventArgs) Handles Button19.Click
        ' ot and otk are the insertion points of the first and second support in model-space
        ' units. x is 5 plus the distance divided by fact2, and y is the ground elevation minus
        ' the datum ko, divided by fact1. Most later geometry, including the ground line, the
        ' wires and the frame size, is measured from these two points.
        Dim ot(2) As Double
        Dim otk(2) As Double
        Dim block As Object
        Dim bloc1 As Object
        Dim block3 As Object
        Dim att As Object
        Dim dim1 As Object
        Dim dimOp2 As Object = Nothing
        Dim dimOp1 As Object = Nothing
        ' ob becomes 1 when the crossing communication cannot be placed, either because no ground
        ' segment lies under it or because its top is not above the ground. The drawing is still
        ' saved, and the final message reports the problem instead.
        Dim ob As Integer = 0

        Dim zap As String
        Dim zag As String
        Dim st As MsgBoxStyle
        Dim otv As MsgBoxResult
        zap = "Вы уверены, что хотите построить профиль ВЛ???"
        st = MsgBoxStyle.YesNoCancel
        zag = "Сообщение"

        ' Only a Yes answer reaches the Else branch. No or Cancel leaves the handler at once
        ' without reaching konec, which is harmless because no thread has been started yet.
        otv = MsgBox(zap, st + MsgBoxStyle.Question + TopMostMsg, zag)
        If otv = MsgBoxResult.No Or otv = MsgBoxResult.Cancel Or otv = MsgBoxResult.Abort Or otv = MsgBoxResult.Ignore Then

        Else

            Try
                ' A crossing type at index 1 or 2 needs both its distance from the first support
                ' and its width. Later code places the crossing at 5 + TextBox48 / fact2 and
                ' shifts its far edge by TextBox52 / fact2, so a blank value would fail conversion
                ' there and a zero would put both edges on one spot.
                If (ComboBox28.SelectedIndex = 1 Or ComboBox28.SelectedIndex = 2) And (TextBox48.Text = "0" Or TextBox48.Text = "" Or TextBox52.Text = "0" Or TextBox52.Text = "") Then
                    MsgBox("Заполни параметры пересечения!!!", vbCritical + MsgBoxStyle.SystemModal, "Ошибка")
                    GoTo konec
                End If
            Catch ex As Exception

            End Try
            Try
                ' A chosen communication needs a nonzero distance in TextBox56, because its x is
                ' taken as 5 + TextBox56 / fact2 when the ground under it is looked up.
                If ComboBox32.Text <> "" And ComboBox32.Text <> Nothing Then
                    If TextBox56.Text = "" Or TextBox56.Text = "0" Then
                        MsgBox("Не выбрано расстояние от опоры №" + TextBox30.Text + "!!!", vbCritical + MsgBoxStyle.SystemModal, "Ошибка")
                        GoTo konec
                    End If
                    If RadioButton7.Checked = True Then
                        MsgBox("При построении профиля коммуникацию можно поставить только на землю", vbCritical + MsgBoxStyle.SystemModal, "Ошибка")
                        GoTo konec
                    End If
                End If
            Catch ex As Exception


            End Try


            Dim objAcad As Object = Nothing

            Dim doc1 As Object = Nothing

            ' The suggested file name embeds TextBox45, the same text later written as the title
            ' above the grid. An existing file is refused rather than overwritten, and a cancelled
            ' dialog falls straight through to konec.
            SaveFileDialog1.FileName = "Профиль ВЛ (" + TextBox45.Text + ")"
            SaveFileDialog1.Filter = "(*.dwg)|*.dwg|All files (*.*)|*.*"
            If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
                If System.IO.File.Exists(SaveFileDialog1.FileName) Then
                    MsgBox("Файл с таким именем уже существует!!!", vbCritical + MsgBoxStyle.SystemModal, "Ошибка")
                Else

                    Try
                        ' thread1 runs StartForm alongside the build. It is aborted after saving
                        ' and again at konec, each time inside a Try, because the abort call can
                        ' throw, for example when thread1 is Nothing.
                        thread1 = New Thread(AddressOf StartForm)
                        thread1.Start()
                    Catch ex As Exception

                    End Try

                    ' Form1.progIDstr decides how to attach. For this ProgID the code tries a
                    ' running instance first, then a version-specific ProgID, and finally starts a
                    ' new instance and waits five seconds before using it. If progIDstr matches
                    ' none of the three checked values, objAcad stays Nothing and the template
                    ' Open below fails into its catch with the open-error message.
                    If Form1.progIDstr = "AutoCAD.Application" Then
                        Try
                            objAcad = Marshal.GetActiveObject(Form1.progIDstr)
                        Catch ex As Exception
                            Try
                                objAcad = Marshal.GetActiveObject("AutoCAD.Application.18.1")
                            Catch
                                Try
                                    Dim acadType As Type
                                    acadType = Type.GetTypeFromProgID("AutoCAD.Application")
                                    objAcad = Activator.CreateInstance(acadType, True)
                                    Thread.Sleep(5000)
                                Catch
                                    MsgBox("Не получется запустить AutoCAD!!!!!!", vbCritical + MsgBoxStyle.SystemModal, "Ошибка")
                                    GoTo konec
                                End Try
                            End Try
                        End Try
                    End If

                    ' The other two ProgIDs only attach to an instance that is already running.
                    ' None is started, so a missing instance ends the build with a message.
                    If Form1.progIDstr = "NanoCAD.Application" Then
                        Try
                            objAcad = Marshal.GetActiveObject(Form1.progIDstr)
                        Catch ex As Exception
                            MsgBox("Не получется запустить NanoCAD!!!!!!", vbCritical + MsgBoxStyle.SystemModal, "Ошибка")
                            GoTo konec
                        End Try
                    End If

                    If Form1.progIDstr = "BricscadApp.AcadApplication" Then
                        Try
                            objAcad = Marshal.GetActiveObject(Form1.progIDstr)
                        Catch ex As Exception
                            MsgBox("Не получется запустить BricsCAD!!!!!!", vbCritical + MsgBoxStyle.SystemModal, "Ошибка")
                            GoTo konec
                        End Try
                    End If

                    ' The template is looked up first under the folder prefix held in put, then in
                    ' the Файлы folder beside the executable. It is opened with the read-only flag
                    ' set, and the result reaches disk only through SaveAs under the name chosen
                    ' above.
                    Try
                        If System.IO.File.Exists(put + "Профиль ВЛ.dwg") Then
                            doc1 = objAcad.Documents.Open(put + "Профиль ВЛ.dwg", True)
                        Else
                            If System.IO.File.Exists(Application.StartupPath + "\Файлы\Профиль ВЛ.dwg") Then
                                doc1 = objAcad.Documents.Open(Application.StartupPath + "\Файлы\Профиль ВЛ.dwg", True)
                            Else
                                MsgBox("ШАБЛОН отсутствуют!!!", vbCritical + MsgBoxStyle.SystemModal, "Ошибка")
                                GoTo konec
                            End If
                        End If
                    Catch ex As Exception
                        MsgBox("Программа не может ОТКРЫТЬ шаблон!!!", vbCritical + MsgBoxStyle.SystemModal, "Ошибка")
                        GoTo konec
                    End Try

                    ' ko becomes the datum elevation that maps to y = 0. It starts as Nothing so
                    ' the catch below can tell whether the datum was computed before a failure
                    ' happened.
                    Dim ko As Object
                    ko = Nothing
                    Dim yy As Double
                    Dim xxk As Double
                    Dim fact1 As Double
                    fact1 = 1
                    Dim fact2 As Double
                    fact2 = 1
                    ' krat1, krat2, rb, xs and ys first hold text-box values but are reused in the
                    ' wire loop. There, every matching wire row overwrites them with its own
                    ' attachment heights and curve parameters before drawing.
                    Dim krat1 As Double
                    Dim rb As Double
                    Dim krat2 As Double
                    Dim xs As Double
                    Dim ys As Double
                    ' These three fields must hold numbers. A blank or non-numeric one stops the
                    ' build, and the template opened for it is closed unsaved.
                    Try
                        krat1 = CDbl(TextBox44.Text)
                        rb = CDbl(TextBox20.Text)
                        xs = CDbl(TextBox28.Text)
                    Catch ex As Exception
                        MsgBox("Не заполнены параметры профиля: " + ex.Message, vbCritical + MsgBoxStyle.SystemModal, "Ошибка")
                        doc1.Close(False)
                        GoTo konec
                    End Try
                    Try
                        ' fact1 divides every elevation and fact2 every horizontal distance before
                        ' drawing. An index outside the listed cases keeps the initial 1. For
                        ' example, with ComboBox26 at index 2 a span of 100 is drawn 20 units
                        ' wide.
                        If ComboBox27.SelectedIndex = 0 Then
                            fact1 = 1
                        End If
                        If ComboBox27.SelectedIndex = 1 Then
                            fact1 = 2
                        End If
                        If ComboBox26.SelectedIndex = 0 Then
                            fact2 = 1
                        End If
                        If ComboBox26.SelectedIndex = 1 Then
                            fact2 = 2
                        End If
                        If ComboBox26.SelectedIndex = 2 Then
                            fact2 = 5
                        End If

                        ' The datum comes from the lower of the two support ground elevations, or
                        ' from the crossing elevation in TextBox47 when a crossing type other than
                        ' index 0 is set and that is lower still. The margin in TextBox44 is then
                        ' subtracted. Example: elevations 152.4 and 148.7 with a margin of 2 give
                        ' xxk = 148.7, CInt rounds that to 149, and ko = 147. The first support
                        ' then sits at y = (152.4 - 147) / 1 = 5.4 when fact1 is 1.
                        If CDbl(TextBox27.Text) > CDbl(TextBox26.Text) Then
                            xxk = CDbl(TextBox26.Text)
                        Else
                            xxk = CDbl(TextBox27.Text)
                        End If
                        If ComboBox28.Text <> "" And ComboBox28.Text <> Nothing Then
                            If ComboBox28.SelectedIndex <> 0 Then
                                If CDbl(TextBox47.Text) < xxk Then
                                    xxk = CDbl(TextBox47.Text)
                                End If
                            End If
                        End If
                        ' ko is assigned before the custom properties are written, so a failure
                        ' while writing them lets the build continue with a valid datum. Because
                        ' CInt rounds to the nearest whole number, ko can sit up to half a unit
                        ' above xxk minus the margin.
                        ko = CInt(xxk) - krat1
                        doc1.SummaryInfo.SetCustomByKey("Масштаб", CStr(fact1))
                        doc1.SummaryInfo.SetCustomByKey("Масштаб(гор)", CStr(fact2))
                        ' Str puts a leading space before a non-negative number, so the stored
                        ' text looks like " 147.00".
                        doc1.SummaryInfo.SetCustomByKey("Точка отсчета", Str(ko) + ".00")

                    Catch ex As Exception
                        ' Without the datum every height would be drawn from zero, so a blank or
                        ' non-numeric elevation stops the build.
                        If ko Is Nothing Then
                            MsgBox("Не заполнены отметки: " + ex.Message, vbCritical + MsgBoxStyle.SystemModal, "Ошибка")
                            doc1.Close(False)
                            GoTo konec
                        End If
                    End Try

                    ' pp1 and pp2 hold the top heights of the first and second support above their
                    ' ground. They start from the support database, are raised in the wire loop to
                    ' the highest wire attachment, and then set support property 7 and the height
                    ' of the grid and frame.
                    Dim pp1 As Double
                    pp1 = 0
                    Dim pp2 As Double
                    pp2 = 0
                    Try
                        For i = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1
                            ' A support type is found in DataGridView3 by its name in column 1.
                            ' Column 7 holds one value per variant, separated by ^, and the entry
                            ' used is the one at ComboBox21's SelectedIndex, so ComboBox21's list
                            ' order must match that ^ list. The DataGridView4 row is matched by
                            ' columns 1 and 11 joined with a space. Example: column 3 = 12500 and
                            ' a ^ entry of 2000 give pp1 = (12500 - 2000) / 1000 = 10.5.
                            If Первоначальная_База.DataGridView3.Item(1, i).Value = ComboBox30.Text Then
                                Dim str2() As String
                                str2 = Первоначальная_База.DataGridView3.Item(7, i).Value.ToString.Split("^")
                                For j = 0 To Первоначальная_База.DataGridView4.Rows.Count - 1
                                    If Первоначальная_База.DataGridView4.Item(1, j).Value + " " + Первоначальная_База.DataGridView4.Item(11, j).Value = ComboBox21.SelectedItem Then
                                        pp1 = (CDbl(Первоначальная_База.DataGridView4.Item(3, j).Value) - CDbl(str2(ComboBox21.SelectedIndex))) / 1000
                                        Exit For
                                    End If
                                Next
                            End If
                            If Первоначальная_База.DataGridView3.Item(1, i).Value = ComboBox31.Text Then
                                Dim str2() As String
                                str2 = Первоначальная_База.DataGridView3.Item(7, i).Value.ToString.Split("^")
                                For j = 0 To Первоначальная_База.DataGridView4.Rows.Count - 1
                                    If Первоначальная_База.DataGridView4.Item(1, j).Value + " " + Первоначальная_База.DataGridView4.Item(11, j).Value = ComboBox22.SelectedItem Then
                                        pp2 = (CDbl(Первоначальная_База.DataGridView4.Item(3, j).Value) - CDbl(str2(ComboBox22.SelectedIndex))) / 1000
                                        Exit For
                                    End If
                                Next
                            End If
                            ' The search stops once both heights are nonzero. A support whose
                            ' computed height is zero keeps the loop running to the end of the
                            ' grid.
                            If pp1 <> 0 And pp2 <> 0 Then
                                Exit For
                            End If
                        Next
                    Catch ex As Exception

                    End Try


                    Try

                        'Вставляем блок
                        ot(0) = 5
                        ' x = 5 is the left margin. Every horizontal position in the profile is
                        ' offset by it, and the frame adds the same 5 after the second support.
                        ot(1) = ((CDbl(TextBox26.Text) - ko) / fact1)
                        ot(2) = 0
                        ' The block's attributes and dynamic properties are addressed by position
                        ' (att(0), att(1), dimOp1(5), dimOp1(9) and so on), so the template's
                        ' block definition must keep that order. A shorter list throws and skips
                        ' the rest of this Try, including the label below.
                        block = doc1.ModelSpace.InsertBlock(ot, "Опора ВЛ", 1, 1, 1, 0)
                        att = block.GetAttributes
                        dimOp1 = block.GetDynamicBlockProperties
                        'Задаем атрибуты
                        att(0).TextString = TextBox26.Text
                        ' In this MText string, \L starts underlining and \P breaks the line, so
                        ' the underlined support number sits above the support type name.
                        att(1).TextString = "{\LОпора №" + TextBox30.Text + "}\P" + ComboBox30.SelectedItem
                        Try
                            For i = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1
                                If Первоначальная_База.DataGridView3.Item(1, i).Value = ComboBox30.SelectedItem Then
                                    Dim str2() As String
                                    str2 = Первоначальная_База.DataGridView3.Item(7, i).Value.ToString.Split("^")
                                    ' Property 5 gets the ^ entry for the chosen variant, scaled
                                    ' by 1/1000 and then by fact1. A type whose column 2 contains
                                    ' the matched word, compared in lower case, also gets the
                                    ' fixed value shown for property 9. An exception sets property
                                    ' 5 to zero, while no matching row leaves it as inserted.
                                    dimOp1(5).value = (CDbl(str2(ComboBox21.SelectedIndex)) / 1000) / fact1
                                    If Первоначальная_База.DataGridView3.Item(2, i).Value.ToString.ToLower().Contains("анкерная") Then
                                        dimOp1(9).value = "2. Угловая"
                                    End If
                                    Exit For
                                End If
                            Next
                        Catch ex As Exception
                            dimOp1(5).value = 0.0
                        End Try

                        Try
                            Dim otk1(2) As Double
                            Dim otk2(2) As Double
                            otk1(0) = ot(0)
                            otk1(1) = -2.75
                            ' The type name is written under the support at y = -2.75. Move shifts
                            ' the text by otk1 minus otk2, and otk2 is a freshly allocated array
                            ' of zeros, so the shift equals otk1.
                            block = doc1.ModelSpace.AddText(ComboBox30.SelectedItem, otk1, 0.2)
                            block.layer = "Профиль ВЛ_Надписи"
                            block.Alignment = 10
                            block.Move(otk2, otk1)
                        Catch ex As Exception

                        End Try
                    Catch ex As Exception

                    End Try


                    Try
                        ' The second support sits one span (TextBox32) to the right of the first,
                        ' scaled by fact2. Its properties 3 and 7 start from the TextBox28 height
                        ' (property 7 gets an extra 0.3). The wire loop and the pp2 assignment
                        ' after it can replace both.
                        otk(0) = 5 + CDbl(TextBox32.Text) / fact2
                        otk(1) = ((CDbl(TextBox27.Text) - ko) / fact1)
                        otk(2) = 0
                        block = doc1.ModelSpace.InsertBlock(otk, "Опора ВЛ", 1, 1, 1, 0)
                        att = block.GetAttributes

                        dimOp2 = block.GetDynamicBlockProperties
                        'Задаем атрибуты
                        att(0).TextString = TextBox27.Text
                        att(1).TextString = "{\LОпора №" + TextBox31.Text + "}\P" + ComboBox31.SelectedItem
                        dimOp2(3).value = (xs) / fact1
                        dimOp2(7).value = (xs) / fact1 + 0.3

                        Try
                            For i = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1
                                If Первоначальная_База.DataGridView3.Item(1, i).Value = ComboBox31.SelectedItem Then
                                    Dim str2() As String
                                    str2 = Первоначальная_База.DataGridView3.Item(7, i).Value.ToString.Split("^")
                                    dimOp2(5).value = (CDbl(str2(ComboBox22.SelectedIndex)) / 1000) / fact1
                                    If Первоначальная_База.DataGridView3.Item(2, i).Value.ToString.ToLower().Contains("анкерная") Then
                                        dimOp2(9).value = "2. Угловая"
                                    End If
                                    Exit For
                                End If
                            Next
                        Catch ex As Exception
                            dimOp2(5).value = 0.0
                        End Try


                        dimOp2(0).value = CShort(1)
                        Try
                            Dim otk1(2) As Double
                            Dim otk2(2) As Double
                            otk1(0) = otk(0)
                            otk1(1) = -2.75
                            block = doc1.ModelSpace.AddText(ComboBox31.SelectedItem, otk1, 0.2)
                            block.layer = "Профиль ВЛ_Надписи"
                            block.Alignment = 10
                            block.Move(otk2, otk1)
                        Catch ex As Exception

                        End Try
                    Catch ex As Exception

                    End Try
                    ' Ground, crossing and communication share one Try. An exception in the ground
                    ' or crossing part therefore also skips the communication, while failures
                    ' inside the communication part are caught by its own inner Try.
                    Try

                        ' With ComboBox28 blank or set to the plain-ground text, the ground is one
                        ' straight segment between the two support points on the ground layer. Any
                        ' other text that matches none of the branches below draws no ground at
                        ' all, and the communication lookup then finds nothing.
                        If ComboBox28.Text = "" Or ComboBox28.Text = "Земля" Then
                            Dim infor1(2) As Double
                            Dim infor2(2) As Double
                            Dim xdat1(14) As Double
                            Dim grpz3 As Object
                            grpz3 = doc1.Layers.Add("Профиль ВЛ_Черные отметки")
                            grpz3.color = 3
                            grpz3.Linetype = "Continuous"
                            grpz3.Lineweight = 40
                            infor1(0) = otk(0)
                            infor1(1) = otk(1)
                            infor1(2) = otk(2)
                            infor2(0) = ot(0)
                            infor2(1) = ot(1)
                            infor2(2) = ot(2)
                            block = doc1.ModelSpace.AddLine(infor2, infor1)
                            block.layer = "Профиль ВЛ_Черные отметки"
                        End If


                        'Коммуникации

                        If ComboBox28.Text = "Автодорога" Then
                            Dim infor1(2) As Double
                            Dim infor2(2) As Double
                            Dim grpz3 As Object
                            grpz3 = doc1.Layers.Add("Профиль ВЛ_Черные отметки")
                            grpz3.color = 3
                            grpz3.Linetype = "Continuous"
                            grpz3.Lineweight = 40
                            ' For a road crossing the ground is drawn as two segments: first
                            ' support to the near edge, and far edge to second support. Both edges
                            ' sit at the crossing elevation TextBox47, and the crossing block of
                            ' width TextBox52 / fact2 covers the gap. Example: TextBox48 = 40,
                            ' TextBox52 = 12 and fact2 = 2 put the edges at x = 25 and x = 31.
                            infor1(0) = 5 + CDbl(TextBox48.Text) / fact2
                            infor1(1) = ((CDbl(TextBox47.Text) - ko) / fact1)
                            infor1(2) = 0
                            block = doc1.ModelSpace.InsertBlock(infor1, "Пересечение №1", 1, 1, 1, 0)
                            att = block.GetAttributes
                            dim1 = block.GetDynamicBlockProperties
                            'Задаем атрибуты
                            att(0).TextString = TextBox47.Text
                            ' Property 0 is the crossing width in drawing units and property 2 is
                            ' the crossing kind. A ground mark with an empty label is placed at
                            ' each edge, with its property 2 given the edge's drawing y.
                            dim1(0).value = CDbl(TextBox52.Text) / fact2
                            dim1(2).value = "Дорога"
                            Try
                                block = doc1.ModelSpace.InsertBlock(infor1, "Отметка земли", 1, 1, 1, 0)
                                att = block.GetAttributes
                                dim1 = block.GetDynamicBlockProperties
                                att(1).TextString = ""
                                dim1(2).value = infor1(1)


                            Catch ex As Exception

                            End Try

                            infor2(0) = ot(0)
                            infor2(1) = ot(1)
                            infor2(2) = ot(2)
                            block = doc1.ModelSpace.AddLine(infor2, infor1)
                            block.layer = "Профиль ВЛ_Черные отметки"

                            ' Reusing infor1 moves the point to the far edge. Its y stays at the
                            ' crossing elevation, so both edges are level.
                            infor1(0) = infor1(0) + CDbl(TextBox52.Text) / fact2

                            infor2(0) = otk(0)
                            infor2(1) = otk(1)
                            infor2(2) = otk(2)
                            block = doc1.ModelSpace.AddLine(infor2, infor1)
                            block.layer = "Профиль ВЛ_Черные отметки"

                            Try
                                block = doc1.ModelSpace.InsertBlock(infor1, "Отметка земли", 1, 1, 1, 0)
                                att = block.GetAttributes
                                dim1 = block.GetDynamicBlockProperties
                                att(1).TextString = ""
                                dim1(2).value = infor1(1)


                            Catch ex As Exception

                            End Try


                        End If

                        If ComboBox28.Text = "Водное препятствие" Then
                            Dim infor1(2) As Double
                            Dim infor2(2) As Double
                            Dim grpz3 As Object
                            grpz3 = doc1.Layers.Add("Профиль ВЛ_Черные отметки")
                            grpz3.color = 3
                            grpz3.Linetype = "Continuous"
                            grpz3.Lineweight = 40
                            ' A water crossing uses the same layout as the road branch and differs
                            ' only in the kind value given to the crossing block's property 2.
                            infor1(0) = 5 + CDbl(TextBox48.Text) / fact2
                            infor1(1) = ((CDbl(TextBox47.Text) - ko) / fact1)
                            infor1(2) = 0
                            block = doc1.ModelSpace.InsertBlock(infor1, "Пересечение №1", 1, 1, 1, 0)
                            att = block.GetAttributes
                            dim1 = block.GetDynamicBlockProperties
                            'Задаем атрибуты
                            att(0).TextString = TextBox47.Text
                            dim1(0).value = CDbl(TextBox52.Text) / fact2
                            dim1(2).value = "Водоем"
                            Try
                                block = doc1.ModelSpace.InsertBlock(infor1, "Отметка земли", 1, 1, 1, 0)
                                att = block.GetAttributes
                                dim1 = block.GetDynamicBlockProperties
                                att(1).TextString = ""
                                dim1(2).value = infor1(1)


                            Catch ex As Exception

                            End Try

                            infor2(0) = ot(0)
                            infor2(1) = ot(1)
                            infor2(2) = ot(2)
                            block = doc1.ModelSpace.AddLine(infor2, infor1)
                            block.layer = "Профиль ВЛ_Черные отметки"

                            infor1(0) = infor1(0) + CDbl(TextBox52.Text) / fact2

                            infor2(0) = otk(0)
                            infor2(1) = otk(1)
                            infor2(2) = otk(2)
                            block = doc1.ModelSpace.AddLine(infor2, infor1)
                            block.layer = "Профиль ВЛ_Черные отметки"

                            Try
                                block = doc1.ModelSpace.InsertBlock(infor1, "Отметка земли", 1, 1, 1, 0)
                                att = block.GetAttributes
                                dim1 = block.GetDynamicBlockProperties
                                att(1).TextString = ""
                                dim1(2).value = infor1(1)


                            Catch ex As Exception

                            End Try

                        End If

                        Try
                            If ComboBox32.Text <> "" And ComboBox32.Text <> Nothing Then
                                Dim infor1(2) As Double

                                If RadioButton7.Checked = True Then

                                    Try
                                        If CDbl(TextBox55.Text) <= CDbl(TextBox51.Text) Then
                                            ob = 1
                                            GoTo fff
                                        End If

                                    Catch ex As Exception

                                    End Try


                                    infor1(0) = 5 + CDbl(TextBox56.Text) / fact2
                                    infor1(1) = (CDbl(TextBox51.Text) - CDbl(ko)) / fact1
                                    infor1(2) = 0
                                Else
                                    ' The communication's y is read off the ground already drawn.
                                    ' Model space is scanned for lines on the ground layer, each
                                    ' one is ordered left to right, and the first whose x range
                                    ' contains the communication's x gives y by linear
                                    ' interpolation. Example: a line from (5, 2) to (25, 6) and x
                                    ' = 15 give y = 2 + 4 * 10 / 20 = 4.
                                    infor1(0) = 5 + CDbl(TextBox56.Text) / fact2
                                    infor1(2) = 0

                                    Try
                                        Dim block1 As Object
                                        block1 = Nothing
                                        Dim block2 As Object
                                        block2 = Nothing
                                        Dim infor3(2) As Double
                                        Dim infor4(2) As Double

                                        block1 = doc1.ModelSpace

                                        Dim k As Integer
                                        k = 0

                                        ' The scan covers every line on that layer in model space,
                                        ' including any already in the template, and stops at the
                                        ' first hit. Overlapping segments are therefore resolved
                                        ' by their order in model space.
                                        For i = 0 To block1.Count - 1 Step 1

                                            If block1.Item(i).ObjectName = "AcDbLine" Then

                                                If block1.Item(i).Layer = "Профиль ВЛ_Черные отметки" Then
                                                    block2 = block1.Item(i)
                                                    infor3 = block2.StartPoint
                                                    infor4 = block2.EndPoint

                                                    If infor3(0) < infor4(0) Then
                                                        If infor3(0) <= infor1(0) And infor4(0) >= infor1(0) Then
                                                            infor1(1) = infor3(1) + (infor4(1) - infor3(1)) * (infor1(0) - infor3(0)) / (infor4(0) - infor3(0))
                                                            k = 1
                                                            Exit For
                                                        End If
                                                    Else
                                                        ' Lines can be stored in either direction. Swapping
                                                        ' the end points here makes infor3 the left end, so
                                                        ' one interpolation formula serves both cases.
                                                        Dim pointRes(2) As Double
                                                        pointRes = infor4
                                                        infor4 = infor3
                                                        infor3 = pointRes

                                                        If infor3(0) <= infor1(0) And infor4(0) >= infor1(0) Then
                                                            infor1(1) = infor3(1) + (infor4(1) - infor3(1)) * (infor1(0) - infor3(0)) / (infor4(0) - infor3(0))
                                                            k = 1
                                                            Exit For
                                                        End If

                                                    End If

                                                End If

                                            End If

                                        Next

                                        ' k = 0 means no ground segment lies under the
                                        ' communication's x, for example a distance beyond the
                                        ' span. ob is set and the block is not inserted.
                                        If k = 0 Then
                                            ob = 1
                                            GoTo fff
                                        End If
                                    Catch ex As Exception

                                    End Try


                                    Try
                                        ' infor1(1) * fact1 + ko turns the drawing y back into a
                                        ' ground elevation, so the difference is the
                                        ' communication's height above the ground. Example: y = 4,
                                        ' fact1 = 2 and ko = 147 give a ground of 155. A top of
                                        ' 162 then yields (162 - 155) / 2 = 3.5 drawing units,
                                        ' which also becomes property 0 below. A result of zero or
                                        ' less sets ob and skips the insertion.
                                        If (CDbl(TextBox55.Text) - (infor1(1) * fact1 + CDbl(ko))) / fact1 <= 0 Then
                                            ob = 1
                                            GoTo fff
                                        End If
                                    Catch ex As Exception

                                    End Try

                                End If
                                ' The block label shows the ComboBox32 item at a text height of
                                ' 0.25. Properties 8 and 11 get fixed text values, and property 0
                                ' gets the scaled height above the ground.
                                block = doc1.ModelSpace.InsertBlock(infor1, "Коммуникация", 1, 1, 1, 0)
                                att = block.GetAttributes
                                dim1 = block.GetDynamicBlockProperties
                                'Задаем атрибуты
                                att(0).TextString = ComboBox32.SelectedItem
                                att(0).Height = 0.25
                                dim1(8).value = "9) ВЛ"
                                If RadioButton7.Checked = True Then
                                    dim1(0).value = (CDbl(TextBox55.Text) - CDbl(TextBox51.Text)) / fact1
                                Else
                                    dim1(0).value = (CDbl(TextBox55.Text) - (infor1(1) * fact1 + CDbl(ko))) / fact1
                                End If
                                dim1(11).value = "2) Действующая"
                            End If
                        Catch ex As Exception

                        End Try
' GoTo fff from the communication checks lands here, after the inner Try. It skips only the
' communication block, so the ground marks, wires and frame still run.
fff:
                    Catch ex As Exception

                    End Try

                    Try
                        ' Ground marks at both supports carry the support numbers. Their property
                        ' 2 receives the drawing y of each support point.
                        block = doc1.ModelSpace.InsertBlock(ot, "Отметка земли", 1, 1, 1, 0)
                        att = block.GetAttributes
                        dim1 = block.GetDynamicBlockProperties
                        att(1).TextString = "№" + TextBox30.Text
                        dim1(2).value = ot(1)

                        block = doc1.ModelSpace.InsertBlock(otk, "Отметка земли", 1, 1, 1, 0)
                        att = block.GetAttributes
                        dim1 = block.GetDynamicBlockProperties
                        att(1).TextString = "№" + TextBox31.Text
                        dim1(2).value = otk(1)

                    Catch ex As Exception

                    End Try

                    Try
                        yy = 0
                        Dim grpz111 As Object
                        Try
                            grpz111 = doc1.Layers.Add("Профиль ВЛ_Провод")
                            grpz111.Color = 1
                            grpz111.Linetype = "Continuous"
                            grpz111.Lineweight = 40
                        Catch ex As Exception

                        End Try
                        Dim perv1 As Boolean = True
                        ' For each DataGridView17 row v1, the DataGridView50 rows whose column 3
                        ' holds v1 + 1 as text each draw one curve, and so do the DataGridView51
                        ' rows whose column 0 holds it. A row with no match draws nothing. Each
                        ' matching row adds its offset, divided by 1000, to the attachment heights
                        ' at both supports from DataGridView17 columns 1 and 2.
                        For v1 = 0 To DataGridView17.Rows.Count - 1
                            For v2 = 0 To DataGridView50.Rows.Count - 1
                                If DataGridView50(3, v2).Value = CStr(v1 + 1) Then
                                    Dim table1(50000) As Double
                                    Dim tt1 As Integer
                                    tt1 = 0

                                    rb = CDbl(DataGridView17(1, v1).Value) + CDbl(DataGridView50(1, v2).Value) / 1000
                                    xs = CDbl(DataGridView17(2, v1).Value) + CDbl(DataGridView50(1, v2).Value) / 1000


                                    ' RadioButton4 picks which group of three columns, 4 to 6 or 7
                                    ' to 9, supplies ys, krat2 and krat1 for this curve.
                                    If RadioButton4.Checked = True Then
                                        ys = DataGridView17(4, v1).Value
                                        krat2 = DataGridView17(5, v1).Value
                                        krat1 = DataGridView17(6, v1).Value
                                    Else
                                        ys = DataGridView17(7, v1).Value
                                        krat2 = DataGridView17(8, v1).Value
                                        krat1 = DataGridView17(9, v1).Value
                                    End If
                                    ' pp1 and pp2 end up as the larger of the database height and
                                    ' every attachment height seen in either pass.
                                    Try
                                        If rb > pp1 Then
                                            pp1 = rb
                                        End If
                                        If xs > pp2 Then
                                            pp2 = xs
                                        End If
                                    Catch ex As Exception

                                    End Try

                                    ' dimOp1(3) and dimOp2(3) track the lowest attachment height.
                                    ' The first row of wire 0 overwrites the values written at
                                    ' insertion instead of comparing with them.
                                    Try
                                        If v1 = 0 And perv1 Then
                                            dimOp1(3).value = rb / fact1
                                            dimOp2(3).value = (xs) / fact1
                                            perv1 = False
                                        Else
                                            If dimOp1(3).value > rb / fact1 Then
                                                dimOp1(3).value = rb / fact1
                                            End If
                                            If dimOp2(3).value > xs / fact1 Then
                                                dimOp2(3).value = xs / fact1
                                            End If
                                        End If

                                    Catch ex As Exception

                                    End Try

                                    ' The curve is the parabola h(x) = h1 - krat2 * x * (yy - x) /
                                    ' (2 * krat1), with yy = L + 2 * krat1 * (h1 - h2) / (L *
                                    ' krat2), which makes h(L) equal h2. It is built from the
                                    ' higher attachment. Heights are worked in real units, with
                                    ' ot(1) * fact1 undoing the vertical scaling, and are divided
                                    ' by fact1 when stored.
                                    If ot(1) + rb / fact1 >= otk(1) + xs / fact1 Then
                                        yy = CDbl(TextBox32.Text) + 2 * krat1 * (ot(1) * fact1 + rb - (otk(1) * fact1 + xs)) / (CDbl(TextBox32.Text) * krat2)
                                        ' One vertex is taken at each whole unit of span from 0 up
                                        ' to L, and then the exact far support point is appended.
                                        ' Example: L = 123.4 gives vertices at 0 to 123 plus the
                                        ' end point, 125 vertices or 375 numbers. When L is a
                                        ' whole number, the last loop vertex and the appended one
                                        ' coincide.
                                        For v3 = 0 To CDbl(TextBox32.Text)
                                            table1(tt1) = 5 + v3 / fact2
                                            table1(tt1 + 1) = ot(1) + ((rb - krat2 * v3 * (yy - v3) / (2 * krat1))) / fact1
                                            table1(tt1 + 2) = 0
                                            tt1 = tt1 + 3
                                        Next
                                        table1(tt1) = 5 + CDbl(TextBox32.Text) / fact2
                                        table1(tt1 + 1) = otk(1) + xs / fact1
                                        table1(tt1 + 2) = 0
                                        tt1 = tt1 + 3
                                        ' table1 holds 50001 numbers at three per vertex, so a
                                        ' span of 16666 or more overflows it, and the exception
                                        ' ends the drawing of every remaining wire. ReDim Preserve
                                        ' trims the array to the filled part, because AddPolyline
                                        ' turns every triple in the array into a vertex.
                                        ReDim Preserve table1(tt1 - 1)
                                        block = doc1.ModelSpace.AddPolyline(table1)
                                        block.Layer = "Профиль ВЛ_Провод"
                                    Else
                                        ' When the second support is higher, the same parabola is
                                        ' built from that end. v3 is the distance from the second
                                        ' support, running from L down to 0, and x = 5 + (L - v3)
                                        ' / fact2 still steps left to right, so the vertices again
                                        ' fall at whole units from the first support.
                                        yy = CDbl(TextBox32.Text) + 2 * krat1 * (otk(1) * fact1 + xs - (ot(1) * fact1 + rb)) / (CDbl(TextBox32.Text) * krat2)
                                        For v3 = CDbl(TextBox32.Text) To 0 Step -1
                                            table1(tt1) = 5 + (CDbl(TextBox32.Text) - v3) / fact2
                                            table1(tt1 + 1) = otk(1) + ((xs - krat2 * v3 * (yy - v3) / (2 * krat1))) / fact1
                                            table1(tt1 + 2) = 0
                                            tt1 = tt1 + 3
                                        Next
                                        table1(tt1) = otk(0)
                                        table1(tt1 + 1) = otk(1) + xs / fact1
                                        table1(tt1 + 2) = 0
                                        tt1 = tt1 + 3
                                        ReDim Preserve table1(tt1 - 1)
                                        block = doc1.ModelSpace.AddPolyline(table1)
                                        block.Layer = "Профиль ВЛ_Провод"
                                    End If
                                End If
                            Next
                            For v2 = 0 To DataGridView51.Rows.Count - 1
                                If DataGridView51(0, v2).Value = CStr(v1 + 1) Then
                                    Dim table1(50000) As Double
                                    Dim tt1 As Integer
                                    tt1 = 0

                                    ' The DataGridView51 pass repeats the same steps, taking its
                                    ' offset from column 2. Both passes update pp1, pp2 and the
                                    ' lowest-height properties in the same way.
                                    rb = CDbl(DataGridView17(1, v1).Value) + CDbl(DataGridView51(2, v2).Value) / 1000
                                    xs = CDbl(DataGridView17(2, v1).Value) + CDbl(DataGridView51(2, v2).Value) / 1000


                                    If RadioButton4.Checked = True Then
                                        ys = DataGridView17(4, v1).Value
                                        krat2 = DataGridView17(5, v1).Value
                                        krat1 = DataGridView17(6, v1).Value
                                    Else
                                        ys = DataGridView17(7, v1).Value
                                        krat2 = DataGridView17(8, v1).Value
                                        krat1 = DataGridView17(9, v1).Value
                                    End If
                                    Try
                                        If rb > pp1 Then
                                            pp1 = rb
                                        End If
                                        If xs > pp2 Then
                                            pp2 = xs
                                        End If
                                    Catch ex As Exception

                                    End Try

                                    Try
                                        If v1 = 0 And perv1 Then
                                            dimOp1(3).value = rb / fact1
                                            dimOp2(3).value = (xs) / fact1
                                            perv1 = False
                                        Else
                                            If dimOp1(3).value > rb / fact1 Then
                                                dimOp1(3).value = rb / fact1
                                            End If
                                            If dimOp2(3).value > xs / fact1 Then
                                                dimOp2(3).value = xs / fact1
                                            End If
                                        End If

                                    Catch ex As Exception

                                    End Try
                                    If ot(1) + rb / fact1 >= otk(1) + xs / fact1 Then
                                        yy = CDbl(TextBox32.Text) + 2 * krat1 * (ot(1) * fact1 + rb - (otk(1) * fact1 + xs)) / (CDbl(TextBox32.Text) * krat2)
                                        For v3 = 0 To CDbl(TextBox32.Text)
                                            table1(tt1) = 5 + v3 / fact2
                                            table1(tt1 + 1) = ot(1) + ((rb - krat2 * v3 * (yy - v3) / (2 * krat1))) / fact1
                                            table1(tt1 + 2) = 0
                                            tt1 = tt1 + 3
                                        Next
                                        table1(tt1) = 5 + CDbl(TextBox32.Text) / fact2
                                        table1(tt1 + 1) = otk(1) + xs / fact1
                                        table1(tt1 + 2) = 0
                                        tt1 = tt1 + 3
                                        ReDim Preserve table1(tt1 - 1)
                                        block = doc1.ModelSpace.AddPolyline(table1)
                                        block.Layer = "Профиль ВЛ_Провод"
                                    Else
                                        yy = CDbl(TextBox32.Text) + 2 * krat1 * (otk(1) * fact1 + xs - (ot(1) * fact1 + rb)) / (CDbl(TextBox32.Text) * krat2)
                                        For v3 = CDbl(TextBox32.Text) To 0 Step -1
                                            table1(tt1) = 5 + (CDbl(TextBox32.Text) - v3) / fact2
                                            table1(tt1 + 1) = otk(1) + ((xs - krat2 * v3 * (yy - v3) / (2 * krat1))) / fact1
                                            table1(tt1 + 2) = 0
                                            tt1 = tt1 + 3
                                        Next
                                        table1(tt1) = otk(0)
                                        table1(tt1 + 1) = otk(1) + xs / fact1
                                        table1(tt1 + 2) = 0
                                        tt1 = tt1 + 3
                                        ReDim Preserve table1(tt1 - 1)
                                        block = doc1.ModelSpace.AddPolyline(table1)
                                        block.Layer = "Профиль ВЛ_Провод"
                                    End If
                                End If
                            Next
                        Next
                        Try
                            ' Property 7 of each support gets the final pp1 or pp2 scaled by
                            ' fact1. An exception earlier in the wire loop skips this, leaving the
                            ' values set at insertion.
                            dimOp1(7).value = pp1 / fact1
                            dimOp2(7).value = pp2 / fact1
                        Catch ex As Exception

                        End Try

                    Catch ex As Exception

                    End Try
                    'Part рамки и шкалы
                    Dim cnt1, ra, bl As Object
                    Dim dim2 As Object

                    Try
                        bl = 1
                        ' ra is the right edge, 5 units past the second support, which mirrors the
                        ' left margin of 5. xxk is reused as the drawing top: the higher support
                        ' top, or the communication top when that is higher.
                        ra = otk(0) + 5
                        If ot(1) + pp1 / fact1 >= otk(1) + pp2 / fact1 Then
                            xxk = ot(1) + pp1 / fact1
                        Else
                            xxk = otk(1) + pp2 / fact1
                        End If
                        If ComboBox32.Text <> "" And ComboBox32.Text <> Nothing Then
                            If (CDbl(TextBox55.Text) - ko) / fact1 > xxk Then
                                xxk = (CDbl(TextBox55.Text) - ko) / fact1
                            End If
                        End If

                        Dim s As Object
                        s = doc1.ModelSpace
                        ' Only the first block named Сетка is changed. Its property 0 becomes ra +
                        ' 1 and is kept in bl for the page border, and its property 2 becomes
                        ' CInt(xxk) + 2. Example: otk(0) = 66.7 and xxk = 18.3 give 72.7 and 20.
                        For cnt1 = 0 To s.Count - 1
                            If s.Item(cnt1).ObjectName = "AcDbBlockReference" Then
                                If s.Item(cnt1).EffectiveName = "Сетка" Then

                                    block = s.Item(cnt1)
                                    dim1 = block.getdynamicblockproperties
                                    dim1(0).value = CDbl(ra + 1)
                                    bl = dim1(0).value
                                    dim1(2).value = CDbl(CInt(xxk) + 2)

                                    Try
                                        'Надпись линейного масштаба

                                        Dim otk1(2) As Double
                                        Dim otk2(2) As Double
                                        ' The title from TextBox45 is placed at mid-width, one
                                        ' unit below the value given to the grid's property 2.
                                        otk1(0) = CDbl(ra + 1) / 2
                                        otk1(1) = CInt(xxk) + 2 - 1

                                        block3 = doc1.ModelSpace.AddText(TextBox45.Text, otk1, 0.5)
                                        block3.layer = "Профиль ВЛ_Надписи"
                                        block3.Alignment = 10
                                        block3.Move(otk2, otk1)

                                    Catch ex As Exception

                                    End Try

                                    Try
                                        'Подписи расстояний до пикета
                                        Dim inf1 As String
                                        inf1 = ""
                                        Dim bloc3 As Object
                                        Dim otk1(2) As Double
                                        Dim otk2(2) As Double
                                        ' Column 0 values of DataGridView17 are joined with "; "
                                        ' for every row whose column 4 is filled, and the trailing
                                        ' separator is removed before the text is placed at y =
                                        ' -3.25.
                                        For itch = 0 To DataGridView17.Rows.Count - 1
                                            If DataGridView17(4, itch).Value <> "" And DataGridView17(4, itch).Value <> Nothing Then
                                                inf1 = inf1 + DataGridView17(0, itch).Value + "; "
                                            End If
                                        Next
                                        If inf1.EndsWith("; ") Then
                                            inf1 = inf1.Substring(0, inf1.Length - 2)
                                        End If
                                        otk1(0) = CDbl(ra + 1) / 2
                                        otk1(1) = -3.25

                                        bloc3 = doc1.ModelSpace.AddText(inf1, otk1, 0.2)
                                        bloc3.layer = "Профиль ВЛ_Надписи"
                                        bloc3.Alignment = 10
                                        bloc3.Move(otk2, otk1)

                                    Catch ex As Exception

                                    End Try
                                    Try
                                        'Подписи основной провод
                                        Dim inf1 As String
                                        ' The span length text from TextBox32 goes one line lower,
                                        ' at y = -3.75.
                                        inf1 = TextBox32.Text
                                        Dim bloc3 As Object
                                        Dim otk1(2) As Double
                                        Dim otk2(2) As Double
                                        otk1(0) = CDbl(ra + 1) / 2
                                        otk1(1) = -3.75

                                        bloc3 = doc1.ModelSpace.AddText(inf1, otk1, 0.2)
                                        bloc3.layer = "Профиль ВЛ_Надписи"
                                        bloc3.Alignment = 10
                                        bloc3.Move(otk2, otk1)

                                    Catch ex As Exception

                                    End Try


                                    Exit For
                                End If
                            End If
                        Next

                        ' Unlike the grid, every page-border and scale block found is adjusted. A
                        ' border whose property 1 rounds to 0 keeps that property, and only
                        ' property 2 is set. Otherwise property 1 takes bl, which is still 1 if no
                        ' grid block was found.
                        For cnt2 = 0 To s.Count - 1
                            If s.Item(cnt2).ObjectName = "AcDbBlockReference" Then
                                If s.Item(cnt2).EffectiveName = "Граница листа" Then
                                    bloc1 = s.Item(cnt2)
                                    dim2 = bloc1.getdynamicblockproperties
                                    If CDbl(Format(dim2(1).value, "0.")) = 0 Then
                                        dim2(2).value = CInt(xxk) + 1.5
                                    Else
                                        dim2(1).value = bl
                                        dim2(2).value = CInt(xxk) + 1.5
                                    End If
                                End If
                                Try
                                    If s.Item(cnt2).EffectiveName = "Шкала" Then
                                        block = s.Item(cnt2)
                                        dim1 = block.getdynamicblockproperties
                                        ' The scale block's properties 1 and 3 take the same value
                                        ' as the grid's property 2. A failure reading one item is
                                        ' caught inside the loop, so the remaining items are still
                                        ' checked.
                                        dim1(1).value = CDbl(CInt(xxk) + 2)
                                        dim1(3).value = CDbl(CInt(xxk) + 2)
                                    End If
                                Catch ex As Exception

                                End Try
                            End If
                        Next

                    Catch ex As Exception

                    End Try


                    Try
                        Dim os As Object = Nothing
                        Dim grpi1 As Object = New Object

                        Try
                            os = doc1.PaperSpace

                            ' Paper-space tables are recognised by the text of their top-left
                            ' cell. Any other table is left unchanged.
                            For i = 0 To os.Count - 1

                                If os.Item(i).ObjectName = "AcDbTable" Then

                                    grpi1 = os.Item(i)
                                    If grpi1.GetText(0, 0) = "Параметры" + " " + "проводов" Then

                                        Try
                                            Dim tt As Integer = 0
                                            For tt = 0 To DataGridView17.Rows.Count - 1
                                                ' Data starts at row 2, so the table needs
                                                ' DataGridView17.Rows.Count + 2 rows, and missing
                                                ' rows are inserted one at a time before the last
                                                ' row. Example: a 4-row table and 5 wires get three
                                                ' inserts, ending with 7 rows and data in rows 2 to
                                                ' 6.
                                                If tt + 2 >= grpi1.Rows Then
                                                    grpi1.InsertRows(grpi1.Rows - 1, 5, 1)
                                                End If
                                            Next

                                            For i01 = 0 To DataGridView17.Rows.Count - 1
                                                grpi1.SetText(i01 + 2, 0, CStr(i01 + 1))
                                                grpi1.SetText(i01 + 2, 1, CStr(DataGridView17.Item(0, i01).Value))
                                                grpi1.SetText(i01 + 2, 2, CStr(DataGridView17.Item(3, i01).Value))
                                                ' Column 3 shows DataGridView17 column 6 to two
                                                ' decimals. A non-numeric value there throws and
                                                ' stops filling the remaining rows.
                                                grpi1.SetText(i01 + 2, 3, Format(CDbl(DataGridView17.Item(6, i01).Value), "0.00"))
                                                grpi1.SetText(i01 + 2, 4, CStr(DataGridView17.Item(4, i01).Value))
                                            Next
                                        Catch ex As Exception

                                        End Try
                                    End If

                                    If grpi1.GetText(0, 0) = "Ведомость пересечений" Then
                                        ' bb is the next free row. The crossing fills row 2 when
                                        ' TextBox54 is not "0", and the communication takes the
                                        ' next row, so with no crossing it lands in row 2. Fields
                                        ' equal to "0" leave their template cells unchanged.
                                        Dim bb As Integer = 2
                                        Try
                                            If TextBox54.Text <> "0" Then
                                                grpi1.SetText(bb, 1, ComboBox28.Text)
                                                If TextBox48.Text <> "0" Then
                                                    grpi1.SetText(bb, 2, TextBox48.Text)
                                                End If
                                                If TextBox154.Text <> "0" Then
                                                    grpi1.SetText(bb, 3, TextBox154.Text)
                                                End If
                                                grpi1.SetText(bb, 4, TextBox54.Text)
                                                If TextBox53.Text <> "0" Then
                                                    grpi1.SetText(bb, 5, TextBox53.Text)
                                                End If
                                                bb = bb + 1
                                            End If
                                        Catch ex As Exception

                                        End Try
                                        Try
                                            If TextBox49.Text <> "0" Then
                                                grpi1.SetText(bb, 1, ComboBox32.Text)
                                                If TextBox56.Text <> "0" Then
                                                    grpi1.SetText(bb, 2, TextBox56.Text)
                                                End If
                                                If TextBox149.Text <> "0" Then
                                                    grpi1.SetText(bb, 3, TextBox149.Text)
                                                End If
                                                grpi1.SetText(bb, 4, TextBox49.Text)
                                                If TextBox50.Text <> "0" Then
                                                    grpi1.SetText(bb, 5, TextBox50.Text)
                                                End If
                                                bb = bb + 1
                                            End If
                                        Catch ex As Exception

                                        End Try

                                    End If

                                End If
                            Next
                        Catch ex As Exception

                        End Try
                    Catch ex As Exception

                    End Try

                    Try
                        ' The drawing is regenerated, and then ATTSYNC is sent with its answers
                        ' for the crossing block, each part ending with Chr(13) as Enter. Only the
                        ' regeneration command text differs between the three ProgIDs.
                        If Form1.progIDstr = "AutoCAD.Application" Then

                            Dim strCmd As String = "_REGEN"
                            doc1.SendCommand(strCmd & Chr(13))

                            doc1.SendCommand("_ATTSYNC" & Chr(13) & "И" & Chr(13) & "Пересечение №1" & Chr(13))

                        End If

                        If Form1.progIDstr = "NanoCAD.Application" Then

                            Dim strCmd As String = "РЕГЕН"
                            doc1.SendCommand(strCmd & Chr(13))

                            doc1.SendCommand("_ATTSYNC" & Chr(13) & "И" & Chr(13) & "Пересечение №1" & Chr(13))

                        End If

                        If Form1.progIDstr = "BricscadApp.AcadApplication" Then

                            Dim strCmd As String = "REGEN"
                            doc1.SendCommand(strCmd & Chr(13))

                            doc1.SendCommand("_ATTSYNC" & Chr(13) & "И" & Chr(13) & "Пересечение №1" & Chr(13))

                        End If
                    Catch ex As Exception

                    End Try

                    Try
                        ' Activate runs before SaveAs. A failed save reports the error and skips
                        ' the success message. On either path the document stays open in the CAD
                        ' program.
                        doc1.Activate()
                        doc1.SaveAs(SaveFileDialog1.FileName)
                    Catch ex As Exception
                        MsgBox("Не удалось СОХРАНИТЬ профиль: " + ex.Message, vbCritical + MsgBoxStyle.SystemModal, "Ошибка")
                        GoTo konec
                    End Try


                    Try
                        thread1.Abort()
                    Catch ex As Exception

                    End Try

                    ' ob only flags the communication. The drawing has already been saved either
                    ' way.
                    If ob = 1 Then
                        MsgBox("Команда выполнена УСПЕШНО, но неверно задано расположение или размеры коммуникации!!!", vbInformation + MsgBoxStyle.SystemModal, "Сообщение")
                    Else
                        MsgBox("Команда выполнена УСПЕШНО!!!", vbInformation + MsgBoxStyle.SystemModal, "Сообщение")
                    End If

                End If

            End If
' Every GoTo konec, a cancelled save dialog and a refused file name all end here. The Try absorbs
' a failing abort, including on the successful path, where thread1 was already aborted above.
konec:
            Try
                thread1.Abort()
            Catch ex As Exception

            End Try
        End If
    End Sub

End Class

' Asks the user to pick polylines in the connected CAD drawing and writes them to a Word
' coordinate schedule built from a template. Each vertex is stored as a row in the string table
' MassPoint. A row holds its coordinates, the bearing and length of the segment to the next
' vertex, and the polyline's length and area on that polyline's last row. Number labels are placed
' in the drawing at each vertex. After the user picks a save path, the rows are copied into table
' 1 of the template. The numbering continues from the shared counter Form1.nompol, so later runs
' carry on where this one stopped. Every failure or refusal jumps to metk1, which closes the
' progress form and aborts the helper thread.
Imports System.IO
Partial Public Class Экспресс_панель
    Inherits Form

    ''' <summary>
    ''' The handler works in a fixed order: it checks the CAD link, asks for confirmation and
    ''' collects the selection. It then fills MassPoint, opens Word and fills and saves the
    ''' template. It never throws to the caller, because all of its work sits inside Try blocks that
    ''' swallow errors.
    ''' </summary>
    Private Sub ToolStripMenuItem66_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem66.Click
        Try
            Dim otvet0 As Integer
            ' FunCAD fills otvet0 from the shared Form1.AcadApp and Form1.Activdoc; a value of 1
            ' means there is no usable drawing, so nothing else runs.
            Call Form1.FunCAD(otvet0, Form1.AcadApp, Form1.Activdoc)
            If otvet0 = 1 Then
                Exit Sub
            End If
            Dim s As String = "Вы уверены, что хотите ПОЛУЧИТЬ Ведомость координат (по полилинии) в Word???"
            Dim Caption As String
            Dim Style As MsgBoxStyle = MsgBoxStyle.YesNoCancel
            Caption = "Сообщение"
            Dim Response As MsgBoxResult
            ' 32 adds the question icon to the Yes/No/Cancel box. Only Yes lets the code continue,
            ' and closing the box returns Cancel, which also jumps to metk1.
            Response = MsgBox(s, Style + 32 + TopMostMsg, Caption)
            If Response = MsgBoxResult.No Then
                GoTo metk1
            ElseIf Response = MsgBoxResult.Cancel Then
                GoTo metk1
            ElseIf Response = MsgBoxResult.Abort Then
                GoTo metk1
            ElseIf Response = MsgBoxResult.Ignore Then
                GoTo metk1
            End If
            Try
                ' The Form6 dialog is shown modally before the selection starts, and its result is
                ' not used here.
                Dim Form6 = New Form6
                If Form6.ShowDialog() = DialogResult.OK Then
                End If
            Catch ex As Exception
            End Try
            Call Form1.FunActiv()
            ' Row layout: column 0 holds the drawing Y, column 1 the drawing X (both formatted
            ' with Первоначальная.OKRUGLENIE), 2 the bearing text, 3 the segment length, 4 the
            ' polyline length and 5 its area. Columns 4 and 5 are filled only on a polyline's last
            ' row, and column 6 holds the polyline's number in this run. j2 counts the filled
            ' rows. An index past the array bounds throws into the Try below, which swallows it
            ' and keeps the rows collected so far.
            Dim MassPoint(1000000, 6) As String
            Dim SelSet As Object = Nothing
            Dim j2 As Integer = 0
            ' Under nanoCAD, objects already selected are cleared first, so the on-screen pick
            ' starts from an empty selection.
            If Form1.progIDstr = "NanoCAD.Application" Then
                Try
                    Form1.Activdoc.SendCommand("UnSelectAll" & Chr(13))
                Catch ex As Exception
                End Try
            End If
            Try
                Dim objSelectionSets = Form1.Activdoc.SelectionSets
                ' Any existing set named "Bradavo" is deleted first, so Add below creates a fresh
                ' set instead of meeting a duplicate name.
                For Each ss In objSelectionSets
                    If ss.Name = "Bradavo" Then
                        ss.Delete
                        Exit For
                    End If
                Next
                SelSet = Form1.Activdoc.SelectionSets.Add("Bradavo")
                ' Waits for the user to pick objects; only the polyline types tested below are
                ' used, and other objects are ignored.
                SelSet.selectOnScreen
                Dim Layer2 As Object = Nothing
                Dim TEXT As Object = Nothing
                Try
                    ' The labels' layer gets colour index 1. Errors here are swallowed, so Layer2
                    ' can stay Nothing; the first label's layer assignment then fails inside its
                    ' own Try.
                    Layer2 = Form1.Activdoc.Layers.Add("Блок_Номер точки")
                    Layer2.color = 1
                Catch ex As Exception
                End Try
                ' nompol numbers the picked polylines from 1 and only separates their rows. ii is
                ' the label number, starting from the shared Form1.nompol, which the Word step
                ' also starts from.
                Dim nompol As Integer = 1
                Dim ii As Integer = Form1.nompol
                Dim objtext2 As Object = Nothing
                For Each objAcadEntity In SelSet
                    ' A lightweight polyline stores its vertices as a flat list x0, y0, x1, y1, …,
                    ' so vertex kl sits at indices kl*2 and kl*2+1.
                    If objAcadEntity.ObjectName = "AcDbPolyline" Then
                        ' Nik is the last vertex index. Example: 4 vertices give 8 coordinates, so
                        ' 8/2 − 1 = 3 and the loop runs kl = 0..3.
                        Dim Nik As Integer = (objAcadEntity.Coordinates.length / 2) - 1
                        Form4.Show()
                        Form4.ProgressBar1.Minimum = 0
                        Form4.ProgressBar1.Value = 0
                        Form4.ProgressBar1.Step = 1
                        Form4.ProgressBar1.Maximum = Nik
                        Dim kl As Integer
                        For kl = 0 To Nik
                            Form4.ProgressBar1.PerformStep()
                            Dim SSS As Object = objAcadEntity.Coordinates
                            Dim v1 As Integer = 0
                            ' A vertex is skipped if the same polyline already has a row whose
                            ' formatted X and Y match it. For example, a repeated closing vertex
                            ' equal to vertex 0 gives no second row. Equal points on different
                            ' polylines are kept, because column 6 must also match.
                            For i = 0 To j2 - 1
                                If MassPoint(i, 1) = Format(SSS(kl * 2), Первоначальная.OKRUGLENIE) And MassPoint(i, 0) = Format(SSS(kl * 2 + 1), Первоначальная.OKRUGLENIE) And MassPoint(i, 6) = CStr(nompol) Then
                                    v1 = 1
                                    Exit For
                                End If
                            Next
                            If v1 = 0 Then
                                MassPoint(j2, 1) = Format(SSS(kl * 2), Первоначальная.OKRUGLENIE)
                                MassPoint(j2, 0) = Format(SSS(kl * 2 + 1), Первоначальная.OKRUGLENIE)
                                MassPoint(j2, 2) = ""
                                MassPoint(j2, 3) = ""
                                MassPoint(j2, 6) = nompol
                                ' Every vertex except the last is measured to the next vertex in
                                ' the list.
                                If Not kl = Nik Then
                                    Dim x1 As Double = SSS(kl * 2)
                                    Dim y1 As Double = SSS(kl * 2 + 1)
                                    Dim x2 As Double = SSS(kl * 2 + 2)
                                    Dim y2 As Double = SSS(kl * 2 + 3)
                                    Dim Vertex2(2) As Double
                                    Dim Vertex1(2) As Double
                                    'координаты следующей точки
                                    Vertex2(0) = x2 'x
                                    Vertex2(1) = y2 'y
                                    Vertex2(2) = 0
                                    'координаты исходной точки
                                    Vertex1(0) = x1
                                    Vertex1(1) = y1
                                    Vertex1(2) = 0
                                    ' The bearing is computed only for AutoCAD and BricsCAD; for
                                    ' other hosts column 2 stays empty.
                                    If Form1.progIDstr = "AutoCAD.Application" Or Form1.progIDstr = "BricscadApp.AcadApplication" Then
                                        Dim Ugol = Form1.Activdoc.Utility.AngleFromXAxis(Vertex1, Vertex2)
                                        Dim Ugol2 As Double
                                        ' AngleFromXAxis returns radians counterclockwise from the
                                        ' X axis. The branches below turn the angle in degrees
                                        ' into a bearing measured clockwise from the Y axis.
                                        ' Examples: 30° → 90 − 30 = 60; 135° → 450 − 135 = 315;
                                        ' 200° → 360 − 200 + 90 = 250.
                                        Ugol2 = Ugol * 180 / Math.PI
                                        Dim Grad2 As Double = 0
                                        If Ugol2 >= 0 And Ugol2 <= 90 Then
                                            Grad2 = 90 - Ugol2
                                        End If
                                        If Ugol2 > 90 And Ugol2 <= 180 Then
                                            Grad2 = 450 - Ugol2
                                        End If
                                        If Ugol2 > 180 And Ugol2 <= 270 Then
                                            Grad2 = 360 - Ugol2 + 90
                                        End If
                                        If Ugol2 > 270 And Ugol2 <= 360 Then
                                            Grad2 = 360 - Ugol2 + 90
                                        End If
                                        ' Splits the bearing into degrees, minutes and seconds.
                                        ' Example: 60.5125 → 60°, fraction 0.5125, 0.5125·60 =
                                        ' 30.75 → 30', then 0.75·60 = 45 → "60° 30' 45ʺ".
                                        Dim gradys2 As Double = Int(Grad2)
                                        Dim minytos2 As Double = Grad2 - gradys2
                                        Dim minytys3 As Double = Int(minytos2 * 60)
                                        Dim secynd2 = Math.Round(((minytos2 * 60) - minytys3) * 60)
                                        ' Rounding can give 60 seconds, or 60 minutes after the
                                        ' carry. These are carried up, so 59'59.7ʺ becomes the
                                        ' next minute rather than showing 60ʺ.
                                        If secynd2 = 60 Then secynd2 = 0 : minytys3 += 1
                                        If minytys3 = 60 Then minytys3 = 0 : gradys2 += 1
                                        MassPoint(j2, 2) = gradys2 & "° " & minytys3 & "' " & secynd2 & "ʺ"
                                    End If
                                    ' Planar segment length with two decimals, ignoring Z.
                                    ' Example: (0,0) to (3,4) gives "5.00".
                                    MassPoint(j2, 3) = Format(Math.Sqrt((x1 - x2) * (x1 - x2) + (y1 - y2) * (y1 - y2)), "0.00")
                                Else
                                    ' The last vertex is measured back to vertex 0, so the closing
                                    ' side of the outline also gets a bearing and a length.
                                    Dim x1 As Double = SSS(kl * 2)
                                    Dim y1 As Double = SSS(kl * 2 + 1)
                                    Dim x2 As Double = SSS(0)
                                    Dim y2 As Double = SSS(1)
                                    Dim Vertex2(2) As Double
                                    Dim Vertex1(2) As Double
                                    'координаты следующей точки
                                    Vertex2(0) = x2 'x
                                    Vertex2(1) = y2 'y
                                    Vertex2(2) = 0
                                    'координаты исходной точки
                                    Vertex1(0) = x1
                                    Vertex1(1) = y1
                                    Vertex1(2) = 0
                                    If Form1.progIDstr = "AutoCAD.Application" Or Form1.progIDstr = "BricscadApp.AcadApplication" Then
                                        Dim Ugol = Form1.Activdoc.Utility.AngleFromXAxis(Vertex1, Vertex2)
                                        Dim Ugol2 As Double
                                        Ugol2 = Ugol * 180 / Math.PI
                                        Dim Grad2 As Double = 0
                                        If Ugol2 >= 0 And Ugol2 <= 90 Then
                                            Grad2 = 90 - Ugol2
                                        End If
                                        If Ugol2 > 90 And Ugol2 <= 180 Then
                                            Grad2 = 450 - Ugol2
                                        End If
                                        If Ugol2 > 180 And Ugol2 <= 270 Then
                                            Grad2 = 360 - Ugol2 + 90
                                        End If
                                        If Ugol2 > 270 And Ugol2 <= 360 Then
                                            Grad2 = 360 - Ugol2 + 90
                                        End If
                                        Dim gradys2 As Double = Int(Grad2)
                                        Dim minytos2 As Double = Grad2 - gradys2
                                        Dim minytys3 As Double = Int(minytos2 * 60)
                                        Dim secynd2 = Math.Round(((minytos2 * 60) - minytys3) * 60)
                                        If secynd2 = 60 Then secynd2 = 0 : minytys3 += 1
                                        If minytys3 = 60 Then minytys3 = 0 : gradys2 += 1
                                        MassPoint(j2, 2) = gradys2 & "° " & minytys3 & "' " & secynd2 & "ʺ"
                                    End If
                                    MassPoint(j2, 3) = Format(Math.Sqrt((x1 - x2) * (x1 - x2) + (y1 - y2) * (y1 - y2)), "0.00")
                                End If
                                ' Columns 4 and 5 start empty. The Word step writes a summary row
                                ' only after rows where column 4 is not empty.
                                MassPoint(j2, 4) = ""
                                MassPoint(j2, 5) = ""
                                j2 = j2 + 1

                                ' A number label of height 2 is placed at each new vertex. The
                                ' label number grows only when creating the label succeeds.
                                Try
                                    Dim coord1(2) As Double
                                    coord1(0) = SSS(kl * 2)
                                    coord1(1) = SSS(kl * 2 + 1)
                                    coord1(2) = 0
                                    ' Vertex 0 always gets a new row, so it creates the polyline's
                                    ' first label on the labels' layer. Later vertices copy that
                                    ' text and move it, so the copies keep its layer and style.
                                    If kl = 0 Then
                                        TEXT = Form1.Activdoc.ModelSpace.AddText(Str(ii), coord1, 2)
                                        TEXT.layer = Layer2.name
                                        objtext2 = TEXT
                                    Else
                                        TEXT = objtext2.Copy
                                        TEXT.Insertionpoint = coord1
                                        TEXT.Textstring = Str(ii)
                                    End If
                                    ii = ii + 1
                                Catch ex As Exception
                                End Try
                            End If
                            Try
                                ' On the last vertex, the polyline's length and area are written
                                ' to the last row recorded so far. If that vertex was skipped as a
                                ' duplicate, they land on the polyline's previous row.
                                If kl = Nik Then
                                    MassPoint(j2 - 1, 4) = Format(objAcadEntity.Length, "0.00")
                                    MassPoint(j2 - 1, 5) = Format(objAcadEntity.Area, "0.00")
                                End If
                            Catch ex As Exception
                            End Try
                        Next
                        ' The next polyline gets a new number, so the duplicate check starts fresh
                        ' for it.
                        nompol = nompol + 1
                    End If
                    ' An old-style 2D polyline reports x, y, z for each vertex, so every index
                    ' below uses a step of 3 instead of 2.
                    If objAcadEntity.ObjectName = "AcDb2dPolyline" Then
                        ' Example: 4 vertices give 12 values, so 12/3 − 1 = 3.
                        Dim Nik As Integer = (objAcadEntity.Coordinates.length / 3) - 1
                        Form4.Show()
                        Form4.ProgressBar1.Minimum = 0
                        Form4.ProgressBar1.Value = 0
                        Form4.ProgressBar1.Step = 1
                        Form4.ProgressBar1.Maximum = Nik
                        Dim SSS = objAcadEntity.Coordinates
                        For kl = 0 To Nik
                            Form4.ProgressBar1.PerformStep()
                            Dim v1 = 0
                            For i = 0 To j2 - 1
                                If MassPoint(i, 1) = Format(SSS(kl * 3), Первоначальная.OKRUGLENIE) And MassPoint(i, 0) = Format(SSS(kl * 3 + 1), Первоначальная.OKRUGLENIE) And MassPoint(i, 6) = CStr(nompol) Then
                                    v1 = 1
                                    Exit For
                                End If
                            Next
                            If v1 = 0 Then
                                MassPoint(j2, 1) = Format(SSS(kl * 3), Первоначальная.OKRUGLENIE)
                                MassPoint(j2, 0) = Format(SSS(kl * 3 + 1), Первоначальная.OKRUGLENIE)
                                MassPoint(j2, 2) = ""
                                MassPoint(j2, 3) = ""
                                MassPoint(j2, 6) = nompol
                                If Not kl = Nik Then
                                    Dim x1 As Double = SSS(kl * 3)
                                    Dim y1 As Double = SSS(kl * 3 + 1)
                                    Dim x2 As Double = SSS(kl * 3 + 3)
                                    Dim y2 As Double = SSS(kl * 3 + 4)
                                    Dim Vertex2(2) As Double
                                    Dim Vertex1(2) As Double
                                    'координаты следующей точки
                                    Vertex2(0) = x2 'x
                                    Vertex2(1) = y2 'y
                                    Vertex2(2) = 0
                                    'координаты исходной точки
                                    Vertex1(0) = x1
                                    Vertex1(1) = y1
                                    Vertex1(2) = 0
                                    If Form1.progIDstr = "AutoCAD.Application" Or Form1.progIDstr = "BricscadApp.AcadApplication" Then
                                        Dim Ugol = Form1.Activdoc.Utility.AngleFromXAxis(Vertex1, Vertex2)
                                        Dim Ugol2 As Double
                                        Ugol2 = Ugol * 180 / Math.PI
                                        Dim Grad2 As Double = 0
                                        If Ugol2 >= 0 And Ugol2 <= 90 Then
                                            Grad2 = 90 - Ugol2
                                        End If
                                        If Ugol2 > 90 And Ugol2 <= 180 Then
                                            Grad2 = 450 - Ugol2
                                        End If
                                        If Ugol2 > 180 And Ugol2 <= 270 Then
                                            Grad2 = 360 - Ugol2 + 90
                                        End If
                                        If Ugol2 > 270 And Ugol2 <= 360 Then
                                            Grad2 = 360 - Ugol2 + 90
                                        End If
                                        Dim gradys2 As Double = Int(Grad2)
                                        Dim minytos2 As Double = Grad2 - gradys2
                                        Dim minytys3 As Double = Int(minytos2 * 60)
                                        Dim secynd2 = Math.Round(((minytos2 * 60) - minytys3) * 60)
                                        If secynd2 = 60 Then secynd2 = 0 : minytys3 += 1
                                        If minytys3 = 60 Then minytys3 = 0 : gradys2 += 1
                                        MassPoint(j2, 2) = gradys2 & "° " & minytys3 & "' " & secynd2 & "ʺ"
                                    End If
                                    MassPoint(j2, 3) = Format(Math.Sqrt((x1 - x2) * (x1 - x2) + (y1 - y2) * (y1 - y2)), "0.00")
                                Else
                                    Dim x1 As Double = SSS(kl * 3)
                                    Dim y1 As Double = SSS(kl * 3 + 1)
                                    ' The closing segment goes back to vertex 0, whose X and Y are
                                    ' at indices 0 and 1 in both layouts.
                                    Dim x2 As Double = SSS(0)
                                    Dim y2 As Double = SSS(1)
                                    Dim Vertex2(2) As Double
                                    Dim Vertex1(2) As Double
                                    'координаты следующей точки
                                    Vertex2(0) = x2 'x
                                    Vertex2(1) = y2 'y
                                    Vertex2(2) = 0
                                    'координаты исходной точки
                                    Vertex1(0) = x1
                                    Vertex1(1) = y1
                                    Vertex1(2) = 0
                                    If Form1.progIDstr = "AutoCAD.Application" Or Form1.progIDstr = "BricscadApp.AcadApplication" Then
                                        Dim Ugol = Form1.Activdoc.Utility.AngleFromXAxis(Vertex1, Vertex2)
                                        Dim Ugol2 As Double
                                        Ugol2 = Ugol * 180 / Math.PI
                                        Dim Grad2 As Double = 0
                                        If Ugol2 >= 0 And Ugol2 <= 90 Then
                                            Grad2 = 90 - Ugol2
                                        End If
                                        If Ugol2 > 90 And Ugol2 <= 180 Then
                                            Grad2 = 450 - Ugol2
                                        End If
                                        If Ugol2 > 180 And Ugol2 <= 270 Then
                                            Grad2 = 360 - Ugol2 + 90
                                        End If
                                        If Ugol2 > 270 And Ugol2 <= 360 Then
                                            Grad2 = 360 - Ugol2 + 90
                                        End If
                                        Dim gradys2 As Double = Int(Grad2)
                                        Dim minytos2 As Double = Grad2 - gradys2
                                        Dim minytys3 As Double = Int(minytos2 * 60)
                                        Dim secynd2 = Math.Round(((minytos2 * 60) - minytys3) * 60)
                                        If secynd2 = 60 Then secynd2 = 0 : minytys3 += 1
                                        If minytys3 = 60 Then minytys3 = 0 : gradys2 += 1
                                        MassPoint(j2, 2) = gradys2 & "° " & minytys3 & "' " & secynd2 & "ʺ"
                                    End If
                                    MassPoint(j2, 3) = Format(Math.Sqrt((x1 - x2) * (x1 - x2) + (y1 - y2) * (y1 - y2)), "0.00")
                                End If
                                MassPoint(j2, 4) = ""
                                MassPoint(j2, 5) = ""
                                j2 = j2 + 1

                                Try
                                    Dim coord1(2) As Double
                                    coord1(0) = SSS(kl * 3)
                                    coord1(1) = SSS(kl * 3 + 1)
                                    coord1(2) = 0

                                    ' Here every label is a new text object on the current layer;
                                    ' the labels' layer is not assigned.
                                    TEXT = Form1.Activdoc.ModelSpace.AddText(Str(ii), coord1, 2)

                                    ii = ii + 1
                                Catch ex As Exception
                                End Try
                            End If
                            Try
                                If kl = Nik Then
                                    MassPoint(j2 - 1, 4) = Format(objAcadEntity.Length, "0.00")
                                    MassPoint(j2 - 1, 5) = Format(objAcadEntity.Area, "0.00")
                                End If
                            Catch ex As Exception
                            End Try
                        Next
                        nompol = nompol + 1
                    End If
                Next
            Catch ex As Exception
            End Try
            Try
                ' No rows means no polyline of either type was picked, so the user is told and
                ' nothing is written to Word.
                If j2 = 0 Then
                    MsgBox("Выберите полилинию!!!", vbCritical + vbSystemModal, "Ошибка")
                    GoTo metk1
                End If
            Catch ex As Exception
            End Try
            Try
                Form4.Close()
            Catch ex As Exception
            End Try
            Dim fWord As New Object
            Try
                Form1.AcadApp.Update()
                Dim TabOfWord1 As New Object
                Dim DOC2 As New Object
                Dim kopir As Integer = 0
                Try
                    ' The template is taken from the Form1.put folder first, and otherwise from
                    ' the Файлы folder next to the program. If neither file exists, the method
                    ' stops.
                    If File.Exists(Form1.put & "Ведомость координат №3.docx") Then
                        Try
                            ' A running Word is reused if there is one. Otherwise a new one is
                            ' started and kopir is set to 1, so that instance is closed again if
                            ' the user cancels the save.
                            fWord = GetObject(, "Word.Application")
                        Catch ex As Exception
                            fWord = CreateObject("Word.Application")
                            kopir = 1
                        End Try
                        DOC2 = fWord.Documents.Open(Form1.put & "Ведомость координат №3.docx")
                    ElseIf File.Exists(Application.StartupPath & "\Файлы\Ведомость координат №3.docx") Then
                        Try
                            fWord = GetObject(, "Word.Application")
                        Catch ex As Exception
                            fWord = CreateObject("Word.Application")
                            kopir = 1
                        End Try
                        DOC2 = fWord.Documents.Open(Application.StartupPath & "\Файлы\Ведомость координат №3.docx")
                    Else
                        MsgBox("ШАБЛОН отсутствуют!!!", vbCritical + vbSystemModal, "Ошибка")
                        GoTo metk1
                    End If
                Catch ex As Exception
                    MsgBox("Программа не может ОТКРЫТЬ WORD!!!", vbCritical + vbSystemModal, "Ошибка")
                    GoTo metk1
                End Try
                ' Word stays hidden while the table is filled and focus goes back to this form.
                fWord.Visible = False
                Me.Select()

                SaveFileDialog1.FileName = "Ведомость координат"
                SaveFileDialog1.Filter = "(*.docx)|*.docx|All files (*.*)|*.*"

                If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    Try
                        ' thread1 runs StartForm while the table is filled; it is aborted after
                        ' saving and again at metk1.
                        thread1 = New Threading.Thread(AddressOf StartForm)
                        thread1.Start()
                    Catch ex As Exception

                    End Try
                    ' Row 1 of template table 1 is left untouched and data starts at row 2. Rows
                    ' are appended whenever the template runs out.
                    Dim rowOfWord = 2
                    Dim punkt As Integer = 1
                    TabOfWord1 = DOC2.Tables(1)
                    For i = 0 To j2 - 1
                        If rowOfWord > TabOfWord1.Rows.Count Then
                            TabOfWord1.Rows.Add()
                        End If
                        ' The point number is the shared Form1.nompol, advanced once per row. It
                        ' starts from the same value as the labels, so table numbers match the
                        ' drawing labels as long as every label was created.
                        TabOfWord1.Cell(rowOfWord, 1).Range.Text = CStr(Form1.nompol)

                        Form1.nompol = Form1.nompol + 1

                        ' Columns 2 and 3 get MassPoint columns 0 and 1 in that order, so the
                        ' drawing Y comes before X. Columns 4 and 5 get the bearing and the
                        ' segment length.
                        TabOfWord1.Cell(rowOfWord, 2).Range.Text = MassPoint(i, 0)
                        TabOfWord1.Cell(rowOfWord, 3).Range.Text = MassPoint(i, 1)
                        TabOfWord1.Cell(rowOfWord, 4).Range.Text = MassPoint(i, 2)
                        TabOfWord1.Cell(rowOfWord, 5).Range.Text = MassPoint(i, 3)

                        rowOfWord = rowOfWord + 1
                        ' After a polyline's last row comes a summary row: "Участок №" with a
                        ' running plot number in column 1, the length P in column 4 and the area S
                        ' in column 5. Errors while writing it are swallowed.
                        If Not MassPoint(i, 4) = "" Then

                            Try
                                If rowOfWord > TabOfWord1.Rows.Count Then
                                    TabOfWord1.Rows.Add()
                                End If
                                TabOfWord1.Cell(rowOfWord, 1).Range.Text = "Участок №" & punkt
                                TabOfWord1.Cell(rowOfWord, 4).Range.Text = "P=" & MassPoint(i, 4) & " м"
                                If Not MassPoint(i, 5) = "" Then
                                    TabOfWord1.Cell(rowOfWord, 5).Range.Text = "S=" & MassPoint(i, 5) & " м²"
                                End If
                                rowOfWord = rowOfWord + 1
                                punkt = punkt + 1

                            Catch ex As Exception

                            End Try
                        End If
                    Next

                    ' The filled template is saved under the chosen path and shown, so the
                    ' template file itself stays unchanged.
                    DOC2.SaveAs(SaveFileDialog1.FileName)
                    DOC2.Activate()
                    fWord.Visible = True

                    Try
                        thread1.Abort()
                    Catch ex As Exception
                    End Try

                    MsgBox("Ведомость опор СФОРМИРОВАНА и открыта!!!", vbSystemModal + vbInformation, "Сообщение")
                Else
                    ' If the save is cancelled, the opened template is closed without saving. Word
                    ' is made visible again, and it is quit only if this code started it.
                    DOC2.Close()
                    fWord.Visible = True
                    If kopir = 1 Then
                        fWord.Quit()
                    End If
                End If

            Catch ex As Exception
                ' Any failure while filling or saving leaves Word visible, so the user can see
                ' what was opened, and the error text is shown.
                fWord.Visible = True
                MsgBox("Не удалось СОХРАНИТЬ ведомость: " + ex.Message, vbCritical + vbSystemModal, "Ошибка")
            End Try
        Catch ex As Exception
        End Try
' Every exit path comes here. Form4 and thread1 may never have been created or started, so each
' cleanup step sits in its own Try.
metk1:
        Try
            Form4.Close()
        Catch ex As Exception
        End Try
        Try
            thread1.Abort()
        Catch ex As Exception
        End Try
    End Sub


End Class

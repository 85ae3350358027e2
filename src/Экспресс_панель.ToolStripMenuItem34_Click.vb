' Applies the settings chosen in the Оформление_настройки dialog to the pole blocks of one or more
' power lines in the open CAD drawing, then zooms to them. Namelinii is split on "^", and for each
' name MASSIVPAM is called and the rows of DataGridView10 are walked. Repeated pole numbers prompt
' a question, rows are filtered by the MINMAS number range and the branch choice in ComboBox1, and
' each kept block gets its leader texts, heights, rotations and dynamic properties set. Blocks
' tagged "Блок_Опора_Нилед" and "Блок_ЛЭП_ПРО_Опора2023" keep these properties at different
' indices. With CheckBox10 on, main-line spans are collected and angular dimensions drawn between
' consecutive ones, and the extents of all processed poles drive a final ZoomWindow.
Imports System.Runtime.InteropServices.Marshal
Imports System.Math

Partial Public Class Экспресс_панель
    Inherits Form

    ''' <summary>
    ''' Every exit path except the early return after FunCAD ends at metka, which closes Form4;
    ''' inner Try blocks swallow errors so one bad block or property does not stop the rest of the
    ''' line.
    ''' </summary>
    Private Sub ToolStripMenuItem34_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem34.Click
        Try
            ' An empty Namelinii means no line was chosen; the jump to metka still closes Form4.
            If Namelinii = "" Then
                MsgBox("Выберите линию из списка!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                GoTo metka
            End If
            Dim regim As Integer = 0
            ' FunCAD reports through regim; a value of 1 returns at once, before metka, so Form4
            ' is not closed on this path.
            Form1.FunCAD(regim, Form1.AcadApp, Form1.Activdoc)
            If regim = 1 Then Exit Sub
            Dim vopros As String = "Вы уверены, что хотите ОФОРМИТЬ трассу???"
            Dim zagolovok As String
            Dim knopki As MsgBoxStyle = MsgBoxStyle.YesNoCancel
            zagolovok = "Сообщение"
            Dim status1 As MsgBoxResult
            ' Only under NanoCAD is the current selection cleared by a sent command before any
            ' block is edited.
            If Form1.progIDstr = "NanoCAD.Application" Then
                Try
                    Form1.Activdoc.SendCommand("UnSelectAll" & vbCr)
                Catch ex As Exception
                End Try
            End If
            ' point111 and point222 are the corners later passed to ZoomWindow; they are declared
            ' outside the line loop so the last line processed sets the final window.
            Dim point111(2) As Double
            Dim point222(2) As Double

            Dim rega As Integer = 0
            Dim z As Double = 0
            Dim z1 As Double = 10 ^ 8
            ' MINMAS fills z, z1 and rega; when rega is 1 only rows whose column 38 lies in [z,
            ' z1] are processed. A lower bound above the upper bound is rejected before any
            ' drawing change.
            MINMAS(z, z1, rega)
            If z > z1 Then
                MsgBox("Установите корректно номера опор!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo metka
            End If
            Оформление_настройки.MOZHNO = 0
            Оформление_настройки.ShowDialog(Me)
            If Оформление_настройки.MOZHNO = 0 Then
                GoTo metka
            End If
            Dim iy As Integer = 0
            Dim atrib As String = ""
            ' The bounds start far outside any real coordinate so the first processed pole
            ' replaces them. They are not reset per line, so the box grows to cover all processed
            ' lines.
            Dim xmin2 As Double = 10 ^ 9
            Dim xmax2 As Double = -10 ^ 8
            Dim ymin2 As Double = 10 ^ 9
            Dim ymax2 As Double = -10 ^ 8
            Try
                ' Several line names can be chosen at once, joined by "^"; each is processed in
                ' turn by the loop below.
                Dim massive As String() = Namelinii.Split("^")
                For ik1 = 0 To massive.Length - 1 Step 1
                    Dim iik As Integer = 0
                    Dim s11 As String = ""
                    Dim flag As Integer = 0
                    Dim na1 As String = ""
                    ' The loop below reads DataGridView10 after this call, and the grid is cleared
                    ' at metka1 once the line is done.
                    MASSIVPAM(massive(ik1))
                    '**********************************************
                    'проверка на одинаковые опоры
                    Try
                        ' Column 3 holds the pole number. Each repeated number is added to s11
                        ' once, wrapped in spaces so Contains matches whole numbers only; for
                        ' numbers 1, 2, 2, 3, 2 the result is " 2 ".
                        For i4 = 0 To DataGridView10.RowCount - 2
                            If s11.Contains(" " + DataGridView10(3, i4).Value + " ") = False Then
                                For i5 = i4 + 1 To DataGridView10.RowCount - 1
                                    If DataGridView10(3, i4).Value = DataGridView10(3, i5).Value Then
                                        s11 = s11 + " " + DataGridView10(3, i4).Value + " "
                                        Exit For
                                    End If
                                Next
                            End If
                        Next
                        If s11 <> "" Then
                            s11 = "На трассе: " + massive(ik1) + "-одинаковые опоры №:" + s11
                            vopros = s11 + vbCr + "Продолжить???"
                            zagolovok = "Сообщение"
                            ' The buttons are Yes/No/Cancel; any answer other than Yes skips this
                            ' line by jumping to metka1, which still clears the grid.
                            status1 = MsgBox(vopros, knopki + MsgBoxStyle.Question + TopMostMsg, zagolovok)
                            If status1 = MsgBoxResult.No Or status1 = MsgBoxResult.Cancel Or status1 = MsgBoxResult.Abort Or status1 = MsgBoxResult.Ignore Then
                                GoTo metka1
                            End If
                        End If
                    Catch ex As Exception

                    End Try
                    '**********************************
                    Dim i2 As Integer = 0
                    ' mmasiv holds, per grid row index, the start and end points of main-line
                    ' spans; rows not stored stay empty, and p5 records the highest stored index.
                    Dim mmasiv(5000, 1)
                    Dim p5 As Integer = 0
                    Dim point1(2) As Double
                    Dim point2(2) As Double
                    Dim pointuk1(2) As Double
                    Dim point21(2) As Double
                    Dim point22(2) As Double
                    If DataGridView10.RowCount <> 0 Then
                        For i1 = 0 To DataGridView10.RowCount - 1
                            Form4.ProgressBar1.PerformStep()
                            Dim flagsog As Integer = 0
                            ' With a number range active, rows whose column 3 is "-//-" are never
                            ' processed; without a range every row starts as selected.
                            If rega = 1 Then
                                If DataGridView10(3, i1).Value <> "-//-" Then
                                    If z <= DataGridView10(38, i1).Value And z1 >= DataGridView10(38, i1).Value Then
                                        flagsog = 1
                                    End If
                                End If
                            Else
                                flagsog = 1
                            End If
                            ' ComboBox1 index 1 drops subscriber branches, index 2 keeps only
                            ' them, index 0 keeps all; the 2023 block marks a branch in column 6.
                            If DataGridView10(0, i1).Tag = "Блок_ЛЭП_ПРО_Опора2023" Then
                                If Оформление_настройки.ComboBox1.SelectedIndex = 1 Then
                                    If DataGridView10(6, i1).Value = "Абонентское ответвление" Then
                                        flagsog = 0
                                    End If
                                End If
                                If Оформление_настройки.ComboBox1.SelectedIndex = 2 Then
                                    If DataGridView10(6, i1).Value <> "Абонентское ответвление" Then
                                        flagsog = 0
                                    End If
                                End If
                            End If
                            ' The Нилед block marks a branch differently, by the text "Отв. №" in
                            ' column 2.
                            If DataGridView10(0, i1).Tag = "Блок_Опора_Нилед" Then
                                If Оформление_настройки.ComboBox1.SelectedIndex = 1 Then
                                    If DataGridView10(2, i1).Value = "Отв. №" Then
                                        flagsog = 0
                                    End If
                                End If
                                If Оформление_настройки.ComboBox1.SelectedIndex = 2 Then
                                    If DataGridView10(2, i1).Value <> "Отв. №" Then
                                        flagsog = 0
                                    End If
                                End If
                            End If
                            If flagsog = 1 Then
                                ' Column 0 holds the block handle as its value and the block kind
                                ' as its Tag; column 11 holds the pole's insertion point, later
                                ' used for the zoom extents.
                                Dim block As Object = Form1.Activdoc.HandleToObject(DataGridView10(0, i1).Value)
                                Dim point31 As Object = DataGridView10(11, i1).Value
                                If DataGridView10(0, i1).Tag = "Блок_Опора_Нилед" Then
                                    ' For this block kind the dynamic properties come from column
                                    ' 1 and the leader objects from column 17, both read from the
                                    ' grid rather than from the block.
                                    Dim point2dyn As Object = DataGridView10(1, i1).Value
                                    Dim vin As Object = DataGridView10(17, i1).Value
                                    If Оформление_настройки.CheckBox2.Checked = True Then
                                        Try
                                            ' An empty, "0" or "0," height is replaced by "2,5" in
                                            ' the dialog itself, so the next run starts from that
                                            ' value.
                                            If Оформление_настройки.TextBox1.Text = "" Or Оформление_настройки.TextBox1.Text = "0" Or Оформление_настройки.TextBox1.Text = "0," Then
                                                Оформление_настройки.TextBox1.Text = "2,5"
                                            End If
                                            vin(1).Height = CDbl(Оформление_настройки.TextBox1.Text)
                                        Catch ex As Exception

                                        End Try
                                    End If
                                    If Оформление_настройки.CheckBox3.Checked = True Then
                                        Try
                                            ' ComboBox2 picks one of eight leader directions, with
                                            ' index 0 leaving the offset unchanged; properties 19
                                            ' and 20 get the X and Y of a vector of length
                                            ' TextBox20 (default "10"). With 10 and index 8 both
                                            ' become 10/√2 ≈ 7.071.
                                            If Оформление_настройки.ComboBox2.SelectedIndex <> 0 Then
                                                If Form1.TextBox20.Text = "" Then
                                                    Form1.TextBox20.Text = "10"
                                                End If
                                                ' Index 1 points straight along +Y; going up the
                                                ' indices turns the direction counterclockwise in
                                                ' 45° steps: 2 is up-left, 3 is -X, 4 down-left, 5
                                                ' -Y, 6 down-right, 7 +X, 8 up-right.
                                                If Оформление_настройки.ComboBox2.SelectedIndex = 1 Then
                                                    point2dyn(19).value = 0.0
                                                    point2dyn(20).value = CDbl(Form1.TextBox20.Text)
                                                End If
                                                If Оформление_настройки.ComboBox2.SelectedIndex = 8 Then
                                                    ' The text of TextBox20 is converted to a number by
                                                    ' the division; the unary minus on the other cases
                                                    ' converts it the same way.
                                                    point2dyn(19).value = Form1.TextBox20.Text / Sqrt(2)
                                                    point2dyn(20).value = Form1.TextBox20.Text / Sqrt(2)
                                                End If
                                                If Оформление_настройки.ComboBox2.SelectedIndex = 7 Then
                                                    point2dyn(19).value = CDbl(Form1.TextBox20.Text)
                                                    point2dyn(20).value = 0.0
                                                End If

                                                If Оформление_настройки.ComboBox2.SelectedIndex = 6 Then
                                                    point2dyn(19).value = Form1.TextBox20.Text / Sqrt(2)
                                                    point2dyn(20).value = -Form1.TextBox20.Text / Sqrt(2)
                                                End If

                                                If Оформление_настройки.ComboBox2.SelectedIndex = 5 Then
                                                    point2dyn(19).value = 0.0
                                                    point2dyn(20).value = -Form1.TextBox20.Text
                                                End If

                                                If Оформление_настройки.ComboBox2.SelectedIndex = 4 Then
                                                    point2dyn(19).value = -Form1.TextBox20.Text / Sqrt(2)
                                                    point2dyn(20).value = -Form1.TextBox20.Text / Sqrt(2)
                                                End If

                                                If Оформление_настройки.ComboBox2.SelectedIndex = 3 Then
                                                    point2dyn(19).value = -Form1.TextBox20.Text
                                                    point2dyn(20).value = 0.0
                                                End If

                                                If Оформление_настройки.ComboBox2.SelectedIndex = 2 Then
                                                    point2dyn(19).value = -Form1.TextBox20.Text / Sqrt(2)
                                                    point2dyn(20).value = Form1.TextBox20.Text / Sqrt(2)
                                                End If
                                            End If
                                        Catch ex As Exception

                                        End Try
                                    End If
                                    If Оформление_настройки.CheckBox4.Checked = True Then
                                        Try
                                            ' The dialog angle is in degrees and the CAD rotation
                                            ' in radians; 90 becomes π/2 ≈ 1.5708.
                                            vin(1).Rotation = CDbl(Оформление_настройки.TextBox2.Text) * Math.PI / 180
                                        Catch ex As Exception

                                        End Try
                                    End If
                                    If Оформление_настройки.CheckBox7.Checked = True Then
                                        Try
                                            ' The leader is rebuilt first, then its text is passed
                                            ' through OBRVIN into reg12 and VINOSKAOB1 into reg23,
                                            ' which replaces the text of vin(0).
                                            Form1.FunLvinoska(vin, point2dyn, "", 1, "")
                                        Catch ex As Exception

                                        End Try
                                        Try
                                            Dim reg12 As String = ""
                                            Form1.OBRVIN(vin, vin(2).TextString, reg12)
                                            Dim reg23 As String = ""
                                            Form1.VINOSKAOB1(reg12, reg23, vin(2).TextString)
                                            vin(0).TextString = reg23
                                        Catch ex As Exception

                                        End Try
                                        If Оформление_настройки.CheckBox6.Checked = True Then
                                            Try
                                                vin(0).Height = CDbl(Оформление_настройки.TextBox3.Text)
                                                vin(5).Height = CDbl(Оформление_настройки.TextBox3.Text)
                                            Catch ex As Exception

                                            End Try
                                        End If
                                        ' FunDLINA runs after the optional height change so it
                                        ' works with the final text heights.
                                        Form1.FunDLINA(point2dyn, vin)
                                    End If
                                    If Оформление_настройки.CheckBox9.Checked = True Then
                                        Try
                                            Dim point311(2) As Double
                                            Dim point333(2) As Double
                                            point333 = DataGridView10(11, i1).Value
                                            point311 = DataGridView10(12, i1).Value
                                            ' Properties 3 and 4 get half the vector from the
                                            ' column 11 point to the column 12 point; for (0,0)
                                            ' and (20,10) that is (10,5).
                                            point2dyn(3).value = (point311(0) - point333(0)) / 2
                                            point2dyn(4).value = (point311(1) - point333(1)) / 2
                                            ' When the span runs toward +X, half of property 9 is
                                            ' added along the angle in property 1; otherwise it is
                                            ' subtracted, and property 11 is turned by a further
                                            ' π.
                                            If point333(0) <= point311(0) Then
                                                point2dyn(5).value = (point311(0) - point333(0)) / 2 + point2dyn(9).value / 2 * Math.Cos(point2dyn(1).value)
                                                point2dyn(6).value = (point311(1) - point333(1)) / 2 + point2dyn(9).value / 2 * Math.Sin(point2dyn(1).value)
                                                point2dyn(24).value = CShort(0)
                                                ' Under NanoCAD and AutoCAD the difference between
                                                ' the text rotation and property 11 is kept out of
                                                ' the new value; other hosts take property 1
                                                ' directly.
                                                If Form1.progIDstr = "NanoCAD.Application" Or Form1.progIDstr = "AutoCAD.Application" Then
                                                    Dim a2 As Double
                                                    a2 = vin(0).Rotation - point2dyn(11).value
                                                    point2dyn(11).value = point2dyn(1).value - a2
                                                Else
                                                    point2dyn(11).value = point2dyn(1).value
                                                End If
                                            Else
                                                point2dyn(5).value = (point311(0) - point333(0)) / 2 - point2dyn(9).value / 2 * Math.Cos(point2dyn(1).value)
                                                point2dyn(6).value = (point311(1) - point333(1)) / 2 - point2dyn(9).value / 2 * Math.Sin(point2dyn(1).value)
                                                point2dyn(24).value = CShort(0)
                                                If Form1.progIDstr = "NanoCAD.Application" Or Form1.progIDstr = "AutoCAD.Application" Then
                                                    Dim a2 As Double
                                                    a2 = vin(0).Rotation - point2dyn(11).Value
                                                    point2dyn(11).value = point2dyn(1).value - a2
                                                Else
                                                    point2dyn(11).value = point2dyn(1).value
                                                End If
                                                point2dyn(11).value = point2dyn(11).value - Math.PI
                                            End If

                                        Catch ex As Exception

                                        End Try
                                    End If
                                    If Оформление_настройки.CheckBox8.Checked = True Then
                                        Try
                                            ' An explicit angle in TextBox5 overrides whatever
                                            ' CheckBox9 wrote to property 11, since it runs later.
                                            point2dyn(11).value = CDbl(Оформление_настройки.TextBox5.Text) * Math.PI / 180
                                        Catch ex As Exception

                                        End Try
                                    End If
                                    If Оформление_настройки.CheckBox10.Checked = True Then
                                        ' Only rows whose column 7 is "Магистральная линия"
                                        ' contribute spans; a row index of 5001 or more fails on
                                        ' mmasiv and is skipped by the Catch.
                                        If DataGridView10(7, i1).Value = "Магистральная линия" Then
                                            Try
                                                Dim point311(2) As Double
                                                Dim point333(2) As Double
                                                point333 = DataGridView10(11, i1).Value
                                                point311 = DataGridView10(12, i1).Value
                                                mmasiv(i1, 0) = point333
                                                mmasiv(i1, 1) = point311
                                                If i1 > p5 Then p5 = i1
                                            Catch ex As Exception

                                            End Try
                                        End If
                                    End If
                                End If
                                If DataGridView10(0, i1).Tag = "Блок_ЛЭП_ПРО_Опора2023" Then

                                    ' For the 2023 block the properties are read from the block
                                    ' itself and the leader objects from column 17.
                                    Dim point2dyn As Object = block.GetDynamicBlockProperties
                                    Dim vinos As Object = DataGridView10(17, i1).Value
                                    ' iik is 0 only until the first 2023 block of the current
                                    ' line, so the "Блок_атрибут" layer is unlocked and the
                                    ' drawing regenerated once per line; it is locked again after
                                    ' the row loop.
                                    If iik = 0 Then
                                        Form1.Activdoc.Layers.item("Блок_атрибут").Lock = False
                                        Try
                                            Form1.AcadApp.Update()
                                            Form1.Activdoc.Regen(1)
                                        Catch ex As Exception

                                        End Try
                                    End If
                                    Dim x55(2) As Double
                                    Dim point32(2) As Double
                                    point32 = DataGridView10(11, i1).Value
                                    ' Properties 61 and 62 are an offset from the insertion point;
                                    ' rad3 is the direction of that offset from the X axis.
                                    x55(0) = point2dyn(61).value + point32(0)
                                    x55(1) = point2dyn(62).value + point32(1)
                                    Dim rad3 As Double = 0
                                    If Form1.progIDstr = "NanoCAD.Application" Then
                                        Try
                                            ' Under NanoCAD the angle is taken from a temporary
                                            ' line that is deleted at once; other hosts use
                                            ' Utility.AngleFromXAxis.
                                            Dim line1 As Object = Form1.Activdoc.ModelSpace.AddLine(point32, x55)
                                            rad3 = line1.Angle
                                            line1.delete()
                                        Catch ex As Exception

                                        End Try
                                    Else
                                        rad3 = Form1.Activdoc.Utility.AngleFromXAxis(point32, x55)
                                    End If

                                    Dim nazvanie As String = DataGridView10(39, i1).Value
                                    Try
                                        vinos(2).Rotation = rad3
                                        vinos(7).Rotation = rad3
                                        ' Angles in (π/2, 3π/2] are turned by π so texts 2 and 7
                                        ' do not stand upside down; 2.5 rad becomes about −0.64
                                        ' rad.
                                        If rad3 > Math.PI / 2 And rad3 <= 3 * Math.PI / 2 Then
                                            vinos(2).Rotation = vinos(2).Rotation - Math.PI
                                            vinos(7).Rotation = vinos(7).Rotation - Math.PI
                                        End If
                                    Catch ex As Exception

                                    End Try
                                    If Оформление_настройки.CheckBox2.Checked = True Then
                                        Try
                                            If Оформление_настройки.TextBox1.Text = "" Or Оформление_настройки.TextBox1.Text = "0" Or Оформление_настройки.TextBox1.Text = "0," Then
                                                Оформление_настройки.TextBox1.Text = "2,5"
                                            End If
                                            vinos(0).Height = CDbl(Оформление_настройки.TextBox1.Text)
                                            vinos(5).Height = CDbl(Оформление_настройки.TextBox1.Text)
                                            vinos(1).Height = CDbl(Оформление_настройки.TextBox1.Text)
                                            vinos(6).Height = CDbl(Оформление_настройки.TextBox1.Text)
                                            ' VINOSKAOP is called on both branches, after the
                                            ' heights when CheckBox2 is on.
                                            Form1.VINOSKAOP(vinos, point2dyn)
                                        Catch ex As Exception

                                        End Try
                                    Else
                                        Form1.VINOSKAOP(vinos, point2dyn)
                                    End If
                                    If Оформление_настройки.CheckBox4.Checked = True Then
                                        Try
                                            ' Here the dialog angle goes to property 67, not to a
                                            ' text object as with the Нилед block.
                                            point2dyn(67).value = CDbl(Оформление_настройки.TextBox2.Text) * Math.PI / 180
                                        Catch ex As Exception

                                        End Try
                                    End If
                                    If Оформление_настройки.CheckBox3.Checked = True Then
                                        Try
                                            ' Same eight-direction table as for the Нилед block,
                                            ' written to properties 54 and 55.
                                            If Оформление_настройки.ComboBox2.SelectedIndex <> 0 Then
                                                If Form1.TextBox20.Text = "" Then
                                                    Form1.TextBox20.Text = "10"
                                                End If
                                                If Оформление_настройки.ComboBox2.SelectedIndex = 1 Then
                                                    point2dyn(54).value = 0.0
                                                    point2dyn(55).value = CDbl(Form1.TextBox20.Text)
                                                End If
                                                If Оформление_настройки.ComboBox2.SelectedIndex = 8 Then
                                                    point2dyn(54).value = Form1.TextBox20.Text / Sqrt(2)
                                                    point2dyn(55).value = Form1.TextBox20.Text / Sqrt(2)
                                                End If
                                                If Оформление_настройки.ComboBox2.SelectedIndex = 7 Then
                                                    point2dyn(54).value = CDbl(Form1.TextBox20.Text)
                                                    point2dyn(55).value = 0.0
                                                End If

                                                If Оформление_настройки.ComboBox2.SelectedIndex = 6 Then
                                                    point2dyn(54).value = Form1.TextBox20.Text / Sqrt(2)
                                                    point2dyn(55).value = -Form1.TextBox20.Text / Sqrt(2)
                                                End If

                                                If Оформление_настройки.ComboBox2.SelectedIndex = 5 Then
                                                    point2dyn(54).value = 0.0
                                                    point2dyn(55).value = -Form1.TextBox20.Text
                                                End If

                                                If Оформление_настройки.ComboBox2.SelectedIndex = 4 Then
                                                    point2dyn(54).value = -Form1.TextBox20.Text / Sqrt(2)
                                                    point2dyn(55).value = -Form1.TextBox20.Text / Sqrt(2)
                                                End If

                                                If Оформление_настройки.ComboBox2.SelectedIndex = 3 Then
                                                    point2dyn(54).value = -Form1.TextBox20.Text
                                                    point2dyn(55).value = 0.0
                                                End If

                                                If Оформление_настройки.ComboBox2.SelectedIndex = 2 Then
                                                    point2dyn(54).value = -Form1.TextBox20.Text / Sqrt(2)
                                                    point2dyn(55).value = Form1.TextBox20.Text / Sqrt(2)
                                                End If
                                                ' Property 60 is 0 when the X offset is positive and
                                                ' 1 otherwise; index 3 gives X = −10, so 1, and
                                                ' index 1 gives X = 0, also 1.
                                                If point2dyn(54).value > 0 Then
                                                    point2dyn(60).value = CShort(0)
                                                Else
                                                    point2dyn(60).value = CShort(1)
                                                End If
                                            End If
                                        Catch ex As Exception

                                        End Try
                                    End If
                                    Try
                                        Form1.FunLvinoska2023(vinos, point2dyn, "", 1, "")
                                    Catch ex As Exception

                                    End Try
                                    Try
                                        ' Only blocks whose column 39 name contains "выноска" have
                                        ' their length recomputed here and after the height
                                        ' change.
                                        If nazvanie.Contains("выноска") Then
                                            Form1.FunDLINA2023(point2dyn, vinos)
                                        End If
                                    Catch ex As Exception

                                    End Try
                                    If Оформление_настройки.CheckBox6.Checked = True Then
                                        Try
                                            If nazvanie.Contains("выноска") Then
                                                vinos(3).Height = CDbl(Оформление_настройки.TextBox3.Text)
                                                vinos(4).Height = CDbl(Оформление_настройки.TextBox3.Text)
                                                Form1.FunDLINA2023(point2dyn, vinos)
                                            Else
                                                vinos(7).Height = CDbl(Оформление_настройки.TextBox3.Text)
                                                vinos(2).Height = CDbl(Оформление_настройки.TextBox3.Text)
                                            End If
                                        Catch ex As Exception

                                        End Try
                                        Try
                                            If iik = 0 Then

                                                ' On the first 2023 block of the line the text style
                                                ' heights are set: ComboBox1 index 1 sets
                                                ' "ЛЭП_ПРО_основной", index 2 "ЛЭП_ПРО_абонент",
                                                ' index 0 both.
                                                For ix = 0 To Form1.Activdoc.TextStyles.Count - 1
                                                    Dim style As Object = Form1.Activdoc.TextStyles.Item(ix)
                                                    Dim nazva As String = style.Name
                                                    If Оформление_настройки.ComboBox1.SelectedIndex = 1 Or Оформление_настройки.ComboBox1.SelectedIndex = 0 Then
                                                        If nazva = "ЛЭП_ПРО_основной" Then
                                                            Dim style1 As Object = Form1.Activdoc.TextStyles.Item(ix)
                                                            style1.Height = CDbl(Оформление_настройки.TextBox3.Text)
                                                        End If
                                                    End If
                                                    If Оформление_настройки.ComboBox1.SelectedIndex = 2 Or Оформление_настройки.ComboBox1.SelectedIndex = 0 Then
                                                        If nazva = "ЛЭП_ПРО_абонент" Then
                                                            Dim style1 As Object = Form1.Activdoc.TextStyles.Item(ix)
                                                            style1.Height = CDbl(Оформление_настройки.TextBox3.Text)
                                                        End If
                                                    End If
                                                Next
                                                Try
                                                    Form1.AcadApp.Update()
                                                    Form1.Activdoc.Regen(1)
                                                Catch ex As Exception

                                                End Try
                                            End If
                                            ' Property 5 ends up holding the column 39 name.
                                            point2dyn(5).Value = "1. Стойка"
                                            point2dyn(5).Value = nazvanie
                                        Catch ex As Exception

                                        End Try
                                    End If
                                    If Оформление_настройки.CheckBox8.Checked = True Then
                                        Try
                                            If nazvanie.Contains("выноска") Then
                                                ' The angle goes to property 39 only for blocks with
                                                ' "выноска" in their name.
                                                point2dyn(39).value = CDbl(Оформление_настройки.TextBox5.Text) * Math.PI / 180
                                            End If
                                        Catch ex As Exception

                                        End Try
                                    End If
                                    If Оформление_настройки.CheckBox10.Checked = True Then
                                        If DataGridView10(7, i1).Value = "Магистральная линия" Then
                                            Try
                                                point32 = DataGridView10(11, i1).Value
                                                x55 = DataGridView10(12, i1).Value
                                                mmasiv(i1, 0) = point32
                                                mmasiv(i1, 1) = x55
                                                If i1 > p5 Then p5 = i1
                                            Catch ex As Exception

                                            End Try
                                        End If
                                    End If
                                    ' Only a 2023 block sets iik, so the relock below happens only
                                    ' when the layer was unlocked.
                                    If iik = 0 Then
                                        iik = 1
                                    End If

                                End If
                                ' Every selected row, of either kind, is updated and widens the
                                ' extent box by its column 11 point, even when no option changed
                                ' it.
                                block.Update()
                                If point31(0) > xmax2 Then
                                    xmax2 = point31(0)
                                End If
                                If point31(0) < xmin2 Then
                                    xmin2 = point31(0)
                                End If
                                If point31(1) > ymax2 Then
                                    ymax2 = point31(1)
                                End If
                                If point31(1) < ymin2 Then
                                    ymin2 = point31(1)
                                End If
                                flag = 1 'были найдена динамическая опора кот в обход
                            End If
                        Next
                    End If
                    If iik = 1 Then
                        ' Locks the "Блок_атрибут" layer again after the unlock done on this
                        ' line's first 2023 block.
                        Form1.Activdoc.Layers.item("Блок_атрибут").Lock = True
                    End If
                    If flag = 0 Then
                        ' flag stays 0 when no row of this line passed the filters.
                        MsgBox("НЕ обнаружена линия: " + massive(ik1), MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                    Else
                        ' iy = 1 marks that at least one line was processed; only then are the
                        ' final zoom and success message shown.
                        iy = 1
                        Form1.AcadApp.Update()
                        ' Spans are only stored when CheckBox10 is checked, so it tells this pass too.
                        If Оформление_настройки.CheckBox10.Checked = True Then
                            Try
                                Dim a As Integer = 0
                                ' The loop visits indices 0 to p5 − 1. Entries for rows that were
                                ' not stored throw inside the inner Try and are skipped without
                                ' moving point1 and point2 on.
                                While Not a = p5
                                    Try
                                        Dim point51(2) As Double
                                        Dim point55(2) As Double
                                        point55 = mmasiv(a, 0)
                                        point51 = mmasiv(a, 1)
                                        ' pointuk1 lies on the previous span, 10 units past its
                                        ' point1 end as seen from point2.
                                        Dim dlina As Double = Math.Sqrt((point1(0) - point2(0)) * (point1(0) - point2(0)) + (point1(1) - point2(1)) * (point1(1) - point2(1)))
                                        pointuk1(0) = point2(0) + (point1(0) - point2(0)) * (dlina + 10) / dlina
                                        pointuk1(1) = point2(1) + (point1(1) - point2(1)) * (dlina + 10) / dlina
                                        pointuk1(2) = 0
                                        dlina = Math.Sqrt((point51(0) - point55(0)) * (point51(0) - point55(0)) + (point51(1) - point55(1)) * (point51(1) - point55(1)))
                                        ' point22 lies 10 units from the current span's start
                                        ' toward its end.
                                        point22(0) = point55(0) + (point51(0) - point55(0)) * 10 / dlina
                                        point22(1) = point55(1) + (point51(1) - point55(1)) * 10 / dlina
                                        point22(2) = 0
                                        ' The text point is the midpoint of pointuk1 and point22,
                                        ' then pulled to 15 units from the current span's start.
                                        point21(0) = pointuk1(0) + (point22(0) - pointuk1(0)) / 2
                                        point21(1) = pointuk1(1) + (point22(1) - pointuk1(1)) / 2
                                        dlina = Math.Sqrt((point21(0) - point55(0)) * (point21(0) - point55(0)) + (point21(1) - point55(1)) * (point21(1) - point55(1)))
                                        point21(0) = point55(0) + (point21(0) - point55(0)) * 15 / dlina
                                        point21(1) = point55(1) + (point21(1) - point55(1)) * 15 / dlina
                                        ' The first pass's text point is NaN, so this test skips
                                        ' that pass, also when a pole stands at X = 0.
                                        If Not Double.IsNaN(point21(0)) Then
                                            ' The vertex is the current span's start; the arms run
                                            ' to its end and to the previous span's start, and
                                            ' point21 places the text.
                                            Dim radius As Object = Form1.Activdoc.ModelSpace.AddDimAngular(point55, point51, point2, point21)
                                            ' Nearly straight or nearly folded joints are dropped:
                                            ' a measured 1.5° or 179.5° is deleted, 90° is kept.
                                            If radius.Measurement * 180 / Math.PI < 2 Or radius.Measurement * 180 / Math.PI > 179 Then
                                                radius.Delete()
                                            End If
                                        End If
                                        ' The current span becomes the previous one for the next
                                        ' pass.
                                        point1 = point51
                                        point2 = point55
                                    Catch ex As Exception

                                    End Try
                                    a = a + 1
                                End While
                                Form1.AcadApp.Update()
                            Catch ex As Exception

                            End Try
                        End If
                        ' A single pole gives a zero-size box, so a 60 by 60 window is centred on
                        ' it; a pole at (100,200) gives (70,170) to (130,230).
                        If xmax2 <> xmin2 Or ymax2 <> ymin2 Then
                            point111(0) = xmin2
                            point111(1) = ymin2
                            point222(0) = xmax2
                            point222(1) = ymax2
                        Else
                            point111(0) = xmin2 - 30
                            point111(1) = ymin2 - 30
                            point222(0) = point111(0) + 60
                            point222(1) = point111(1) + 60
                        End If
                    End If
metka1:
                    ' Clearing the grid leaves it empty for the next line's MASSIVPAM call.
                    DataGridView10.RowCount = 0
                    For i1 = 0 To 200
                        Form4.ProgressBar1.PerformStep()
                    Next
                    Form4.ProgressBar1.Value = Form4.ProgressBar1.Maximum
                Next
                If iy = 1 Then
                    ' Under BricsCAD a REGEN command is also sent before the zoom.
                    If Form1.progIDstr = "BricscadApp.AcadApplication" Then
                        Try
                            atrib = "REGEN "
                            Form1.Activdoc.SendCommand(atrib + vbCr)
                        Catch ex As Exception

                        End Try
                    End If
                    Try
                        ' The window covers every pole processed in all lines, since the bounds
                        ' are not reset between lines.
                        Form1.Activdoc.Application.ZoomWindow(point111, point222)
                        Form1.Activdoc.Regen(1)
                    Catch ex As Exception

                    End Try
                    For i1 = 0 To 200
                        Form4.ProgressBar1.PerformStep()
                    Next
                    ' Form4 is closed here, and the Close at metka runs again inside its own Try.
                    Form4.Close()
                    MsgBox("Команда выполнена УСПЕШНО!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                End If
            Catch ex As Exception

            End Try
        Catch ex As Exception

        End Try
' Every GoTo metka path, and normal completion, ends here to close the progress form.
metka:
        Try
            Form4.Close()
        Catch ex As Exception

        End Try
    End Sub
End Class

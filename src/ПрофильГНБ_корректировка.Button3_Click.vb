' Lets the user pick either a closed-crossing block named ГНБ or a polyline in the running CAD
' program (AutoCAD, nanoCAD or BricsCAD, chosen by Кабель_основная.progIDstr) and fills this form
' from it. The form hides during the pick. For a block it then reads the attributes, the dynamic
' length and angle, the project data and the neighbouring cable or coupling block at the
' crossing's end; for a polyline it reads only the length. The picked entity's handle goes to
' GNBHandle, and every path ends at ShowForm, which reshows the form and shows Button2 only when a
' handle was stored.
Imports System.Security.Permissions
Imports TELREVAN.Расчеты_модуль
Partial Public Class ПрофильГНБ_корректировка
    Inherits System.Windows.Forms.Form

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Try
            ' The running instance is attached and checked for being idle only for AutoCAD; for
            ' the other CAD types the existing AcadApp and Activdoc0 are used as they stand.
            If Кабель_основная.progIDstr = "AutoCAD.Application" Then
                Try
                    AcadApp = Marshal.GetActiveObject(Кабель_основная.progIDstr)
                    Activdoc0 = AcadApp.ActiveDocument
                    AcadApp.Visible = True

                Catch
                    MsgBox("Не запущен AutoCAD!!!", vbSystemModal + vbCritical, "Ошибка")
                    ' These early exits come before GNBHandle is cleared, so the buttons keep the
                    ' state of the previous pick.
                    GoTo ShowForm
                End Try
                Try
                    ' If the state query itself throws, the check is skipped and the pick goes
                    ' ahead.
                    If AcadApp.GetAcadState.IsQuiescent = False Then
                        MsgBox("AutoCAD занят!!!", vbSystemModal + vbCritical, "Ошибка")
                        GoTo ShowForm
                    End If
                Catch ex As Exception
                End Try
            End If

            Dim msg As String =
                "Вы уверены, что хотите привязать закрытый переход для определения отметок земли???"
            Dim style As MsgBoxStyle = MsgBoxStyle.YesNoCancel
            Dim title As String = "Сообщение"
            Dim response As MsgBoxResult = MsgBox(msg, style + vbQuestion + TopMostMsg, title)
            ' Only Yes carries on; every other answer returns to the form unchanged.
            If response = vbNo Or response = vbCancel Or response = vbAbort Or response = vbIgnore Then
                GoTo ShowForm
            End If
            ' From here on GNBHandle stays empty unless the whole pick completes, so any failure
            ' leaves Button3 showing.
            GNBHandle = ""

            Try

                Dim proc = New Process()
                ' The CAD window is brought to the front by looking up its process by executable
                ' name, with nanoCAD tried under two names; any failure, such as no such process,
                ' is ignored.
                If Кабель_основная.progIDstr = "AutoCAD.Application" Then proc = Process.GetProcessesByName("acad")(0)
                If Кабель_основная.progIDstr = "NanoCAD.Application" Then
                    Try
                        proc = Process.GetProcessesByName("ncad")(0)
                    Catch ex As Exception
                        proc = Process.GetProcessesByName("nano")(0)
                    End Try
                End If
                If Кабель_основная.progIDstr = "BricscadApp.AcadApplication" Then proc = Process.GetProcessesByName("bricscad")(0)


                SetForegroundWindow(proc.MainWindowHandle)

            Catch ex As Exception
            End Try


            Dim adp As Object = New Object()

            Dim infoArray(2) As Double
            ' TextBox2 and TextBox3 default to start number 1 and end number 2, and both elevation
            ' boxes are cleared before the pick.
            Me.Hide()
            TextBox2.Text = "1"
            TextBox3.Text = "2"
            TextBox4.Text = ""
            TextBox7.Text = ""
            Try


                If Кабель_основная.progIDstr = "AutoCAD.Application" Then
                    Dim pointVar As Object = Nothing

                    Activdoc0.Utility.GetEntity(adp, pointVar, "Выберите закрытый переход или полилинию!")

                    infoArray = pointVar
                End If

                If Кабель_основная.progIDstr = "NanoCAD.Application" Then
                    Dim adpnano As Object
                    Try
                        ' nanoCAD has its current selection cleared first and fills infoArray
                        ' directly, while AutoCAD and BricsCAD return the point through pointVar.
                        Activdoc0.SendCommand("UnSelectAll" & vbCr)
                    Catch ex As Exception
                    End Try

                    adpnano = Nothing
                    infoArray = Nothing
                    Activdoc0.Utility.GetEntity(adpnano, infoArray, "Выберите закрытый переход или полилинию!")

                    adp = adpnano

                End If

                If Кабель_основная.progIDstr = "BricscadApp.AcadApplication" Then
                    Dim pointVar As Object = Nothing

                    Activdoc0.Utility.GetEntity(adp, pointVar, "Выберите закрытый переход или полилинию!")

                    infoArray = pointVar
                End If

            Catch ex As Exception

                Try
                    ' A cancelled or failed pick shows a hint toast; rng.Next(2000, 2000) and
                    ' rng.Next(100, 100) always give 2000 and 100, because Random.Next returns the
                    ' lower bound when both bounds are equal.
                    Dim toast As New ToastForm(rng.Next(2000, 2000), "Выберите закрытый переход или полилинию!") With {
            .Height = rng.Next(100, 100)}
                    toast.Show()
                Catch ex2 As Exception
                End Try
                GoTo ShowForm
            End Try


            ' Accepted are any polyline, or a block reference whose effective name is ГНБ;
            ' anything else shows the same hint and returns to the form.
            If (adp.ObjectName = "AcDbBlockReference" Or adp.ObjectName = "AcDbPolyline") = True Then
                If adp.ObjectName = "AcDbBlockReference" Then
                    If adp.EffectiveName = "ГНБ" = True Then
                    Else


                        Try
                            Dim toast As New ToastForm(rng.Next(2000, 2000), "Выберите закрытый переход или полилинию!") With {
                                .Height = rng.Next(100, 100)}
                            toast.Show()
                        Catch ex As Exception
                        End Try
                        GoTo ShowForm
                    End If
                End If
            Else

                Try
                    Dim toast As New ToastForm(rng.Next(2000, 2000), "Выберите закрытый переход или полилинию!") With {
            .Height = rng.Next(100, 100)}
                    toast.Show()
                Catch ex As Exception
                End Try
                GoTo ShowForm

            End If


            If adp.ObjectName = "AcDbBlockReference" Then

                Dim atrrr As Object = adp.GetAttributes
                Dim distot As Object = adp.GetDynamicBlockProperties
                infoArray = adp.Insertionpoint
                Dim infoArrayend(2) As Double
                distot = adp.GetDynamicBlockProperties
                ' The crossing's far end is the insertion point moved by the dynamic property at
                ' index 4 as a length, along the angle at index 5 in radians; for example
                ' insertion (100, 50), length 10 and angle 0 give end (110, 50).
                infoArrayend(0) = infoArray(0) + distot(4).value * Math.Cos(distot(5).value)
                infoArrayend(1) = infoArray(1) + distot(4).value * Math.Sin(distot(5).value)
                infoArrayend(2) = 0

                TextBox8.Text = Format(distot(4).value, "0.00")

                ' An attribute value of Z marks an unset elevation, so the boxes stay blank.
                If atrrr(3).TextString = "Z" Then
                    TextBox4.Text = ""
                    TextBox7.Text = ""
                Else
                    TextBox4.Text = atrrr(3).TextString
                    TextBox7.Text = atrrr(3).TextString
                End If
                TextBox2.Text = atrrr(0).TextString

                Try
                    Dim nam As String = ""
                    ' If reading the drawing's ПРОЕКТ property fails, MASSIVPAM keeps its earlier
                    ' value.
                    Activdoc0.SummaryInfo.GetCustomByKey("ПРОЕКТ", nam)
                    Кабель_основная.MASSIVPAM = nam
                Catch ex As Exception
                End Try
                Try
                    Dim vvv As String = ""
                    Dim nomeraa As String = ""
                    vvv = adp.Layer

                    ' The key is the part of attribute 7 before its first #, and is empty when
                    ' there is no #.
                    If atrrr(7).TextString.ToString.Contains("#") = True Then
                        nomeraa = atrrr(7).TextString.Substring(0, atrrr(7).TextString.IndexOf("#"))
                    Else
                        nomeraa = ""
                    End If
                    ' MASSIVPAM holds #-separated records of the form layer^fields, with the
                    ' fields *-separated in groups of six. In the first record whose layer matches
                    ' the block's, the code finds the first group whose first field equals the key
                    ' and puts that group's sixth field in ComboBox3 if the list offers it; for
                    ' example, 12 fields give groups starting at indices 0 and 6.
                    Dim kuku = Кабель_основная.MASSIVPAM.Split("#")


                    For i = 0 To kuku.Length - 1
                        Dim itemArray = kuku(i).Split("^")
                        If vvv = itemArray(0) Then
                            Dim itemArray2 = itemArray(1).Split("*")
                            For i2 = 0 To itemArray2.Length / 6 - 1
                                If itemArray2(i2 * 6) = nomeraa Then
                                Else
                                    Continue For
                                End If
                                If ComboBox3.Items.Contains(itemArray2(i2 * 6 + 5)) = True Then

                                    ComboBox3.Text = itemArray2(i2 * 6 + 5)
                                End If
                                Exit For
                            Next
                            Exit For
                        End If
                    Next

                Catch ex As Exception
                End Try

                Try
                    Dim findhandle As Integer = 0
                    ' A selection set with this name left from an earlier run is deleted first,
                    ' since adding a set under a name already in use fails.
                    For Each su As Object In Activdoc0.SelectionSets
                        If su.Name = "Brirolio75" Then
                            su.Delete()
                            Exit For
                        End If
                    Next

                    Dim GroupCode(1) As Short
                    Dim DataValue(1) As Object
                    GroupCode = New Short(1) {}
                    DataValue = New Object(1) {}


                    ' The filter keeps only block inserts (DXF group 0) on the crossing's layer
                    ' (group 8).
                    GroupCode(0) = 0
                    DataValue(0) = "insert"


                    GroupCode(1) = 8
                    DataValue(1) = adp.Layer


                    Dim selection As [Object] = Activdoc0.SelectionSets.Add("Brirolio75")

                    Dim tl(2) As Double
                    Dim tr(2) As Double
                    ' The window is a 4-unit square centred on the crossing's end; for example,
                    ' end (110, 50) gives corners (108, 48) and (112, 52).
                    tl(0) = infoArrayend(0) - 2
                    tl(1) = infoArrayend(1) - 2
                    tl(2) = 0
                    tr(0) = infoArrayend(0) + 2
                    tr(1) = infoArrayend(1) + 2
                    tr(2) = 0
                    ' The view is zoomed from the insertion point to one corner of the square, so
                    ' the end area is on screen for the selection.
                    If infoArray(0) > tl(0) Then
                        Activdoc0.Application.ZoomWindow(infoArray, tl)
                    Else
                        Activdoc0.Application.ZoomWindow(infoArray, tr)
                    End If


                    selection.Select(1, tl, tr, GroupCode, DataValue) 'SelectionMode.crossing.



                    ' The first cable-line or coupling block other than the crossing itself
                    ' supplies the end number from attribute 0 and, unless it is Z, the end
                    ' elevation from attribute 3.
                    For Each redEnt As Object In selection


                        If redEnt.ObjectName = "AcDbBlockReference" Then
                            If redEnt.EffectiveName = "Кабельная линия" Or redEnt.EffectiveName = "Муфта" Then

                                If redEnt.Handle <> adp.Handle Then

                                    atrrr = redEnt.GetAttributes

                                    TextBox3.Text = atrrr(0).TextString
                                    If atrrr(3).TextString <> "Z" Then
                                        TextBox7.Text = atrrr(3).TextString

                                    End If
                                    findhandle = 1

                                    Exit For

                                End If
                            End If
                        End If

                    Next
                    If findhandle = 0 Then
                        ' With no neighbour found, the end takes the crossing's number with its last
                        ' number part plus one, the rest kept: Г-21 gives Г-22, 7 gives 8.
                        TextBox3.Text = System.Text.RegularExpressions.Regex.Replace(TextBox2.Text, "[0-9]+(?=[^0-9]*$)", Function(m) CStr(CInt(m.Value) + 1))
                    End If
                Catch ex As Exception
                End Try


            Else

                ' A polyline sets only the length; the numbers and elevations keep the defaults
                ' set before the pick.
                TextBox8.Text = Format(adp.Length, "0.00")


            End If
            GNBHandle = adp.Handle

        Catch ex As Exception
            GNBHandle = ""
        End Try

ShowForm:
        ' Button2 appears only when a handle is stored; otherwise Button3 is shown again to repeat
        ' the pick.
        Me.Show()
        If GNBHandle = "" Then
            Button3.Visible = True
            Button2.Visible = False
        Else
            Button3.Visible = False
            Button2.Visible = True
        End If

    End Sub

End Class

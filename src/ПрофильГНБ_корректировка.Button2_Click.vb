' Lets the user pick a closed crossing in the running CAD application (AutoCAD, NanoCAD or
' BricsCAD, chosen by Кабель_основная.progIDstr) and fills the form's fields from it. A "ГНБ"
' block reference supplies its length, attributes, a matching ComboBox3 entry from the project's
' "ПРОЕКТ" custom property, and the mark of a neighbouring cable or coupling block. A polyline
' supplies only its length. The picked object's handle ends up in GNBHandle, which finally decides
' whether Button2 or Button3 is visible.
Partial Public Class ПрофильГНБ_корректировка
    Inherits System.Windows.Forms.Form

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Try
            If (Кабель_основная.progIDstr = "AutoCAD.Application") Then
                Try
                    ' This attach step runs only for AutoCAD; for the other progID values AcadApp
                    ' and Activdoc0 are used as they already stand.
                    AcadApp = Marshal.GetActiveObject(Кабель_основная.progIDstr)
                    Activdoc0 = AcadApp.ActiveDocument
                    AcadApp.Visible = True
                Catch
                    ' Every early exit jumps to K1, which re-shows the form; exits before
                    ' GNBHandle is cleared leave the button visibility as it was.
                    MsgBox("Не запущен AutoCAD!!!", 16 + 4096, "Ошибка") : GoTo K1
                End Try
                Try
                    ' An exception from the state query is swallowed, so a failing check lets the
                    ' pick go ahead.
                    If AcadApp.GetAcadState.IsQuiescent = False Then
                        MsgBox("AutoCAD занят!!!", 16 + 4096, "Ошибка") : GoTo K1
                    End If
                Catch ex As Exception
                End Try
            End If

            Dim ShowMsg As String
            Dim StyleMsg As MsgBoxStyle
            Dim TitleMsg As String
            ShowMsg = "Вы уверены, что хотите привязать закрытый переход для определения отметок земли???"
            StyleMsg = MsgBoxStyle.YesNoCancel
            TitleMsg = "Сообщение"
            Dim msgResult As MsgBoxResult = MsgBox(ShowMsg, StyleMsg + MsgBoxStyle.Question + TopMostMsg, TitleMsg)
            ' Any answer other than Yes ends the action at K1.
            If msgResult = MsgBoxResult.No Or msgResult = MsgBoxResult.Cancel Or msgResult = MsgBoxResult.Abort Or msgResult = MsgBoxResult.Ignore Then GoTo K1
            ' Cleared before the pick, so any later failure leaves the form showing Button3.
            GNBHandle = ""
            Try
                Dim p As New Process
                If Кабель_основная.progIDstr = "AutoCAD.Application" Then
                    ' GetProcessesByName(...)(0) throws when no such process runs; the surrounding
                    ' Try swallows it, and the CAD window is simply not brought forward. NanoCAD
                    ' tries "ncad" first, then "nano".
                    p = Process.GetProcessesByName("acad")(0)
                End If
                If Кабель_основная.progIDstr = "NanoCAD.Application" Then
                    Try
                        p = Process.GetProcessesByName("ncad")(0)
                    Catch ex As Exception
                        p = Process.GetProcessesByName("nano")(0)
                    End Try
                End If
                If Кабель_основная.progIDstr = "BricscadApp.AcadApplication" Then
                    p = Process.GetProcessesByName("bricscad")(0)
                End If
                SetForegroundWindow(p.MainWindowHandle)
            Catch ex As Exception
            End Try
            Dim GNB As New Object()
            Dim mPick As Double()
            ReDim mPick(2)
            ' The form hides so the user can pick in the CAD window; K1 always shows it again.
            ' TextBox2 and TextBox3 start as "1" and "2".
            Me.Hide()
            TextBox2.Text = "1"
            TextBox3.Text = "2"
            TextBox4.Text = "" : TextBox7.Text = ""
            Try
                If Кабель_основная.progIDstr = "AutoCAD.Application" Then
                    Dim PN As Object
                    PN = Nothing
                    Activdoc0.Utility.GetEntity(GNB, PN, "Выберите закрытый переход или полилинию!")
                    mPick = PN
                End If
                If Кабель_основная.progIDstr = "NanoCAD.Application" Then
                    Dim FlagC As Object
                    ' NanoCAD first clears any selection, then gets the pick point written
                    ' straight into mPick; the other two applications return it through PN.
                    Try : Activdoc0.SendCommand("UnSelectAll" & vbCr) : Catch ex As Exception : End Try
                    FlagC = Nothing
                    mPick = Nothing
                    Activdoc0.Utility.GetEntity(FlagC, mPick, "Выберите закрытый переход или полилинию!")
                    GNB = FlagC
                End If
                If Кабель_основная.progIDstr = "BricscadApp.AcadApplication" Then
                    Dim PN As Object
                    PN = Nothing
                    Activdoc0.Utility.GetEntity(GNB, PN, "Выберите закрытый переход или полилинию!")
                    mPick = PN
                End If
            Catch ex As Exception
                ' A cancelled or failed pick raises an exception and ends here. rng.Next(2000,
                ' 2000) always returns 2000 and rng.Next(100, 100) always returns 100, so the
                ' toast gets fixed values.
                Try
                    Dim tf As New ToastForm(rng.Next(2000, 2000), "Выберите закрытый переход или полилинию!")
                    tf.Height = rng.Next(100, 100)
                    tf.Show()
                Catch
                End Try
                GoTo K1
            End Try
            ' Only a block reference whose EffectiveName is "ГНБ", or any lightweight polyline,
            ' passes; anything else shows the toast and exits.
            If (GNB.ObjectName = "AcDbBlockReference" Or GNB.ObjectName = "AcDbPolyline") Then
                If GNB.ObjectName = "AcDbBlockReference" Then
                    If GNB.EffectiveName = "ГНБ" Then
                    Else
                        Try
                            Dim tf As New ToastForm(rng.Next(2000, 2000), "Выберите закрытый переход или полилинию!")
                            tf.Height = rng.Next(100, 100)
                            tf.Show()
                        Catch
                        End Try
                        GoTo K1
                    End If
                End If
            Else
                Try
                    Dim tf As New ToastForm(rng.Next(2000, 2000), "Выберите закрытый переход или полилинию!")
                    tf.Height = rng.Next(100, 100)
                    tf.Show()
                Catch
                End Try
                GoTo K1
            End If
            If GNB.ObjectName = "AcDbBlockReference" Then
                Dim Attr As Object = GNB.GetAttributes()
                Dim dynprops As Object = GNB.GetDynamicBlockProperties
                ' p1 is the far end: the insertion point moved by dynprops(4) along the angle
                ' dynprops(5) in radians. For example, insertion (10,5), length 20 and angle 0
                ' give p1 = (30,5).
                mPick = GNB.Insertionpoint
                Dim p1(2) As Double
                p1(0) = mPick(0) + dynprops(4).value * Math.Cos(dynprops(5).value)
                p1(1) = mPick(1) + dynprops(4).value * Math.Sin(dynprops(5).value)
                p1(2) = 0

                TextBox8.Text = Format(dynprops(4).value, "0.00")

                ' "Z" in attribute 3 counts as no value and leaves both boxes empty.
                If Attr(3).TextString = "Z" Then
                    TextBox4.Text = ""
                    TextBox7.Text = ""
                Else
                    TextBox4.Text = Attr(3).TextString
                    TextBox7.Text = Attr(3).TextString
                End If

                TextBox2.Text = Attr(0).TextString
                Try
                    Dim PODTIP23 As String = ""

                    ' GetCustomByKey fills PODTIP23 by reference; if it throws, MASSIVPAM keeps
                    ' its previous value.
                    Activdoc0.SummaryInfo.GetCustomByKey("ПРОЕКТ", PODTIP23)
                    Кабель_основная.MASSIVPAM = PODTIP23
                Catch ex As Exception
                End Try

                Try
                    Dim CLayDT As String = ""
                    Dim TXTB As String = ""
                    CLayDT = GNB.Layer
                    ' TXTB is the text of attribute 7 before its first "#", or "" when there is no
                    ' "#".
                    If Attr(7).TextString.ToString.Contains("#") Then
                        TXTB = Attr(7).TextString.Substring(0, Attr(7).TextString.IndexOf("#"))
                    Else
                        TXTB = ""
                    End If
                    ' MASSIVPAM holds "#"-separated records of the form "layer^fields", with the
                    ' fields "*"-separated in groups of six. The first record whose layer equals
                    ' the block's layer is scanned. A group whose first field equals TXTB sets
                    ' ComboBox3 to its sixth field, if that item exists. For example,
                    ' "L1^a*b*c*d*e*f*g*h*i*j*k*l" with TXTB "g" selects "l".
                    Dim PIPES() As String = Кабель_основная.MASSIVPAM.Split("#")
                    For i = 0 To PIPES.Length - 1
                        Dim CPIPE() As String = PIPES(i).Split("^")
                        If CLayDT = CPIPE(0) Then
                            Dim CPipes4() As String = CPIPE(1).Split("*")
                            For ii = 0 To (CPipes4.Length / 6) - 1
                                If CPipes4(ii * 6) = TXTB Then
                                    If ComboBox3.Items.Contains(CPipes4(ii * 6 + 5)) Then ComboBox3.Text = CPipes4(ii * 6 + 5)
                                    Exit For
                                End If
                            Next
                            Exit For
                        End If
                    Next
                Catch ex As Exception
                End Try
                Try
                    Dim FlagC As Integer = 0
                    Dim NewS, NewsO As Object
                    ' Any leftover "PickSet75" is deleted first, so that Add does not fail on an
                    ' existing name.
                    For Each NewSO In Activdoc0.SelectionSets
                        If NewSO.Name = "PickSet75" Then
                            NewSO.Delete()
                            Exit For
                        End If
                    Next
                    Dim gc As Short() = New Short(1) {}
                    Dim values As Object() = New Object(1) {}
                    gc = New Short(1) {}
                    values = New Object(1) {}
                    ' DXF group 0 limits the selection to block inserts, and group 8 limits it to
                    ' the crossing's layer; the window is a 4-unit square centred on the far end
                    ' p1.
                    gc(0) = 0 : values(0) = "insert"
                    gc(1) = 8 : values(1) = GNB.Layer
                    NewS = Activdoc0.SelectionSets.Add("PickSet75")
                    Dim p11(2) As Double, p22(2) As Double
                    p11(0) = p1(0) - 2 : p11(1) = p1(1) - 2 : p11(2) = 0
                    p22(0) = p1(0) + 2 : p22(1) = p1(1) + 2 : p22(2) = 0
                    ' The zoom spans from the insertion point to whichever corner of the square
                    ' lies on the far side, so both ends of the crossing are on screen before
                    ' selecting.
                    If mPick(0) > p11(0) Then
                        Activdoc0.Application.ZoomWindow(mPick, p11)
                    Else
                        Activdoc0.Application.ZoomWindow(mPick, p22)
                    End If
                    NewS.Select(1, p11, p22, gc, values)
                    ' The first "Кабельная линия" or "Муфта" block other than the crossing itself
                    ' gives the next mark to TextBox3, and gives TextBox7 its attribute 3 unless
                    ' that is "Z".
                    For Each NewsO In NewS
                        If NewsO.ObjectName = "AcDbBlockReference" Then
                            If NewsO.EffectiveName = "Кабельная линия" Or NewsO.EffectiveName = "Муфта" Then
                                If NewsO.Handle <> GNB.Handle Then
                                    Attr = NewsO.GetAttributes()
                                    TextBox3.Text = Attr(0).TextString
                                    If Attr(3).TextString <> "Z" Then TextBox7.Text = Attr(3).TextString
                                    FlagC = 1 : Exit For
                                End If
                            End If
                        End If
                    Next
                    ' With no neighbour found, the last run of digits in TextBox2 is incremented:
                    ' "ПК12+5" becomes "ПК12+6", and "A9" becomes "A10". The lookahead makes sure
                    ' no digits follow the matched run.
                    If FlagC = 0 Then TextBox3.Text = System.Text.RegularExpressions.Regex.Replace(TextBox2.Text, "[0-9]+(?=[^0-9]*$)", Function(m) CStr(CInt(m.Value) + 1))
                Catch ex As Exception
                End Try
            Else
                ' For a polyline only the length is filled; TextBox2, TextBox3, TextBox4 and
                ' TextBox7 keep the values set before the pick.
                TextBox8.Text = Format(GNB.Length, "0.00")

            End If

            ' The handle is stored only when everything above succeeded; any exception in the
            ' outer Try resets GNBHandle to "".
            GNBHandle = GNB.Handle
        Catch ex As Exception
            GNBHandle = ""
        End Try
' Reached on every path, whether finished or aborted.
K1:     Me.Show()
        If GNBHandle = "" Then
            Me.Button3.Visible = True
            Me.Button2.Visible = False
        Else
            Me.Button3.Visible = False
            Me.Button2.Visible = True
        End If

    End Sub

End Class

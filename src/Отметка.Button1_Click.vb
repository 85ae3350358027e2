' Runs a guided ground-elevation pick in a CAD drawing, one step per click of Button1, with the
' shared counter kof holding the current step. Mykoff chooses which caller form supplies the
' ActiveX document (Activdoc) and which form receives the answer. In step 1 the user picks a
' second point from T1 and a line is drawn. Step 2 picks a third point and closes the triangle.
' Step 3 fits a plane through the three points, using the Z values typed into TextBox1 to
' TextBox3, evaluates it at T0 and puts the result in TextBox4; step 4 hands that text to the
' caller and resets kof to 1. T0, T1 and kof must already be set before the first click.
Imports System.Runtime.InteropServices.Marshal


Partial Public Class Отметка
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs once per step. The form is hidden while the user works in the CAD window, so kof and
    ''' the shared point variables are all that carry state from one click to the next.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Hiding first clears the screen for the GetPoint picks. The form comes back only at L0;
        ' after step 4 it stays closed.
        Me.Hide()
        ' Any failure while finding or raising the CAD window is swallowed, so the pick still goes
        ' ahead, just without the window switch.
        Try
            ' This placeholder is replaced below when progIDstr matches a known product. With no
            ' match, reading MainWindowHandle of a Process that is not bound to a running process
            ' throws, and the empty Catch takes it.
            Dim p As New Process
            ' GetProcessesByName returns an empty array when no process has that name, so indexing
            ' (0) throws and SetForegroundWindow is skipped. If several instances run, only the
            ' first one returned is used.
            If Form1.progIDstr = "AutoCAD.Application" Then
                ' The process is found by its executable name, not by the COM ProgID just tested.
                p = Process.GetProcessesByName("acad")(0)
            End If

            ' NanoCAD is looked up under two process names. If no ncad process exists, the (0)
            ' index throws and the nano name is tried instead.
            If Form1.progIDstr = "NanoCAD.Application" Then
                Try
                    p = Process.GetProcessesByName("ncad")(0)
                Catch ex As Exception
                    ' If neither name is running, this second index also throws, and the outer
                    ' Catch handles it.
                    p = Process.GetProcessesByName("nano")(0)
                End Try

            End If

            ' Only these three ProgID strings are recognised, each compared as an exact string.
            If Form1.progIDstr = "BricscadApp.AcadApplication" Then
                p = Process.GetProcessesByName("bricscad")(0)
            End If

            ' Brings the CAD main window to the front, so the point prompt that follows appears
            ' where the user is working.
            SetForegroundWindow(p.MainWindowHandle)
        Catch ex As Exception
        End Try

        ' Mykoff = 0: points are picked in Редактор.Activdoc, and the result goes into the current
        ' cell of Редактор.DataGridView1.
        If Mykoff = 0 Then
            ' If a CAD call throws (GetPoint does so in AutoCAD when the pick is cancelled),
            ' control lands in the empty Catch before kof is incremented. The same step then
            ' repeats on the next click.
            Try

                ' Step 1. T1 must already hold the first point; it is passed as the base point so
                ' that the rubber-band line runs from it while the second point is chosen.
                If kof = 1 Then
                    ' The prompt appears on the CAD command line, and GetPoint blocks this handler
                    ' until a point is picked or the prompt is cancelled.
                    T2 = Редактор.Activdoc.Utility.GetPoint(T1, "Укажите 2-ую точку земли")
                    ' The edge from T2 back to T1 is drawn as a visible marker of the first side
                    ' of the triangle.
                    zemla1 = Редактор.Activdoc.ModelSpace.AddLine(T2, T1)
                    ' Layer 0, lineweight value 40 (0.40 mm in the AutoCAD lineweight enumeration)
                    ' and colour index 4 (cyan) are set on every triangle edge this handler draws.
                    zemla1.Layer = "0"
                    zemla1.Lineweight = 40
                    zemla1.color = 4
                    ' Focus and Select run while the form is still hidden, so the next typing goes
                    ' into TextBox2 once L0 shows the form again.
                    Me.Focus()
                    TextBox2.Visible = True
                    TextBox2.Select()
                    Label2.Visible = True
                    ' The form and button grow to uncover the second Z field. The sizes are 155/92
                    ' after step 1 and 210/146 after step 2.
                    Me.Height = 155 : Button1.Height = 92
                    Me.Text = "Отметка земли (заполните Z - 2ой точки)"
                    ' Advancing kof before jumping is what makes the next click run step 2.
                    kof = kof + 1
                    ' GoTo L0 skips every remaining test in the handler, including the later
                    ' Mykoff blocks, so one click never runs two steps.
                    GoTo L0
                End If
                ' Step 2: the third point is picked with T2 as the rubber-band base.
                If kof = 2 Then
                    T3 = Редактор.Activdoc.Utility.GetPoint(T2, "Укажите 3-ую точку земли")
                    ' Two lines are added here, T2–T3 and T1–T3. Together with zemla1 they close
                    ' the triangle T1–T2–T3, whose corners carry the Z values in TextBox1,
                    ' TextBox2 and TextBox3.
                    zemla2 = Редактор.Activdoc.ModelSpace.AddLine(T2, T3)
                    zemla2.Layer = "0"
                    zemla2.Lineweight = 40
                    zemla2.color = 4


                    zemla3 = Редактор.Activdoc.ModelSpace.AddLine(T1, T3)
                    zemla3.Layer = "0"
                    zemla3.Lineweight = 40
                    zemla3.color = 4
                    TextBox3.Visible = True
                    Me.Focus()
                    TextBox3.Select()
                    Label3.Visible = True
                    ' Height 210 is kept through step 3; only the button shrinks back to 92 there.
                    Me.Height = 210 : Button1.Height = 146
                    Me.Text = "Отметка земли (заполните Z - 3ей точки)"
                    kof = kof + 1
                    GoTo L0
                End If

                ' Step 3 takes no CAD input; the Z value at T0 is interpolated from the plane
                ' through the three picked points.
                If kof = 3 Then
                    ' All three coordinates of T0 are copied into T4, but only T4(0) and T4(1)
                    ' enter the formula, so T0's own Z has no effect on the result.
                    T4(0) = T0(0) : T4(1) = T0(1) : T4(2) = T0(2)

                    ' If any of TextBox1 to TextBox3 does not convert to a number, the implicit
                    ' string-to-Double conversion throws. The empty Catch then leaves TextBox4 as
                    ' it was, yet the step still advances to the result view.
                    Try
                        Dim A, B, C, D As Double
                        ' Take X from index 0, Y from index 1 and Z from the text boxes, and let
                        ' dx, dy, dz be the offsets of point 2 and point 3 from point 1. A, B and
                        ' C are then the components of the cross product of these two offset
                        ' vectors, which is the normal of the plane through the three points.
                        A = (T2(1) - T1(1)) * (TextBox3.Text - TextBox1.Text) - (TextBox2.Text - TextBox1.Text) * (T3(1) - T1(1))
                        B = (TextBox2.Text - TextBox1.Text) * (T3(0) - T1(0)) - (TextBox3.Text - TextBox1.Text) * (T2(0) - T1(0))
                        ' C is the plan-view part of that cross product. It is zero when the three
                        ' points lie on one line in plan, for example (0,0), (10,10), (20,20),
                        ' where C = 10·20 − 10·20 = 0. Dividing by it then gives an infinite or
                        ' NaN Double rather than an exception, so the Catch does not fire.
                        C = (T2(0) - T1(0)) * (T3(1) - T1(1)) - (T2(1) - T1(1)) * (T3(0) - T1(0))
                        ' D equals −(A·x1 + B·y1 + C·z1), written out term by term. The plane A·x
                        ' + B·y + C·z + D = 0 therefore passes through point 1.
                        D = (T3(0) - T1(0)) * (T2(1) - T1(1)) * TextBox1.Text + T1(0) * (T3(1) - T1(1)) * (TextBox2.Text - TextBox1.Text) + (T2(0) - T1(0)) * T1(1) * (TextBox3.Text - TextBox1.Text) - T1(0) * (T2(1) - T1(1)) * (TextBox3.Text - TextBox1.Text) - (T3(0) - T1(0)) * T1(1) * (TextBox2.Text - TextBox1.Text) - (T2(0) - T1(0)) * (T3(1) - T1(1)) * TextBox1.Text
                        ' Solving the plane for z at (T4(0), T4(1)) gives z = −(D + A·x + B·y)/C.
                        ' Example: T1 (0,0) Z 100, T2 (10,0) Z 101 and T3 (0,10) Z 102 give A =
                        ' −10, B = −20, C = 100, D = −10000. At T0 (5,5), z = 10150/100 = 101.5,
                        ' formatted with two decimals in the current culture.
                        TextBox4.Text = Format((-1 / C * (D + B * T4(1) + A * T4(0))), "0.00")

                    Catch ex As Exception
                    End Try
                    ' The button now becomes the save action. The next click matches none of the
                    ' kof 1 to 3 tests and reaches the kof = 4 branch.
                    Me.Text = "Отметка земли (Результат)"
                    Me.Height = 210 : Button1.Height = 92 : Button1.Text = "Сохранить результат"
                    TextBox4.Visible = True
                    Me.Focus()
                    ' TextBox4 gets the caret, so the computed value can be edited by hand; step 4
                    ' copies whatever text the box holds at that moment.
                    TextBox4.Select()
                    Label4.Visible = True
                    ' kof becomes 4 here, the only value the save branch accepts.
                    kof = kof + 1
                    GoTo L0
                End If
            Catch ex As Exception
            End Try


            ' This branch runs only when a click starts with kof = 4, because steps 1 to 3 all
            ' jump to L0 and a failed step leaves kof below 4. Item takes the column index first,
            ' so stroka1 is the column and stroka the row of the target cell.
            If kof = 4 Then
                Редактор.DataGridView1.Item(Редактор.stroka1, Редактор.stroka).Value = TextBox4.Text

                ' The form is closed rather than hidden, and Редактор is shown, returning the user
                ' to the grid.
                Me.Close()
                Редактор.Show()
                ' Resetting to 1 makes the next session start again at the second-point pick.
                kof = 1
                ' Exit Sub skips L0, so the closed form is not shown again.
                Exit Sub
            End If
        End If

        ' Mykoff = 1 runs the same three steps against Form1.Activdoc. Only step 4 differs,
        ' branching on the CAD product.
        If Mykoff = 1 Then
            Try

                If kof = 1 Then
                    ' Form1.Activdoc replaces Редактор.Activdoc throughout this block, but the
                    ' points still go into the shared T1, T2 and T3.
                    T2 = Form1.Activdoc.Utility.GetPoint(T1, "Укажите 2-ую точку земли")
                    zemla1 = Form1.Activdoc.ModelSpace.AddLine(T2, T1)
                    zemla1.Layer = "0"
                    zemla1.Lineweight = 40
                    zemla1.color = 4
                    Me.Focus()
                    TextBox2.Visible = True
                    TextBox2.Select()
                    Label2.Visible = True
                    Me.Height = 155 : Button1.Height = 92
                    Me.Text = "Отметка земли (заполните Z - 2ой точки)"
                    kof = kof + 1
                    GoTo L0
                End If
                If kof = 2 Then
                    T3 = Form1.Activdoc.Utility.GetPoint(T2, "Укажите 3-ую точку земли")
                    zemla2 = Form1.Activdoc.ModelSpace.AddLine(T2, T3)
                    zemla2.Layer = "0"
                    zemla2.Lineweight = 40
                    zemla2.color = 4


                    zemla3 = Form1.Activdoc.ModelSpace.AddLine(T1, T3)
                    zemla3.Layer = "0"
                    zemla3.Lineweight = 40
                    zemla3.color = 4
                    TextBox3.Visible = True
                    Me.Focus()
                    TextBox3.Select()
                    Label3.Visible = True
                    Me.Height = 210 : Button1.Height = 146
                    Me.Text = "Отметка земли (заполните Z - 3ей точки)"
                    kof = kof + 1
                    GoTo L0
                End If

                If kof = 3 Then
                    T4(0) = T0(0) : T4(1) = T0(1) : T4(2) = T0(2)

                    Try
                        Dim A, B, C, D As Double
                        A = (T2(1) - T1(1)) * (TextBox3.Text - TextBox1.Text) - (TextBox2.Text - TextBox1.Text) * (T3(1) - T1(1))
                        B = (TextBox2.Text - TextBox1.Text) * (T3(0) - T1(0)) - (TextBox3.Text - TextBox1.Text) * (T2(0) - T1(0))
                        C = (T2(0) - T1(0)) * (T3(1) - T1(1)) - (T2(1) - T1(1)) * (T3(0) - T1(0))
                        D = (T3(0) - T1(0)) * (T2(1) - T1(1)) * TextBox1.Text + T1(0) * (T3(1) - T1(1)) * (TextBox2.Text - TextBox1.Text) + (T2(0) - T1(0)) * T1(1) * (TextBox3.Text - TextBox1.Text) - T1(0) * (T2(1) - T1(1)) * (TextBox3.Text - TextBox1.Text) - (T3(0) - T1(0)) * T1(1) * (TextBox2.Text - TextBox1.Text) - (T2(0) - T1(0)) * (T3(1) - T1(1)) * TextBox1.Text
                        ' This is the same interpolation as in the Mykoff = 0 block. Each Mykoff
                        ' case carries its own copy of the formula, so a change to it has to be
                        ' made in every block.
                        TextBox4.Text = Format((-1 / C * (D + B * T4(1) + A * T4(0))), "0.00")

                    Catch ex As Exception
                    End Try
                    Me.Text = "Отметка земли (Результат)"
                    Me.Height = 210 : Button1.Height = 92 : Button1.Text = "Сохранить результат"
                    TextBox4.Visible = True
                    Me.Focus()
                    TextBox4.Select()
                    Label4.Visible = True
                    kof = kof + 1
                    GoTo L0
                End If
            Catch ex As Exception
            End Try

            ' Step 4 for Form1 stores the value in Form1.Otmetka and shows it in Form1.TextBox3
            ' for all three recognised products, but only under AutoCAD is the source object
            ' reselected first.
            If kof = 4 Then
                ' otm starts empty, so the command text holds exactly one handle expression.
                Dim otm As String = ""
                ' Only this AutoCAD branch sends a command to the drawing; the other two products
                ' just receive the value.
                If Form1.progIDstr = "AutoCAD.Application" Then
                    Try
                        ' Builds the AutoLISP expression (handent "handle") followed by a carriage
                        ' return. Chr(34) supplies the quotes around Form1.Obhandle1, and Chr(13)
                        ' acts as Enter on the command line.
                        otm = otm & "(handent " & Chr(34) & Form1.Obhandle1 & Chr(34) & ")" & Chr(13)
                        ' _SELECT is the underscore-prefixed, language-independent command name;
                        ' the handent result answers its object prompt, and the trailing carriage
                        ' returns end the selection. If SendCommand throws, Otmetka and TextBox3
                        ' stay unchanged, because they are set after it in the same Try.
                        Form1.Activdoc.SendCommand("_SELECT" & Chr(13) & otm & Chr(13) & Chr(13))
                        ' The value is stored twice: in the Otmetka member and in Form1's
                        ' TextBox3.
                        Form1.Otmetka = TextBox4.Text
                        Form1.TextBox3.Text = TextBox4.Text
                    Catch ex As Exception
                    End Try
                End If
                If Form1.progIDstr = "NanoCAD.Application" Then
                    Try
                        Form1.Otmetka = TextBox4.Text
                        Form1.TextBox3.Text = TextBox4.Text
                    Catch ex As Exception
                    End Try
                End If

                If Form1.progIDstr = "BricscadApp.AcadApplication" Then

                    Try
                        Form1.Otmetka = TextBox4.Text
                        Form1.TextBox3.Text = TextBox4.Text
                    Catch ex As Exception
                    End Try

                End If
                ' Control goes back to Form1, which is shown again once this form closes.
                Me.Close()
                Form1.Show()
                kof = 1
                Exit Sub
            End If
        End If

        ' Mykoff = 2 picks in Кабель_основная.Activdoc. Step 4 reselects the object with handle
        ' Obhandle1 and stores the result in Otmetka and TextBox15.
        If Mykoff = 2 Then
            Try

                If kof = 1 Then
                    T2 = Кабель_основная.Activdoc.Utility.GetPoint(T1, "Укажите 2-ую точку земли")
                    zemla1 = Кабель_основная.Activdoc.ModelSpace.AddLine(T2, T1)
                    zemla1.Layer = "0"
                    zemla1.Lineweight = 40
                    zemla1.color = 4
                    Me.Focus()
                    TextBox2.Visible = True
                    TextBox2.Select()
                    Label2.Visible = True
                    Me.Height = 155 : Button1.Height = 92
                    Me.Text = "Отметка земли (заполните Z - 2ой точки)"
                    kof = kof + 1
                    GoTo L0
                End If
                If kof = 2 Then
                    T3 = Кабель_основная.Activdoc.Utility.GetPoint(T2, "Укажите 3-ую точку земли")
                    zemla2 = Кабель_основная.Activdoc.ModelSpace.AddLine(T2, T3)
                    zemla2.Layer = "0"
                    zemla2.Lineweight = 40
                    zemla2.color = 4


                    zemla3 = Кабель_основная.Activdoc.ModelSpace.AddLine(T1, T3)
                    zemla3.Layer = "0"
                    zemla3.Lineweight = 40
                    zemla3.color = 4
                    TextBox3.Visible = True
                    Me.Focus()
                    TextBox3.Select()
                    Label3.Visible = True
                    Me.Height = 210 : Button1.Height = 146
                    Me.Text = "Отметка земли (заполните Z - 3ей точки)"
                    kof = kof + 1
                    GoTo L0
                End If

                If kof = 3 Then
                    T4(0) = T0(0) : T4(1) = T0(1) : T4(2) = T0(2)

                    Try
                        Dim A, B, C, D As Double
                        ' A and B are both zero when the three Z values are equal. For example, Z1
                        ' = Z2 = Z3 = 50 gives A = B = 0 and D = −50·C, so the result is 50 at any
                        ' T0.
                        A = (T2(1) - T1(1)) * (TextBox3.Text - TextBox1.Text) - (TextBox2.Text - TextBox1.Text) * (T3(1) - T1(1))
                        B = (TextBox2.Text - TextBox1.Text) * (T3(0) - T1(0)) - (TextBox3.Text - TextBox1.Text) * (T2(0) - T1(0))
                        C = (T2(0) - T1(0)) * (T3(1) - T1(1)) - (T2(1) - T1(1)) * (T3(0) - T1(0))
                        D = (T3(0) - T1(0)) * (T2(1) - T1(1)) * TextBox1.Text + T1(0) * (T3(1) - T1(1)) * (TextBox2.Text - TextBox1.Text) + (T2(0) - T1(0)) * T1(1) * (TextBox3.Text - TextBox1.Text) - T1(0) * (T2(1) - T1(1)) * (TextBox3.Text - TextBox1.Text) - (T3(0) - T1(0)) * T1(1) * (TextBox2.Text - TextBox1.Text) - (T2(0) - T1(0)) * (T3(1) - T1(1)) * TextBox1.Text
                        TextBox4.Text = Format((-1 / C * (D + B * T4(1) + A * T4(0))), "0.00")

                    Catch ex As Exception
                    End Try
                    Me.Text = "Отметка земли (Результат)"
                    Me.Height = 210 : Button1.Height = 92 : Button1.Text = "Сохранить результат"
                    TextBox4.Visible = True
                    Me.Focus()
                    TextBox4.Select()
                    Label4.Visible = True
                    kof = kof + 1
                    GoTo L0
                End If
            Catch ex As Exception

            End Try

            ' Unlike Mykoff = 1, only AutoCAD is handled here. Under any other ProgID this Try is
            ' skipped and the form closes without passing the value on.
            If kof = 4 Then
                Dim otm As String = ""
                If Кабель_основная.progIDstr = "AutoCAD.Application" Then
                    Try
                        otm = otm & "(handent " & Chr(34) & Кабель_основная.Obhandle1 & Chr(34) & ")" & Chr(13)
                        Кабель_основная.Activdoc.SendCommand("_SELECT" & Chr(13) & otm & Chr(13) & Chr(13))
                        Кабель_основная.Otmetka = TextBox4.Text
                        Кабель_основная.TextBox15.Text = TextBox4.Text
                    Catch ex As Exception
                    End Try
                End If
                ' Кабель_основная is shown whether or not the AutoCAD branch ran.
                Me.Close()
                Кабель_основная.Show()
                kof = 1
                Exit Sub
            End If
        End If
        ' Mykoff = 3 uses the same Кабель_основная document, but step 4 reselects the second
        ' handle, Obhandle2, and writes to Otmetka2 and TextBox16.
        If Mykoff = 3 Then
            Try

                If kof = 1 Then
                    T2 = Кабель_основная.Activdoc.Utility.GetPoint(T1, "Укажите 2-ую точку земли")
                    zemla1 = Кабель_основная.Activdoc.ModelSpace.AddLine(T2, T1)
                    zemla1.Layer = "0"
                    zemla1.Lineweight = 40
                    zemla1.color = 4
                    Me.Focus()
                    TextBox2.Visible = True
                    TextBox2.Select()
                    Label2.Visible = True
                    Me.Height = 155 : Button1.Height = 92
                    Me.Text = "Отметка земли (заполните Z - 2ой точки)"
                    kof = kof + 1
                    GoTo L0
                End If
                If kof = 2 Then
                    T3 = Кабель_основная.Activdoc.Utility.GetPoint(T2, "Укажите 3-ую точку земли")
                    zemla2 = Кабель_основная.Activdoc.ModelSpace.AddLine(T2, T3)
                    zemla2.Layer = "0"
                    zemla2.Lineweight = 40
                    zemla2.color = 4


                    zemla3 = Кабель_основная.Activdoc.ModelSpace.AddLine(T1, T3)
                    zemla3.Layer = "0"
                    zemla3.Lineweight = 40
                    zemla3.color = 4
                    TextBox3.Visible = True
                    Me.Focus()
                    TextBox3.Select()
                    Label3.Visible = True
                    Me.Height = 210 : Button1.Height = 146
                    Me.Text = "Отметка земли (заполните Z - 3ей точки)"
                    kof = kof + 1
                    GoTo L0
                End If

                If kof = 3 Then
                    T4(0) = T0(0) : T4(1) = T0(1) : T4(2) = T0(2)

                    Try
                        Dim A, B, C, D As Double
                        A = (T2(1) - T1(1)) * (TextBox3.Text - TextBox1.Text) - (TextBox2.Text - TextBox1.Text) * (T3(1) - T1(1))
                        B = (TextBox2.Text - TextBox1.Text) * (T3(0) - T1(0)) - (TextBox3.Text - TextBox1.Text) * (T2(0) - T1(0))
                        C = (T2(0) - T1(0)) * (T3(1) - T1(1)) - (T2(1) - T1(1)) * (T3(0) - T1(0))
                        D = (T3(0) - T1(0)) * (T2(1) - T1(1)) * TextBox1.Text + T1(0) * (T3(1) - T1(1)) * (TextBox2.Text - TextBox1.Text) + (T2(0) - T1(0)) * T1(1) * (TextBox3.Text - TextBox1.Text) - T1(0) * (T2(1) - T1(1)) * (TextBox3.Text - TextBox1.Text) - (T3(0) - T1(0)) * T1(1) * (TextBox2.Text - TextBox1.Text) - (T2(0) - T1(0)) * (T3(1) - T1(1)) * TextBox1.Text
                        TextBox4.Text = Format((-1 / C * (D + B * T4(1) + A * T4(0))), "0.00")

                    Catch ex As Exception
                    End Try
                    Me.Text = "Отметка земли (Результат)"
                    Me.Height = 210 : Button1.Height = 92 : Button1.Text = "Сохранить результат"
                    TextBox4.Visible = True
                    Me.Focus()
                    TextBox4.Select()
                    Label4.Visible = True
                    kof = kof + 1
                    GoTo L0
                End If
            Catch ex As Exception

            End Try

            If kof = 4 Then
                Dim otm As String = ""
                If Кабель_основная.progIDstr = "AutoCAD.Application" Then
                    Try
                        otm = otm & "(handent " & Chr(34) & Кабель_основная.Obhandle2 & Chr(34) & ")" & Chr(13)
                        Кабель_основная.Activdoc.SendCommand("_SELECT" & Chr(13) & otm & Chr(13) & Chr(13))
                        Кабель_основная.Otmetka2 = TextBox4.Text
                        Кабель_основная.TextBox16.Text = TextBox4.Text
                    Catch ex As Exception
                    End Try
                End If
                Me.Close()
                Кабель_основная.Show()
                kof = 1
                Exit Sub
            End If
        End If
        ' Mykoff = 4 works like Mykoff = 2 (Obhandle1, Otmetka), except that the displayed copy
        ' goes to TextBox15G.
        If Mykoff = 4 Then
            Try

                If kof = 1 Then
                    T2 = Кабель_основная.Activdoc.Utility.GetPoint(T1, "Укажите 2-ую точку земли")
                    zemla1 = Кабель_основная.Activdoc.ModelSpace.AddLine(T2, T1)
                    zemla1.Layer = "0"
                    zemla1.Lineweight = 40
                    zemla1.color = 4
                    Me.Focus()
                    TextBox2.Visible = True
                    TextBox2.Select()
                    Label2.Visible = True
                    Me.Height = 155 : Button1.Height = 92
                    Me.Text = "Отметка земли (заполните Z - 2ой точки)"
                    kof = kof + 1
                    GoTo L0
                End If
                If kof = 2 Then
                    T3 = Кабель_основная.Activdoc.Utility.GetPoint(T2, "Укажите 3-ую точку земли")
                    zemla2 = Кабель_основная.Activdoc.ModelSpace.AddLine(T2, T3)
                    zemla2.Layer = "0"
                    zemla2.Lineweight = 40
                    zemla2.color = 4


                    zemla3 = Кабель_основная.Activdoc.ModelSpace.AddLine(T1, T3)
                    zemla3.Layer = "0"
                    zemla3.Lineweight = 40
                    zemla3.color = 4
                    TextBox3.Visible = True
                    Me.Focus()
                    TextBox3.Select()
                    Label3.Visible = True
                    Me.Height = 210 : Button1.Height = 146
                    Me.Text = "Отметка земли (заполните Z - 3ей точки)"
                    kof = kof + 1
                    GoTo L0
                End If

                If kof = 3 Then
                    T4(0) = T0(0) : T4(1) = T0(1) : T4(2) = T0(2)

                    Try
                        Dim A, B, C, D As Double
                        A = (T2(1) - T1(1)) * (TextBox3.Text - TextBox1.Text) - (TextBox2.Text - TextBox1.Text) * (T3(1) - T1(1))
                        B = (TextBox2.Text - TextBox1.Text) * (T3(0) - T1(0)) - (TextBox3.Text - TextBox1.Text) * (T2(0) - T1(0))
                        ' Swapping the order in which points 2 and 3 are picked negates A, B, C
                        ' and D together, so the interpolated Z does not depend on pick order.
                        C = (T2(0) - T1(0)) * (T3(1) - T1(1)) - (T2(1) - T1(1)) * (T3(0) - T1(0))
                        D = (T3(0) - T1(0)) * (T2(1) - T1(1)) * TextBox1.Text + T1(0) * (T3(1) - T1(1)) * (TextBox2.Text - TextBox1.Text) + (T2(0) - T1(0)) * T1(1) * (TextBox3.Text - TextBox1.Text) - T1(0) * (T2(1) - T1(1)) * (TextBox3.Text - TextBox1.Text) - (T3(0) - T1(0)) * T1(1) * (TextBox2.Text - TextBox1.Text) - (T2(0) - T1(0)) * (T3(1) - T1(1)) * TextBox1.Text
                        TextBox4.Text = Format((-1 / C * (D + B * T4(1) + A * T4(0))), "0.00")

                    Catch ex As Exception
                    End Try
                    Me.Text = "Отметка земли (Результат)"
                    Me.Height = 210 : Button1.Height = 92 : Button1.Text = "Сохранить результат"
                    TextBox4.Visible = True
                    Me.Focus()
                    TextBox4.Select()
                    Label4.Visible = True
                    kof = kof + 1
                    GoTo L0
                End If
            Catch ex As Exception
            End Try

            If kof = 4 Then
                Dim otm As String = ""
                If Кабель_основная.progIDstr = "AutoCAD.Application" Then
                    Try
                        otm = otm & "(handent " & Chr(34) & Кабель_основная.Obhandle1 & Chr(34) & ")" & Chr(13)
                        Кабель_основная.Activdoc.SendCommand("_SELECT" & Chr(13) & otm & Chr(13) & Chr(13))
                        Кабель_основная.Otmetka = TextBox4.Text
                        Кабель_основная.TextBox15G.Text = TextBox4.Text
                    Catch ex As Exception
                    End Try
                End If
                Me.Close()
                Кабель_основная.Show()
                kof = 1
                Exit Sub
            End If
        End If

        ' Mykoff = 41 picks in Form1's document and reselects Form1.Obhandle1, but hands the
        ' displayed value to another form.
        If Mykoff = 41 Then
            Try

                If kof = 1 Then
                    T2 = Form1.Activdoc.Utility.GetPoint(T1, "Укажите 2-ую точку земли")
                    zemla1 = Form1.Activdoc.ModelSpace.AddLine(T2, T1)
                    zemla1.Layer = "0"
                    zemla1.Lineweight = 40
                    zemla1.color = 4
                    Me.Focus()
                    TextBox2.Visible = True
                    TextBox2.Select()
                    Label2.Visible = True
                    Me.Height = 155 : Button1.Height = 92
                    Me.Text = "Отметка земли (заполните Z - 2ой точки)"
                    kof = kof + 1
                    GoTo L0
                End If
                If kof = 2 Then
                    T3 = Form1.Activdoc.Utility.GetPoint(T2, "Укажите 3-ую точку земли")
                    zemla2 = Form1.Activdoc.ModelSpace.AddLine(T2, T3)
                    zemla2.Layer = "0"
                    zemla2.Lineweight = 40
                    zemla2.color = 4


                    zemla3 = Form1.Activdoc.ModelSpace.AddLine(T1, T3)
                    zemla3.Layer = "0"
                    zemla3.Lineweight = 40
                    zemla3.color = 4
                    TextBox3.Visible = True
                    Me.Focus()
                    TextBox3.Select()
                    Label3.Visible = True
                    Me.Height = 210 : Button1.Height = 146
                    Me.Text = "Отметка земли (заполните Z - 3ей точки)"
                    kof = kof + 1
                    GoTo L0
                End If

                If kof = 3 Then
                    T4(0) = T0(0) : T4(1) = T0(1) : T4(2) = T0(2)

                    Try
                        Dim A, B, C, D As Double
                        A = (T2(1) - T1(1)) * (TextBox3.Text - TextBox1.Text) - (TextBox2.Text - TextBox1.Text) * (T3(1) - T1(1))
                        B = (TextBox2.Text - TextBox1.Text) * (T3(0) - T1(0)) - (TextBox3.Text - TextBox1.Text) * (T2(0) - T1(0))
                        C = (T2(0) - T1(0)) * (T3(1) - T1(1)) - (T2(1) - T1(1)) * (T3(0) - T1(0))
                        D = (T3(0) - T1(0)) * (T2(1) - T1(1)) * TextBox1.Text + T1(0) * (T3(1) - T1(1)) * (TextBox2.Text - TextBox1.Text) + (T2(0) - T1(0)) * T1(1) * (TextBox3.Text - TextBox1.Text) - T1(0) * (T2(1) - T1(1)) * (TextBox3.Text - TextBox1.Text) - (T3(0) - T1(0)) * T1(1) * (TextBox2.Text - TextBox1.Text) - (T2(0) - T1(0)) * (T3(1) - T1(1)) * TextBox1.Text
                        TextBox4.Text = Format((-1 / C * (D + B * T4(1) + A * T4(0))), "0.00")

                    Catch ex As Exception
                    End Try
                    Me.Text = "Отметка земли (Результат)"
                    Me.Height = 210 : Button1.Height = 92 : Button1.Text = "Сохранить результат"
                    TextBox4.Visible = True
                    Me.Focus()
                    TextBox4.Select()
                    Label4.Visible = True
                    kof = kof + 1
                    GoTo L0
                End If
            Catch ex As Exception

            End Try

            If kof = 4 Then
                Dim otm As String = ""
                ' As in Mykoff = 2, only AutoCAD passes the value on. With another product,
                ' Корректировка_новая is shown with TextBox3V unchanged.
                If Form1.progIDstr = "AutoCAD.Application" Then
                    Try
                        otm = otm & "(handent " & Chr(34) & Form1.Obhandle1 & Chr(34) & ")" & Chr(13)
                        Form1.Activdoc.SendCommand("_SELECT" & Chr(13) & otm & Chr(13) & Chr(13))
                        ' Form1.Otmetka is updated as in Mykoff = 1, while the visible copy goes
                        ' to Корректировка_новая.TextBox3V instead of Form1.TextBox3.
                        Form1.Otmetka = TextBox4.Text
                        Корректировка_новая.TextBox3V.Text = TextBox4.Text
                    Catch ex As Exception
                    End Try
                End If
                ' Корректировка_новая, not Form1, is shown afterwards.
                Me.Close()
                Корректировка_новая.Show()
                kof = 1
                Exit Sub
            End If
        End If
        ' Mykoff = 5 works like Mykoff = 3 (Obhandle2, Otmetka2), with the displayed copy in
        ' TextBox16G.
        If Mykoff = 5 Then
            Try

                If kof = 1 Then
                    T2 = Кабель_основная.Activdoc.Utility.GetPoint(T1, "Укажите 2-ую точку земли")
                    zemla1 = Кабель_основная.Activdoc.ModelSpace.AddLine(T2, T1)
                    zemla1.Layer = "0"
                    zemla1.Lineweight = 40
                    zemla1.color = 4
                    Me.Focus()
                    TextBox2.Visible = True
                    TextBox2.Select()
                    Label2.Visible = True
                    Me.Height = 155 : Button1.Height = 92
                    Me.Text = "Отметка земли (заполните Z - 2ой точки)"
                    kof = kof + 1
                    GoTo L0
                End If
                If kof = 2 Then
                    T3 = Кабель_основная.Activdoc.Utility.GetPoint(T2, "Укажите 3-ую точку земли")
                    zemla2 = Кабель_основная.Activdoc.ModelSpace.AddLine(T2, T3)
                    zemla2.Layer = "0"
                    zemla2.Lineweight = 40
                    zemla2.color = 4


                    zemla3 = Кабель_основная.Activdoc.ModelSpace.AddLine(T1, T3)
                    zemla3.Layer = "0"
                    zemla3.Lineweight = 40
                    zemla3.color = 4
                    TextBox3.Visible = True
                    Me.Focus()
                    TextBox3.Select()
                    Label3.Visible = True
                    Me.Height = 210 : Button1.Height = 146
                    Me.Text = "Отметка земли (заполните Z - 3ей точки)"
                    kof = kof + 1
                    GoTo L0
                End If

                If kof = 3 Then
                    T4(0) = T0(0) : T4(1) = T0(1) : T4(2) = T0(2)

                    Try
                        Dim A, B, C, D As Double
                        A = (T2(1) - T1(1)) * (TextBox3.Text - TextBox1.Text) - (TextBox2.Text - TextBox1.Text) * (T3(1) - T1(1))
                        B = (TextBox2.Text - TextBox1.Text) * (T3(0) - T1(0)) - (TextBox3.Text - TextBox1.Text) * (T2(0) - T1(0))
                        C = (T2(0) - T1(0)) * (T3(1) - T1(1)) - (T2(1) - T1(1)) * (T3(0) - T1(0))
                        D = (T3(0) - T1(0)) * (T2(1) - T1(1)) * TextBox1.Text + T1(0) * (T3(1) - T1(1)) * (TextBox2.Text - TextBox1.Text) + (T2(0) - T1(0)) * T1(1) * (TextBox3.Text - TextBox1.Text) - T1(0) * (T2(1) - T1(1)) * (TextBox3.Text - TextBox1.Text) - (T3(0) - T1(0)) * T1(1) * (TextBox2.Text - TextBox1.Text) - (T2(0) - T1(0)) * (T3(1) - T1(1)) * TextBox1.Text
                        TextBox4.Text = Format((-1 / C * (D + B * T4(1) + A * T4(0))), "0.00")

                    Catch ex As Exception
                    End Try
                    Me.Text = "Отметка земли (Результат)"
                    Me.Height = 210 : Button1.Height = 92 : Button1.Text = "Сохранить результат"
                    TextBox4.Visible = True
                    Me.Focus()
                    TextBox4.Select()
                    Label4.Visible = True
                    kof = kof + 1
                    GoTo L0
                End If
            Catch ex As Exception
            End Try

            If kof = 4 Then
                Dim otm As String = ""
                If Кабель_основная.progIDstr = "AutoCAD.Application" Then
                    Try
                        otm = otm & "(handent " & Chr(34) & Кабель_основная.Obhandle2 & Chr(34) & ")" & Chr(13)
                        Кабель_основная.Activdoc.SendCommand("_SELECT" & Chr(13) & otm & Chr(13) & Chr(13))
                        Кабель_основная.Otmetka2 = TextBox4.Text
                        Кабель_основная.TextBox16G.Text = TextBox4.Text
                    Catch ex As Exception
                    End Try
                End If
                Me.Close()
                Кабель_основная.Show()
                kof = 1
                Exit Sub
            End If
        End If
        ' Mykoff = 6 uses the document of Кабель_редактор for every pick and line.
        If Mykoff = 6 Then
            Try

                If kof = 1 Then
                    T2 = Кабель_редактор.Activdoc.Utility.GetPoint(T1, "Укажите 2-ую точку земли")
                    zemla1 = Кабель_редактор.Activdoc.ModelSpace.AddLine(T2, T1)
                    zemla1.Layer = "0"
                    zemla1.Lineweight = 40
                    zemla1.color = 4
                    Me.Focus()
                    TextBox2.Visible = True
                    TextBox2.Select()
                    Label2.Visible = True
                    Me.Height = 155 : Button1.Height = 92
                    Me.Text = "Отметка земли (заполните Z - 2ой точки)"
                    kof = kof + 1
                    GoTo L0
                End If
                If kof = 2 Then
                    T3 = Кабель_редактор.Activdoc.Utility.GetPoint(T2, "Укажите 3-ую точку земли")
                    zemla2 = Кабель_редактор.Activdoc.ModelSpace.AddLine(T2, T3)
                    zemla2.Layer = "0"
                    zemla2.Lineweight = 40
                    zemla2.color = 4


                    zemla3 = Кабель_редактор.Activdoc.ModelSpace.AddLine(T1, T3)
                    zemla3.Layer = "0"
                    zemla3.Lineweight = 40
                    zemla3.color = 4
                    TextBox3.Visible = True
                    Me.Focus()
                    TextBox3.Select()
                    Label3.Visible = True
                    Me.Height = 210 : Button1.Height = 146
                    Me.Text = "Отметка земли (заполните Z - 3ей точки)"
                    kof = kof + 1
                    GoTo L0
                End If

                If kof = 3 Then
                    T4(0) = T0(0) : T4(1) = T0(1) : T4(2) = T0(2)

                    Try
                        Dim A, B, C, D As Double
                        A = (T2(1) - T1(1)) * (TextBox3.Text - TextBox1.Text) - (TextBox2.Text - TextBox1.Text) * (T3(1) - T1(1))
                        B = (TextBox2.Text - TextBox1.Text) * (T3(0) - T1(0)) - (TextBox3.Text - TextBox1.Text) * (T2(0) - T1(0))
                        C = (T2(0) - T1(0)) * (T3(1) - T1(1)) - (T2(1) - T1(1)) * (T3(0) - T1(0))
                        D = (T3(0) - T1(0)) * (T2(1) - T1(1)) * TextBox1.Text + T1(0) * (T3(1) - T1(1)) * (TextBox2.Text - TextBox1.Text) + (T2(0) - T1(0)) * T1(1) * (TextBox3.Text - TextBox1.Text) - T1(0) * (T2(1) - T1(1)) * (TextBox3.Text - TextBox1.Text) - (T3(0) - T1(0)) * T1(1) * (TextBox2.Text - TextBox1.Text) - (T2(0) - T1(0)) * (T3(1) - T1(1)) * TextBox1.Text
                        ' A T0 outside the triangle still gets a value from the same plane. With
                        ' the earlier example points, T0 at (20,0) gives 100 + 0.1·20 = 102.
                        TextBox4.Text = Format((-1 / C * (D + B * T4(1) + A * T4(0))), "0.00")

                    Catch ex As Exception
                    End Try
                    Me.Text = "Отметка земли (Результат)"
                    Me.Height = 210 : Button1.Height = 92 : Button1.Text = "Сохранить результат"
                    TextBox4.Visible = True
                    Me.Focus()
                    TextBox4.Select()
                    Label4.Visible = True
                    kof = kof + 1
                    GoTo L0
                End If
            Catch ex As Exception
            End Try


            ' The value goes into Кабель_редактор.DataGridView1 at column stroka1 and row stroka,
            ' for any CAD product and with no reselection.
            If kof = 4 Then
                Кабель_редактор.DataGridView1.Item(Кабель_редактор.stroka1, Кабель_редактор.stroka).Value = TextBox4.Text

                Me.Close()
                Кабель_редактор.Show()
                kof = 1
                Exit Sub
            End If
        End If

        ' Mykoff = 7 picks the points in Профиль.Activdoc, but the result is written to a
        ' different form, Профиль_земля.
        If Mykoff = 7 Then
            Try

                If kof = 1 Then
                    T2 = Профиль.Activdoc.Utility.GetPoint(T1, "Укажите 2-ую точку земли")
                    zemla1 = Профиль.Activdoc.ModelSpace.AddLine(T2, T1)
                    zemla1.Layer = "0"
                    zemla1.Lineweight = 40
                    zemla1.color = 4
                    Me.Focus()
                    TextBox2.Visible = True
                    TextBox2.Select()
                    Label2.Visible = True
                    Me.Height = 155 : Button1.Height = 92
                    Me.Text = "Отметка земли (заполните Z - 2ой точки)"
                    kof = kof + 1
                    GoTo L0
                End If
                If kof = 2 Then
                    T3 = Профиль.Activdoc.Utility.GetPoint(T2, "Укажите 3-ую точку земли")
                    zemla2 = Профиль.Activdoc.ModelSpace.AddLine(T2, T3)
                    zemla2.Layer = "0"
                    zemla2.Lineweight = 40
                    zemla2.color = 4


                    zemla3 = Профиль.Activdoc.ModelSpace.AddLine(T1, T3)
                    zemla3.Layer = "0"
                    zemla3.Lineweight = 40
                    zemla3.color = 4
                    TextBox3.Visible = True
                    Me.Focus()
                    TextBox3.Select()
                    Label3.Visible = True
                    Me.Height = 210 : Button1.Height = 146
                    Me.Text = "Отметка земли (заполните Z - 3ей точки)"
                    kof = kof + 1
                    GoTo L0
                End If

                If kof = 3 Then
                    T4(0) = T0(0) : T4(1) = T0(1) : T4(2) = T0(2)

                    Try
                        Dim A, B, C, D As Double
                        A = (T2(1) - T1(1)) * (TextBox3.Text - TextBox1.Text) - (TextBox2.Text - TextBox1.Text) * (T3(1) - T1(1))
                        B = (TextBox2.Text - TextBox1.Text) * (T3(0) - T1(0)) - (TextBox3.Text - TextBox1.Text) * (T2(0) - T1(0))
                        C = (T2(0) - T1(0)) * (T3(1) - T1(1)) - (T2(1) - T1(1)) * (T3(0) - T1(0))
                        D = (T3(0) - T1(0)) * (T2(1) - T1(1)) * TextBox1.Text + T1(0) * (T3(1) - T1(1)) * (TextBox2.Text - TextBox1.Text) + (T2(0) - T1(0)) * T1(1) * (TextBox3.Text - TextBox1.Text) - T1(0) * (T2(1) - T1(1)) * (TextBox3.Text - TextBox1.Text) - (T3(0) - T1(0)) * T1(1) * (TextBox2.Text - TextBox1.Text) - (T2(0) - T1(0)) * (T3(1) - T1(1)) * TextBox1.Text
                        TextBox4.Text = Format((-1 / C * (D + B * T4(1) + A * T4(0))), "0.00")

                    Catch ex As Exception
                    End Try
                    Me.Text = "Отметка земли (Результат)"
                    Me.Height = 210 : Button1.Height = 92 : Button1.Text = "Сохранить результат"
                    TextBox4.Visible = True
                    Me.Focus()
                    TextBox4.Select()
                    Label4.Visible = True
                    kof = kof + 1
                    GoTo L0
                End If
            Catch ex As Exception
            End Try


            ' The target is Профиль_земля.DataGridView3 at column stolbec and row stroka, and
            ' Профиль_земля is the form shown afterwards.
            If kof = 4 Then
                Профиль_земля.DataGridView3.Item(Профиль_земля.stolbec, Профиль_земля.stroka).Value = TextBox4.Text

                Me.Close()
                Профиль_земля.Show()
                kof = 1
                Exit Sub
            End If
        End If
        ' Mykoff = 8 and 9 both pick in Механика.Activdoc and differ only in which text box
        ' receives the result.
        If Mykoff = 8 Then
            Try

                If kof = 1 Then
                    T2 = Механика.Activdoc.Utility.GetPoint(T1, "Укажите 2-ую точку земли")
                    zemla1 = Механика.Activdoc.ModelSpace.AddLine(T2, T1)
                    zemla1.Layer = "0"
                    zemla1.Lineweight = 40
                    zemla1.color = 4
                    Me.Focus()
                    TextBox2.Visible = True
                    TextBox2.Select()
                    Label2.Visible = True
                    Me.Height = 155 : Button1.Height = 92
                    Me.Text = "Отметка земли (заполните Z - 2ой точки)"
                    kof = kof + 1
                    GoTo L0
                End If
                If kof = 2 Then
                    T3 = Механика.Activdoc.Utility.GetPoint(T2, "Укажите 3-ую точку земли")
                    zemla2 = Механика.Activdoc.ModelSpace.AddLine(T2, T3)
                    zemla2.Layer = "0"
                    zemla2.Lineweight = 40
                    zemla2.color = 4


                    zemla3 = Механика.Activdoc.ModelSpace.AddLine(T1, T3)
                    zemla3.Layer = "0"
                    zemla3.Lineweight = 40
                    zemla3.color = 4
                    TextBox3.Visible = True
                    Me.Focus()
                    TextBox3.Select()
                    Label3.Visible = True
                    Me.Height = 210 : Button1.Height = 146
                    Me.Text = "Отметка земли (заполните Z - 3ей точки)"
                    kof = kof + 1
                    GoTo L0
                End If

                If kof = 3 Then
                    T4(0) = T0(0) : T4(1) = T0(1) : T4(2) = T0(2)

                    Try
                        Dim A, B, C, D As Double
                        A = (T2(1) - T1(1)) * (TextBox3.Text - TextBox1.Text) - (TextBox2.Text - TextBox1.Text) * (T3(1) - T1(1))
                        B = (TextBox2.Text - TextBox1.Text) * (T3(0) - T1(0)) - (TextBox3.Text - TextBox1.Text) * (T2(0) - T1(0))
                        C = (T2(0) - T1(0)) * (T3(1) - T1(1)) - (T2(1) - T1(1)) * (T3(0) - T1(0))
                        D = (T3(0) - T1(0)) * (T2(1) - T1(1)) * TextBox1.Text + T1(0) * (T3(1) - T1(1)) * (TextBox2.Text - TextBox1.Text) + (T2(0) - T1(0)) * T1(1) * (TextBox3.Text - TextBox1.Text) - T1(0) * (T2(1) - T1(1)) * (TextBox3.Text - TextBox1.Text) - (T3(0) - T1(0)) * T1(1) * (TextBox2.Text - TextBox1.Text) - (T2(0) - T1(0)) * (T3(1) - T1(1)) * TextBox1.Text
                        TextBox4.Text = Format((-1 / C * (D + B * T4(1) + A * T4(0))), "0.00")

                    Catch ex As Exception
                    End Try
                    Me.Text = "Отметка земли (Результат)"
                    Me.Height = 210 : Button1.Height = 92 : Button1.Text = "Сохранить результат"
                    TextBox4.Visible = True
                    Me.Focus()
                    TextBox4.Select()
                    Label4.Visible = True
                    kof = kof + 1
                    GoTo L0
                End If
            Catch ex As Exception
            End Try

            ' Механика.TextBox26 receives the text as it stands, with no ProgID check and no
            ' reselection.
            If kof = 4 Then
                Механика.TextBox26.Text = TextBox4.Text
                Me.Close()
                Механика.Show()
                kof = 1
                Exit Sub
            End If
        End If

        If Mykoff = 9 Then
            Try

                If kof = 1 Then
                    T2 = Механика.Activdoc.Utility.GetPoint(T1, "Укажите 2-ую точку земли")
                    zemla1 = Механика.Activdoc.ModelSpace.AddLine(T2, T1)
                    zemla1.Layer = "0"
                    zemla1.Lineweight = 40
                    zemla1.color = 4
                    Me.Focus()
                    TextBox2.Visible = True
                    TextBox2.Select()
                    Label2.Visible = True
                    Me.Height = 155 : Button1.Height = 92
                    Me.Text = "Отметка земли (заполните Z - 2ой точки)"
                    kof = kof + 1
                    GoTo L0
                End If
                If kof = 2 Then
                    T3 = Механика.Activdoc.Utility.GetPoint(T2, "Укажите 3-ую точку земли")
                    zemla2 = Механика.Activdoc.ModelSpace.AddLine(T2, T3)
                    zemla2.Layer = "0"
                    zemla2.Lineweight = 40
                    zemla2.color = 4


                    zemla3 = Механика.Activdoc.ModelSpace.AddLine(T1, T3)
                    zemla3.Layer = "0"
                    zemla3.Lineweight = 40
                    zemla3.color = 4
                    TextBox3.Visible = True
                    Me.Focus()
                    TextBox3.Select()
                    Label3.Visible = True
                    Me.Height = 210 : Button1.Height = 146
                    Me.Text = "Отметка земли (заполните Z - 3ей точки)"
                    kof = kof + 1
                    GoTo L0
                End If

                If kof = 3 Then
                    T4(0) = T0(0) : T4(1) = T0(1) : T4(2) = T0(2)

                    Try
                        Dim A, B, C, D As Double
                        A = (T2(1) - T1(1)) * (TextBox3.Text - TextBox1.Text) - (TextBox2.Text - TextBox1.Text) * (T3(1) - T1(1))
                        B = (TextBox2.Text - TextBox1.Text) * (T3(0) - T1(0)) - (TextBox3.Text - TextBox1.Text) * (T2(0) - T1(0))
                        C = (T2(0) - T1(0)) * (T3(1) - T1(1)) - (T2(1) - T1(1)) * (T3(0) - T1(0))
                        D = (T3(0) - T1(0)) * (T2(1) - T1(1)) * TextBox1.Text + T1(0) * (T3(1) - T1(1)) * (TextBox2.Text - TextBox1.Text) + (T2(0) - T1(0)) * T1(1) * (TextBox3.Text - TextBox1.Text) - T1(0) * (T2(1) - T1(1)) * (TextBox3.Text - TextBox1.Text) - (T3(0) - T1(0)) * T1(1) * (TextBox2.Text - TextBox1.Text) - (T2(0) - T1(0)) * (T3(1) - T1(1)) * TextBox1.Text
                        TextBox4.Text = Format((-1 / C * (D + B * T4(1) + A * T4(0))), "0.00")

                    Catch ex As Exception
                    End Try
                    Me.Text = "Отметка земли (Результат)"
                    Me.Height = 210 : Button1.Height = 92 : Button1.Text = "Сохранить результат"
                    TextBox4.Visible = True
                    Me.Focus()
                    TextBox4.Select()
                    Label4.Visible = True
                    kof = kof + 1
                    GoTo L0
                End If
            Catch ex As Exception
            End Try

            ' This target, TextBox27, is the only thing that sets Mykoff = 9 apart from Mykoff =
            ' 8.
            If kof = 4 Then
                Механика.TextBox27.Text = TextBox4.Text
                Me.Close()
                Механика.Show()
                kof = 1
                Exit Sub
            End If
        End If

' Steps 1 to 3, failed steps and any Mykoff value without a block all end here. This is the one
' place in the handler where this form becomes visible again.
L0:
        ' MyBase.Show calls the inherited Form.Show, so any Show defined on this class is
        ' bypassed.
        MyBase.Show()
        ' The form's top-left corner is placed at the mouse pointer, which sits where the user
        ' last clicked in the CAD window, so the next Z box appears beside the pick.
        Me.Location = New Point(Cursor.Position.X, Cursor.Position.Y)

    End Sub

End Class

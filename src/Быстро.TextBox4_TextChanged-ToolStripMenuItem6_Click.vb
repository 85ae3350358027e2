' Reacts to edits of TextBox4 by applying the typed number as the text height of two attributes of
' one block reference in a running CAD drawing, reached through late-bound COM. Then it resizes
' two dynamic properties of that block from where the attributes sit. Obhandle names the block and
' must be set before the handler runs. Svoistva set to 1 makes the handler attach to the CAD
' application and check that it is idle. The other handlers limit what can be typed into TextBox3
' and TextBox4, and insert a symbol into TextBox1.
Imports System.Runtime.InteropServices

Partial Public Class Быстро
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handle string that HandleToObject resolves to the block reference being edited; it is
    ''' cleared when the CAD application is busy.
    ''' </summary>
    Public Obhandle As String
    ''' <summary>
    ''' Only when this equals 1 does the handler attach to the running application and test whether
    ''' it is busy.
    ''' </summary>
    Public Svoistva As Integer

    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox

    Private Sub TextBox4_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox4.TextChanged
        Try
            ' Assigning Text moves the caret, so its position is saved and restored; the
            ' replacement keeps the length the same, so the saved index stays valid.
            Dim posit As Integer = TextBox4.SelectionStart
            If TextBox4.Text.Contains(".") Then
                ' A typed dot is passed to CDbl below as a comma; the assignment raises
                ' TextChanged again, and that second pass finds no dot.
                TextBox4.Text = TextBox4.Text.Replace(".", ",")
                TextBox4.SelectionStart = posit
            End If
        Catch ex As Exception
        End Try

        Try
            ' An empty box or a bare zero leaves the block unchanged, so no zero height is ever
            ' written.
            If TextBox4.Text = "" Or TextBox4.Text = "0" Then
                Exit Sub
            End If
        Catch ex As Exception
        End Try

        Try
            Dim AcadApplication As Object = Nothing
            Dim AcadDocument As Object = Nothing

            If Svoistva = 1 Then

                ' ********* AutoCAD Проверка открыта ли команда *********
                If Form1.progIDstr = "AutoCAD.Application" Then

                    Try
                        ' Attaches to an already running instance chosen by Form1.progIDstr; if
                        ' none is running, the Catch disables the inputs and shrinks the form to
                        ' 80 pixels high.
                        AcadApplication = Marshal.GetActiveObject(Form1.progIDstr)
                        AcadDocument = AcadApplication.ActiveDocument
                    Catch ex As Exception
                        Me.Text = "Не запущен AutoCAD!!!"
                        TextBox1.Text = ""
                        TextBox2.Text = ""
                        TextBox3.Text = ""
                        TextBox1.Enabled = False
                        TextBox2.Enabled = False
                        TextBox3.Enabled = False
                        TextBox2.BackColor = Color.White
                        TextBox2.ForeColor = Color.Black
                        If Me.Height <> 80 Then
                            Me.Height = 80
                        End If
                        Exit Sub
                    End Try
                    Try                              ''''''''''''''''''''Проверка открыта ли команда
                        ' A running command makes the application non-quiescent; the form then
                        ' clears and locks every box, including this one, instead of editing the
                        ' drawing mid-command.
                        If AcadApplication.GetAcadState.IsQuiescent = False Then
                            Me.Text = "AutoCAD занят!!!"
                            TextBox1.Text = ""
                            TextBox2.Text = ""
                            TextBox3.Text = ""
                            TextBox1.Enabled = False
                            TextBox2.Enabled = False
                            TextBox3.Enabled = False
                            TextBox4.Text = ""
                            TextBox4.Enabled = False
                            TextBox2.BackColor = Color.White
                            TextBox2.ForeColor = Color.Black
                            Obhandle = ""
                            Exit Sub
                        End If
                    Catch ex As Exception
                    End Try
                End If


                ' ********* Nanocad Проверка открыта ли команда *********
                If Form1.progIDstr = "NanoCAD.Application" Then

                    Try
                        AcadApplication = Marshal.GetActiveObject(Form1.progIDstr)
                        AcadDocument = AcadApplication.ActiveDocument
                    Catch ex As Exception
                        Me.Text = "Не запущен NanoCAD!!!"
                        TextBox1.Text = ""
                        TextBox2.Text = ""
                        TextBox3.Text = ""
                        TextBox1.Enabled = False
                        TextBox2.Enabled = False
                        TextBox3.Enabled = False
                        TextBox2.BackColor = Color.White
                        TextBox2.ForeColor = Color.Black
                        If Me.Height <> 80 Then
                            Me.Height = 80
                        End If
                        Exit Sub
                    End Try
                    Try                              ''''''''''''''''''''Проверка открыта ли команда
                        ' Same idle check as for AutoCAD, but through GetState rather than
                        ' GetAcadState.
                        If AcadApplication.GetState.IsQuiescent = False Then
                            Me.Text = "NanoCAD занят!!!"
                            TextBox1.Text = ""
                            TextBox2.Text = ""
                            TextBox3.Text = ""
                            TextBox1.Enabled = False
                            TextBox2.Enabled = False
                            TextBox3.Enabled = False
                            TextBox4.Text = ""
                            TextBox4.Enabled = False
                            TextBox2.BackColor = Color.White
                            TextBox2.ForeColor = Color.Black
                            Obhandle = ""
                            Exit Sub
                        End If
                    Catch ex As Exception
                    End Try
                End If
            End If


            Dim AcadBlockRef As Object
            Dim AttrSet As Object
            Dim DynProp As Object

            Try
                ' If neither branch above assigned AcadDocument, this late-bound call raises, and
                ' the empty Catch leaves the drawing untouched.
                AcadBlockRef = AcadDocument.HandleToObject(Obhandle)
                AttrSet = AcadBlockRef.GetAttributes        '    Берем массив атрибутов 
                DynProp = AcadBlockRef.GetDynamicBlockProperties


                ' Only blocks with this effective name are changed; for any other block the
                ' handler does nothing.
                If AcadBlockRef.EffectiveName = "Блок_Опора_Нилед" Then                           ' Если тип опоры Ниледовая
                    ' Attributes 0 and 5 get the same height; any non-numeric text, such as two
                    ' commas, makes CDbl raise before anything is written.
                    AttrSet(0).Height = CDbl(TextBox4.Text)                           ' Задаём новую высоту текста
                    AttrSet(5).Height = CDbl(TextBox4.Text)
                    Try
                        Dim LeftMin As Double = 0
                        Dim RightMin As Double = 0
                        If Form1.progIDstr = "NanoCAD.Application" Or Form1.progIDstr = "AutoCAD.Application" Then
                            ' Planar distance between insertion and alignment points, e.g.
                            ' insertion (10,4) and alignment (13,8) give sqrt(9+16)=5.
                            LeftMin = Math.Sqrt((((AttrSet(0).InsertionPoint(0) - AttrSet(0).TextAlignmentPoint(0)) * (AttrSet(0).InsertionPoint(0) - AttrSet(0).TextAlignmentPoint(0))) + ((AttrSet(0).InsertionPoint(1) - AttrSet(0).TextAlignmentPoint(1)) * (AttrSet(0).InsertionPoint(1) - AttrSet(0).TextAlignmentPoint(1)))))
                            RightMin = Math.Sqrt((((AttrSet(5).InsertionPoint(0) - AttrSet(5).TextAlignmentPoint(0)) * (AttrSet(5).InsertionPoint(0) - AttrSet(5).TextAlignmentPoint(0))) + ((AttrSet(5).InsertionPoint(1) - AttrSet(5).TextAlignmentPoint(1)) * (AttrSet(5).InsertionPoint(1) - AttrSet(5).TextAlignmentPoint(1)))))
                        End If

                        If Form1.progIDstr = "BricscadApp.AcadApplication" Then
                            ' Here only the X offset is measured, so the same points give
                            ' |10-13|=3.
                            LeftMin = Math.Abs(AttrSet(0).InsertionPoint(0) - AttrSet(0).TextAlignmentPoint(0))
                            RightMin = Math.Abs(AttrSet(5).InsertionPoint(0) - AttrSet(5).TextAlignmentPoint(0))
                        End If

                        ' With both attributes hidden, each side takes 15; with one hidden, that
                        ' side drops to 0, so the visible side alone decides the size.
                        If ((AttrSet(0).invisible = True) And (AttrSet(5).invisible = True)) Then
                            LeftMin = 15
                            RightMin = 15
                        Else
                            If AttrSet(0).invisible = True Then LeftMin = 0
                            If AttrSet(5).invisible = True Then RightMin = 0
                        End If

                        ' The larger distance wins, e.g. LeftMin 5 and RightMin 3 set DynProp(9)
                        ' to 10 and DynProp(7) to 5; equal values take the Else branch with the
                        ' same result.
                        If LeftMin > RightMin Then
                            DynProp(9).value = LeftMin * 2
                            DynProp(7).value = DynProp(9).value / 2
                        Else
                            DynProp(9).value = RightMin * 2
                            DynProp(7).value = DynProp(9).value / 2
                        End If
                    Catch ex As Exception
                    End Try

                    ' Redraws the reference so the new heights and property values show in the
                    ' drawing.
                    AcadBlockRef.Update()
                End If
            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try
    End Sub

    Private Sub TextBox3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox3.KeyPress
        ' Only digits, comma, dot and backspace (Chr 8) get through; Handled drops any other key,
        ' though pasted text does not pass through KeyPress.
        If Not (Char.IsDigit(e.KeyChar) OrElse e.KeyChar = "," OrElse e.KeyChar = ".") Then
            If Not (e.KeyChar = Chr(8)) Then
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub TextBox4_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox4.KeyPress
        ' Same filter as TextBox3; it does not limit how many separators are typed, which is left
        ' to the Catch around CDbl.
        If Not (Char.IsDigit(e.KeyChar) OrElse e.KeyChar = "," OrElse e.KeyChar = ".") Then
            If Not (e.KeyChar = Chr(8)) Then
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub ToolStripMenuItem6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem6.Click
        Try
            ' Puts the symbol at the caret in TextBox1, replacing any selected text.
            TextBox1.SelectedText = "Ø"
        Catch ex As Exception
        End Try
    End Sub

End Class

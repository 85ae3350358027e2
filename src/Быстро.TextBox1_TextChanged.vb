' Each change of TextBox1 writes the typed text, and for some blocks TextBox2 as well, into
' attributes of one block reference in a running CAD drawing. The code first attaches to the
' running application chosen by Svoistva and the progIDstr of Кабель_основная or Form1. If that
' application is missing or busy, it clears and disables the three text boxes and returns.
' Otherwise it finds the block by the handle in Obhandle and matches its EffectiveName against a
' fixed list of names. It writes the text into an attribute at a fixed index, and for some blocks
' resizes dynamic properties to the width of the new text.
Imports System.Runtime.InteropServices

Imports System.Windows.Forms

Imports System.Data.SqlServerCe
Imports System.Data.SQLite
Imports DocumentFormat.OpenXml.Bibliography
Imports DocumentFormat.OpenXml.Office2010.CustomUI
Imports DocumentFormat.OpenXml.Drawing.Charts


Partial Public Class Быстро
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Every exception in the body is caught and dropped, so typing never shows an error, and a
    ''' failed step leaves the drawing as the last successful step left it.
    ''' </summary>
    Private Sub TextBox1_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TextBox1.TextChanged

        Try
            ' Late-bound Object, so the calls below resolve at run time through COM and the same
            ' code serves AutoCAD, NanoCAD and BricsCAD.
            Dim ObjectAcad As Object = Nothing
            ' Holds the application's ActiveDocument; HandleToObject is later called on this value
            ' to resolve Obhandle.
            Dim ModelSpace As Object = Nothing
            ' With Svoistva = 2 only Кабель_основная.progIDstr is consulted, and only the AutoCAD
            ' case is handled; any other progID leaves both objects Nothing.
            If Svoistva = 2 Then
                If Кабель_основная.progIDstr = "AutoCAD.Application" Then
                    Try
                        ' GetActiveObject attaches to an instance already registered as running
                        ' and throws when there is none, which sends control to the Catch below.
                        ObjectAcad = Marshal.GetActiveObject(Кабель_основная.progIDstr)
                        ModelSpace = ObjectAcad.ActiveDocument
                        ' Only this branch makes the application window visible; the Svoistva = 1
                        ' branches do not.
                        ObjectAcad.Visible = True
                    Catch
                        Me.Text = "Не запущен AutoCAD!!!"
                        ' Clearing TextBox1 while it holds text raises TextChanged again, so this
                        ' handler runs once more, nested, before the outer call returns.
                        TextBox1.Text = ""
                        TextBox2.Text = ""
                        TextBox3.Text = ""
                        ' This handler never enables the boxes again, so after this path the user
                        ' cannot type until other code enables them.
                        TextBox1.Enabled = False
                        TextBox2.Enabled = False
                        TextBox3.Enabled = False

                        ' Resets TextBox2 to black on white, dropping any highlight colours it
                        ' had.
                        TextBox2.BackColor = Color.White '//Белый цвет  
                        TextBox2.ForeColor = Drawing.Color.Black '//Черный цвет текста
                        Exit Sub
                    End Try
                    Try
                        ' IsQuiescent is False while the application is running a command or is
                        ' otherwise busy. If the state query itself throws, the empty Catch lets
                        ' the code go on to write as if the application were idle.
                        If ObjectAcad.GetAcadState().IsQuiescent = False Then
                            Me.Text = "AutoCAD занят!!!"
                            TextBox1.Text = ""
                            TextBox2.Text = ""
                            TextBox3.Text = ""
                            TextBox1.Enabled = False
                            TextBox2.Enabled = False
                            TextBox3.Enabled = False

                            TextBox2.BackColor = Color.White '//Белый цвет  
                            TextBox2.ForeColor = Drawing.Color.Black '//Черный цвет текста
                            ' Only the busy path empties Obhandle; the not-running path keeps it.
                            ' With Obhandle empty, the block-writing section below is skipped on
                            ' later calls until a handle is assigned again.
                            Obhandle = ""
                            Exit Sub
                        End If
                    Catch ex As Exception
                    End Try
                End If
            End If
            ' With Svoistva = 1 the progID comes from Form1 instead. The three If blocks compare
            ' against different strings, so at most one of them attaches.
            If Svoistva = 1 Then
                If Form1.progIDstr = "AutoCAD.Application" Then
                    Try
                        ObjectAcad = Marshal.GetActiveObject(Form1.progIDstr)
                        ' Attaches without changing visibility; failure handling matches the
                        ' Svoistva = 2 case.
                        ModelSpace = ObjectAcad.ActiveDocument
                    Catch
                        Me.Text = "Не запущен AutoCAD!!!"
                        TextBox1.Text = ""
                        TextBox2.Text = ""
                        TextBox3.Text = ""
                        TextBox1.Enabled = False
                        TextBox2.Enabled = False
                        TextBox3.Enabled = False

                        TextBox2.BackColor = Color.White '//Белый цвет  
                        TextBox2.ForeColor = Drawing.Color.Black '//Черный цвет текста
                        Exit Sub
                    End Try
                    Try
                        If ObjectAcad.GetAcadState().IsQuiescent = False Then
                            Me.Text = "AutoCAD занят!!!"
                            TextBox1.Text = ""
                            TextBox2.Text = ""
                            TextBox3.Text = ""
                            TextBox1.Enabled = False
                            TextBox2.Enabled = False
                            TextBox3.Enabled = False

                            TextBox2.BackColor = Color.White '//Белый цвет  
                            TextBox2.ForeColor = Drawing.Color.Black '//Черный цвет текста
                            Obhandle = ""
                            Exit Sub
                        End If
                    Catch ex As Exception
                    End Try
                End If
                ' The NanoCAD case has the same steps, with its own messages in the title bar.
                If Form1.progIDstr = "NanoCAD.Application" Then
                    Try
                        ObjectAcad = Marshal.GetActiveObject(Form1.progIDstr)
                        ModelSpace = ObjectAcad.ActiveDocument
                    Catch
                        Me.Text = "Не запущен NanoCAD!!!"
                        TextBox1.Text = ""
                        TextBox2.Text = ""
                        TextBox3.Text = ""
                        TextBox1.Enabled = False
                        TextBox2.Enabled = False
                        TextBox3.Enabled = False

                        TextBox2.BackColor = Color.White '//Белый цвет  
                        TextBox2.ForeColor = Drawing.Color.Black '//Черный цвет текста
                        Exit Sub
                    End Try
                    Try
                        ' NanoCAD is asked through GetState, while the AutoCAD and BricsCAD
                        ' branches call GetAcadState.
                        If ObjectAcad.GetState().IsQuiescent = False Then
                            Me.Text = "NanoCAD занят!!!"
                            TextBox1.Text = ""
                            TextBox2.Text = ""
                            TextBox3.Text = ""
                            TextBox1.Enabled = False
                            TextBox2.Enabled = False
                            TextBox3.Enabled = False

                            TextBox2.BackColor = Color.White '//Белый цвет  
                            TextBox2.ForeColor = Drawing.Color.Black '//Черный цвет текста
                            Obhandle = ""
                            Exit Sub
                        End If
                    Catch ex As Exception
                    End Try
                End If
                ' BricsCAD is reached through its own progID but queried with the same
                ' GetAcadState call as AutoCAD.
                If Form1.progIDstr = "BricscadApp.AcadApplication" Then
                    Try
                        ObjectAcad = Marshal.GetActiveObject(Form1.progIDstr)
                        ModelSpace = ObjectAcad.ActiveDocument
                    Catch
                        Me.Text = "Не запущен BricsCAD!!!"
                        TextBox1.Text = ""
                        TextBox2.Text = ""
                        TextBox3.Text = ""
                        TextBox1.Enabled = False
                        TextBox2.Enabled = False
                        TextBox3.Enabled = False

                        TextBox2.BackColor = Color.White '//Белый цвет  
                        TextBox2.ForeColor = Drawing.Color.Black '//Черный цвет текста
                        Exit Sub
                    End Try
                    Try
                        If ObjectAcad.GetAcadState().IsQuiescent = False Then
                            Me.Text = "BricsCAD занят!!!"
                            TextBox1.Text = ""
                            TextBox2.Text = ""
                            TextBox3.Text = ""
                            TextBox1.Enabled = False
                            TextBox2.Enabled = False
                            TextBox3.Enabled = False

                            TextBox2.BackColor = Color.White '//Белый цвет  
                            TextBox2.ForeColor = Drawing.Color.Black '//Черный цвет текста
                            Obhandle = ""
                            Exit Sub
                        End If
                    Catch ex As Exception
                    End Try
                End If
            End If
            ' Nothing is written while Obhandle is empty. When no branch above attached,
            ' ModelSpace is Nothing, this call throws, and the Catch leaves the drawing untouched.
            If Obhandle <> "" Then
                Try

                    ' HandleToObject turns the handle string into the entity; an unknown handle
                    ' throws, and nothing is written.
                    Dim objBlock = ModelSpace.HandleToObject(Obhandle)
                    ' The attribute array follows the block definition's order, so every index
                    ' used below is a fixed position tied to a specific block.
                    Dim ObjectAtributes = objBlock.GetAttributes

                    ' The dynamic properties are also addressed by fixed index, and their values
                    ' are compared as strings below.
                    Dim dynProps = objBlock.GetDynamicBlockProperties

                    ' The names are tested in separate If blocks, so at most one matches. Each
                    ' match ends with Update, so the new text is redrawn in the drawing.
                    If objBlock.EffectiveName = "Кабельная линия" Then
                        ObjectAtributes(0).TextString = TextBox1.Text
                        objBlock.Update()
                    End If
                    If objBlock.EffectiveName = "Труба" Then
                        ' The Ø typed in the box is replaced with the CAD control code %%C, which
                        ' the application draws as a diameter sign.
                        ObjectAtributes(3).TextString = TextBox1.Text.Replace("Ø", "%%C")
                        Try
                            ' The value of dynProps(5) picks the second label to measure:
                            ' attribute 5 normally, attribute 7 when it equals "4) С футляром
                            ' d710".
                            If dynProps(5).value <> "4) С футляром d710" Then
                                ' The label width is taken as the X distance between the
                                ' attribute's insertion point and its alignment point.
                                Dim DIAMn As Double = Math.Abs(ObjectAtributes(3).InsertionPoint(0) - ObjectAtributes(3).TextAlignmentPoint(0))
                                Dim DIAM1 As Double = 0
                                ' The second label is measured only when Кабель_основная.progIDstr
                                ' is AutoCAD, even when Svoistva = 1. Otherwise DIAM1 stays 0, so
                                ' DIAMn decides.
                                If Кабель_основная.progIDstr = "AutoCAD.Application" Then DIAM1 = Math.Abs(ObjectAtributes(5).InsertionPoint(0) - ObjectAtributes(5).TextAlignmentPoint(0))
                                ' Example: the labels measure 12.5 and 9, so dynProps(27) becomes
                                ' 25 and dynProps(33) becomes 12.5. The larger width wins, and a
                                ' tie takes the Else branch with the same result.
                                If DIAMn > DIAM1 Then
                                    dynProps(27).value = DIAMn * 2
                                    ' Property 33 is half of property 27, which equals the larger
                                    ' measured width.
                                    dynProps(33).value = dynProps(27).value / 2
                                Else
                                    dynProps(27).value = DIAM1 * 2
                                    dynProps(33).value = dynProps(27).value / 2
                                End If
                            Else
                                Dim DIAMn As Double = Math.Abs(ObjectAtributes(3).InsertionPoint(0) - ObjectAtributes(3).TextAlignmentPoint(0))
                                Dim DIAM1 As Double = 0
                                If Кабель_основная.progIDstr = "AutoCAD.Application" Then DIAM1 = Math.Abs(ObjectAtributes(7).InsertionPoint(0) - ObjectAtributes(7).TextAlignmentPoint(0))
                                If DIAMn > DIAM1 Then
                                    dynProps(27).value = DIAMn * 2
                                    dynProps(33).value = dynProps(27).value / 2
                                Else
                                    dynProps(27).value = DIAM1 * 2
                                    dynProps(33).value = dynProps(27).value / 2
                                End If
                            End If
                        Catch ex As Exception
                        End Try
                        ' Update sits outside the inner Try, so the new text is shown even when
                        ' resizing threw partway through.
                        objBlock.Update()
                    End If
                    If objBlock.EffectiveName = "Муфта" Then
                        ObjectAtributes(0).TextString = TextBox1.Text
                        objBlock.Update()
                    End If
                    If objBlock.EffectiveName = "ГНБ" Then
                        ' In the "7) Кривое ГНБ" mode, attribute 5 gets two lines joined by the
                        ' MText paragraph break \P, TextBox1 first and TextBox2 second. Attribute
                        ' 6 gets TextBox1 in every mode.
                        If dynProps(13).value = "7) Кривое ГНБ" Then
                            ObjectAtributes(5).TextString = TextBox1.Text & "\P" & TextBox2.Text
                            ObjectAtributes(6).TextString = TextBox1.Text
                        Else
                            ObjectAtributes(6).TextString = TextBox1.Text
                        End If
                        Try
                            ' Attribute 6 is measured in every mode. Its partner for the width
                            ' comparison depends on the mode: attribute 8 for one bore, 9 for two,
                            ' and the index DISTANCE for three.
                            If dynProps(13).value = "1) ГНБ 1 прокол" Or dynProps(13).value = "4) ГШБ 1 прокол" Then
                                Dim DIAMn As Double = Math.Abs(ObjectAtributes(6).InsertionPoint(0) - ObjectAtributes(6).TextAlignmentPoint(0))
                                Dim DIAM1 As Double = Math.Abs(ObjectAtributes(8).InsertionPoint(0) - ObjectAtributes(8).TextAlignmentPoint(0))
                                If DIAMn > DIAM1 Then
                                    ' Properties 60 and 62 play the role that 27 and 33 play for
                                    ' "Труба": twice and once the wider label's width.
                                    dynProps(60).value = DIAMn * 2
                                    dynProps(62).value = dynProps(60).value / 2
                                Else
                                    dynProps(60).value = DIAM1 * 2
                                    dynProps(62).value = dynProps(60).value / 2
                                End If
                            End If
                            If dynProps(13).value = "2) ГНБ 2 прокола" Or dynProps(13).value = "5) ГШБ 2 прокола" Then
                                Dim DIAMn As Double = Math.Abs(ObjectAtributes(6).InsertionPoint(0) - ObjectAtributes(6).TextAlignmentPoint(0))
                                Dim DIAM1 As Double = Math.Abs(ObjectAtributes(9).InsertionPoint(0) - ObjectAtributes(9).TextAlignmentPoint(0))
                                If DIAMn > DIAM1 Then
                                    dynProps(60).value = DIAMn * 2
                                    dynProps(62).value = dynProps(60).value / 2
                                Else
                                    dynProps(60).value = DIAM1 * 2
                                    dynProps(62).value = dynProps(60).value / 2
                                End If
                            End If
                            If dynProps(13).value = "3) ГНБ 3 прокола" Or dynProps(13).value = "6) ГШБ 3 прокола" Then
                                Dim DIAMn As Double = Math.Abs(ObjectAtributes(6).InsertionPoint(0) - ObjectAtributes(6).TextAlignmentPoint(0))
                                ' DISTANCE is used as an array index here; if the index is out of
                                ' range, the exception is caught and the properties keep their old
                                ' values.
                                Dim DIAM1 As Double = Math.Abs(ObjectAtributes(DISTANCE).InsertionPoint(0) - ObjectAtributes(DISTANCE).TextAlignmentPoint(0))
                                If DIAMn > DIAM1 Then
                                    dynProps(60).value = DIAMn * 2
                                    dynProps(62).value = dynProps(60).value / 2
                                Else
                                    dynProps(60).value = DIAM1 * 2
                                    dynProps(62).value = dynProps(60).value / 2
                                End If
                            End If
                            ' In the curved mode only attribute 6 is measured, so the width comes
                            ' from that label alone.
                            If dynProps(13).value = "7) Кривое ГНБ" Then
                                Dim DIAM1 As Double = Math.Abs(ObjectAtributes(6).InsertionPoint(0) - ObjectAtributes(6).TextAlignmentPoint(0))
                                dynProps(60).value = DIAM1 * 2
                                dynProps(62).value = dynProps(60).value / 2
                            End If
                        Catch ex As Exception
                        End Try
                        objBlock.Update()
                    End If
                    If objBlock.EffectiveName = "Пикетаж" Then
                        ObjectAtributes(0).TextString = TextBox1.Text
                        objBlock.Update()
                    End If
                    If objBlock.EffectiveName = "Пикет" Then
                        ObjectAtributes(0).TextString = TextBox1.Text
                        objBlock.Update()
                    End If
                    If objBlock.EffectiveName = "Блок_Опора_Нилед" Then
                        ' The MText code {\L...} underlines the TextBox1 part, and \P moves
                        ' TextBox2 onto a second line inside the same attribute.
                        ObjectAtributes(1).TextString = "{\L" & TextBox1.Text & "}\P" & TextBox2.Text
                        objBlock.Update()
                    End If                                                                             'Блок_Дополнительно_Нилед
                    ' Blocks whose label is attribute 0 get TextBox1 unchanged, with no resizing.
                    If objBlock.EffectiveName = "Блок_Дополнительно_Нилед" Then
                        ObjectAtributes(0).TextString = TextBox1.Text
                        objBlock.Update()
                    End If
                    If objBlock.EffectiveName = "Блок_Квадрат_Нилед" Then
                        ObjectAtributes(0).TextString = TextBox1.Text
                        objBlock.Update()
                    End If
                    If objBlock.EffectiveName = "Блок_Круг_Нилед" Then
                        ObjectAtributes(0).TextString = TextBox1.Text
                        objBlock.Update()
                    End If
                    If objBlock.EffectiveName = "Опора ВЛ" Then
                        ' "Опора ВЛ" uses the same underlined two-line layout in attribute 1.
                        ObjectAtributes(1).TextString = "{\L" & TextBox1.Text & "}\P" & TextBox2.Text
                        objBlock.Update()
                    End If

                    If objBlock.EffectiveName = "Пересечение №1" Then
                        ObjectAtributes(0).TextString = TextBox1.Text
                        objBlock.Update()
                    End If
                    If objBlock.EffectiveName = "Кабель" Then
                        ' The text is written only when dynProps(8) equals "5). С трубой". In any
                        ' other state this block is neither changed nor updated.
                        If dynProps(8).value = "5). С трубой" Then
                            ObjectAtributes(0).TextString = TextBox1.Text.Replace("Ø", "%%C")
                            Try
                                ' The measuring rule is the same as for "Труба", but attributes 0
                                ' and 1 are always both measured, with no application check.
                                Dim DIAMn As Double = Math.Abs(ObjectAtributes(0).InsertionPoint(0) - ObjectAtributes(0).TextAlignmentPoint(0))
                                Dim DIAM1 As Double = 0
                                DIAM1 = Math.Abs(ObjectAtributes(1).InsertionPoint(0) - ObjectAtributes(1).TextAlignmentPoint(0))
                                If DIAMn > DIAM1 Then
                                    ' Property 12 gets the doubled width and property 30 gets half
                                    ' of that.
                                    dynProps(12).value = DIAMn * 2
                                    dynProps(30).value = dynProps(12).value / 2
                                Else
                                    dynProps(12).value = DIAM1 * 2
                                    dynProps(30).value = dynProps(12).value / 2
                                End If
                            Catch ex As Exception
                            End Try
                            objBlock.Update()
                        End If
                    End If
                    ' "Плита" is always resized, using properties 7 and 17 and attributes 0 and 1.
                    If objBlock.EffectiveName = "Плита" Then
                        ObjectAtributes(0).TextString = TextBox1.Text
                        Try
                            Dim DIAMn As Double = Math.Abs(ObjectAtributes(0).InsertionPoint(0) - ObjectAtributes(0).TextAlignmentPoint(0))
                            Dim DIAM1 As Double = 0
                            DIAM1 = Math.Abs(ObjectAtributes(1).InsertionPoint(0) - ObjectAtributes(1).TextAlignmentPoint(0))
                            If DIAMn > DIAM1 Then
                                dynProps(7).value = DIAMn * 2
                                dynProps(17).value = dynProps(7).value / 2
                            Else
                                dynProps(7).value = DIAM1 * 2
                                dynProps(17).value = dynProps(7).value / 2
                            End If
                        Catch ex As Exception
                        End Try
                        objBlock.Update()
                    End If
                    If objBlock.EffectiveName = "Невидимая область" Then
                        ObjectAtributes(0).TextString = TextBox1.Text
                        objBlock.Update()
                    End If
                    If objBlock.EffectiveName = "Коммуникация" Then
                        ObjectAtributes(0).TextString = TextBox1.Text
                        objBlock.Update()
                    End If
                    If objBlock.EffectiveName = "Точка" Then
                        ' For "Точка" the editable label is attribute 1, not 0.
                        ObjectAtributes(1).TextString = TextBox1.Text
                        objBlock.Update()
                    End If
                    If objBlock.EffectiveName = "Муфта_профиль" Then
                        ' For "Муфта_профиль" the editable label is attribute 7.
                        ObjectAtributes(7).TextString = TextBox1.Text
                        objBlock.Update()
                    End If
                    If objBlock.EffectiveName = "Для точки" Then
                        ObjectAtributes(0).TextString = TextBox1.Text
                        objBlock.Update()
                    End If
                    If objBlock.EffectiveName = "Рельс" Then
                        ObjectAtributes(0).TextString = TextBox1.Text
                        objBlock.Update()
                    End If
                    ' This is the last name tested; a block whose name matches none of the tests
                    ' is left unchanged.
                    If objBlock.EffectiveName = "Обозначение" Then
                        ObjectAtributes(0).TextString = TextBox1.Text
                        objBlock.Update()
                    End If
                Catch ex As Exception

                End Try
            End If
        Catch ex As Exception

        End Try
    End Sub


End Class

Imports System.Runtime.InteropServices

Partial Public Class Быстро
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Timer1 (enabled at load) reads the CAD's pickfirst selection, as Form1's Timer1 does. One
    ''' selected block shows in the boxes as their TextChanged handlers write it back: TextBox1 and
    ''' TextBox2 its label texts (a pole's "{\L" number "}\P" mark), TextBox3 the label's text
    ''' height, TextBox4 the height of the older pole's attributes 0 and 5. Obhandle stays empty
    ''' while the boxes fill, so the handlers write nothing back. An empty selection clears them.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Try
            ' Svoistva 2 is the cable window's CAD, 1 the main window's, as the handlers take it.
            Dim progID As String = If(Svoistva = 2, Кабель_основная.progIDstr, Form1.progIDstr)
            Dim AcadApp As Object = Marshal.GetActiveObject(progID)
            Dim Activdoc As Object = AcadApp.ActiveDocument
            Try
                If progID = "NanoCAD.Application" Then
                    If AcadApp.GetState.IsQuiescent = False Then Exit Sub
                Else
                    If AcadApp.GetAcadState.IsQuiescent = False Then Exit Sub
                End If
            Catch ex As Exception
            End Try

            If Activdoc.PickfirstSelectionSet.Count = 1 Then
                Dim Obekt As Object = Activdoc.PickfirstSelectionSet.Item(0)
                If Obekt.Handle = Obhandle Then Exit Sub
                Obhandle = ""
                Dim imya As String = ""
                Try
                    imya = Obekt.EffectiveName
                Catch ex As Exception
                End Try
                ' The attribute each box's handler writes (-1: none) for each block name.
                Dim nom1 As Integer = 0, nom2 As Integer = -1, nomH As Integer = 0
                Select Case imya
                    Case "Кабельная линия", "Пикетаж", "Пикет", "Блок_Дополнительно_Нилед", "Пересечение №1", "Невидимая область", "Коммуникация", "Рельс"
                    Case "Муфта" : nom2 = 5
                    Case "Кабель", "Плита", "Для точки", "Обозначение", "Блок_Квадрат_Нилед", "Блок_Круг_Нилед" : nom2 = 1
                    Case "Труба" : nom1 = 3 : nomH = 3
                    Case "ГНБ" : nom1 = 6 : nomH = 5
                        If Obekt.GetDynamicBlockProperties()(13).value = "7) Кривое ГНБ" Then nom2 = 5
                    Case "Точка" : nom1 = 1 : nomH = 1
                    Case "Муфта_профиль" : nom1 = 7 : nomH = 7
                    Case "Блок_Опора_Нилед", "Опора ВЛ" : nom1 = 1 : nom2 = 1 : nomH = 1
                    Case Else : nom1 = -1 : nomH = -1
                End Select
                Dim atr As Object = If(nom1 >= 0, Obekt.GetAttributes, Nothing)
                Dim nadpis1 As String = If(nom1 >= 0, atr(nom1).TextString, "")
                Dim nadpis2 As String = If(nom2 >= 0, atr(nom2).TextString, "")
                If nadpis1.Contains("\P") Then nadpis1 = nadpis1.Substring(0, nadpis1.IndexOf("\P")).Replace("{\L", "").Replace("}", "").Replace("%%U", "")
                If nadpis2.Contains("\P") Then nadpis2 = nadpis2.Remove(0, nadpis2.IndexOf("\P") + 2)
                TextBox1.Text = nadpis1.Replace("%%C", "Ø")
                TextBox2.Text = nadpis2
                TextBox3.Text = If(nomH >= 0, CStr(atr(nomH).Height), "")
                TextBox4.Text = If(imya = "Блок_Опора_Нилед", CStr(atr(0).Height), "")
                TextBox1.Enabled = True
                TextBox2.Enabled = True
                TextBox3.Enabled = True
                TextBox4.Enabled = True
                Me.Text = "Быстрая правка"
                Obhandle = Obekt.Handle
            ElseIf Obhandle <> "" Then
                Obhandle = ""
                TextBox1.Text = ""
                TextBox2.Text = ""
                TextBox3.Text = ""
                TextBox4.Text = ""
            End If
        Catch ex As Exception
        End Try
    End Sub

End Class

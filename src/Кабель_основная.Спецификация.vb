Partial Public Class Кабель_основная
    ''' <summary>
    ''' "Спецификация выбранного варианта" of the route variant (ComboBox7) of the line shown on the
    ''' correction page (TextBox10): in the cable line's specification window, the final
    ''' specification of the variant's open trench (value 1 of its six-value group in the project),
    ''' then the line's cable, couplings and pipes laid in that variant.
    ''' </summary>
    Private Sub Button29_Click(sender As Object, e As EventArgs) Handles Button29.Click
        Dim группа() As String = Nothing
        For Each zap As String In MASSIVPAM.Split("#")
            Dim ras1() As String = zap.Split("^")
            If ras1(0) = TextBox10.Text And ras1.Length > 1 Then
                Dim ras2() As String = ras1(1).Split("*")
                For n = 0 To ras2.Length \ 6 - 1
                    If ras2(n * 6) = ComboBox7.Text Then группа = ras2.Skip(n * 6).Take(6).ToArray()
                Next
            End If
        Next
        If ComboBox7.Text = "" Or группа Is Nothing Then
            MsgBox("Для данного варианта не выбрана спецификация!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
            Exit Sub
        End If
        Кабель_спецификация.Show()
        Кабель_спецификация.ПоказатьТраншеи(If(группа(1) = "", New List(Of String), New List(Of String) From {группа(1)}))
        Dim g As DataGridView = Кабель_спецификация.DataGridView3
        For Each p In ПозицииВарианта(TextBox10.Text, ComboBox7.Text)
            Dim k() As String = p.Key.Split(vbTab)
            g.Rows.Add(g.RowCount + 1, k(0), True, "", If(k(1) = "шт.", CStr(p.Value), Format(p.Value, "0.00")), k(1), "", "", True)
            g(13, g.RowCount - 1).Value = k(2)
        Next
    End Sub

    ''' <summary>
    ''' The positions of the line's sections laid in the variant, by name, unit and kind (joined by tabs): each chain's
    ''' cable over the "Кабельная линия" and "Муфта" blocks of the line whose variant (attribute 5
    ''' before "#", a coupling's attribute 20 before "^") is the chosen one, a chain listed after "#"
    ''' as name*L taking L, else the section's length; the couplings by their own variant (after
    ''' "^"), one a chain; the pipes ("Труба") lying on those sections, by their diameter (attribute 3).
    ''' </summary>
    Private Function ПозицииВарианта(ByVal линия As String, ByVal вариант As String) As Dictionary(Of String, Double)
        Dim итог As New Dictionary(Of String, Double)
        Dim участки As New List(Of Double())
        Try
            AcadApp = Marshal.GetActiveObject(progIDstr)
            Activdoc = AcadApp.ActiveDocument
            Dim трубы As New List(Of Object)
            For Each ent In Activdoc.ModelSpace
                If ent.ObjectName <> "AcDbBlockReference" OrElse ent.Layer <> линия OrElse Not ent.Visible Then Continue For
                If ent.EffectiveName = "Труба" Then трубы.Add(ent)
                If ent.EffectiveName <> "Кабельная линия" And ent.EffectiveName <> "Муфта" Then Continue For
                Dim муфта As Boolean = ent.EffectiveName = "Муфта"
                Dim текст As String = ent.GetAttributes()(If(муфта, 20, 5)).TextString
                Dim голова() As String = текст.Split("#"c)(0).Split("^"c)
                If голова(0) <> вариант Then Continue For
                Dim d = ent.GetDynamicBlockProperties(), p As Double() = ent.InsertionPoint
                участки.Add({p(0), p(1), p(0) + d(3).Value * Math.Cos(d(4).Value), p(1) + d(3).Value * Math.Sin(d(4).Value)})
                Dim цепи() As String = If(текст.Contains("#"), текст.Substring(текст.IndexOf("#") + 1), "").Split("^"c)
                For Each цепь In цепи
                    Dim f() As String = цепь.Split("*"c)
                    Dim L As Double
                    If f.Length < 2 OrElse Not Double.TryParse(f(1), L) Then L = d(3).Value
                    Добавить(итог, If(f(0) = "", "Кабель", f(0)) & vbTab & "м" & vbTab & "Кабель", L)
                    If муфта Then Добавить(итог, If(голова.Length > 1 AndAlso голова(1) <> "", голова(1), "Муфта") & vbTab & "шт." & vbTab & "Муфта", 1)
                Next
            Next
            For Each t In трубы
                Dim p As Double() = t.InsertionPoint
                If участки.Any(Function(u) Math.Abs(Math.Sqrt((p(0) - u(0)) ^ 2 + (p(1) - u(1)) ^ 2) + Math.Sqrt((p(0) - u(2)) ^ 2 + (p(1) - u(3)) ^ 2) - Math.Sqrt((u(2) - u(0)) ^ 2 + (u(3) - u(1)) ^ 2)) < 0.001) Then
                    Добавить(итог, "Труба " & CStr(t.GetAttributes()(3).TextString).Replace("%%C", "Ø") & vbTab & "м" & vbTab & "Труба", t.GetDynamicBlockProperties()(0).Value)
                End If
            Next
        Catch ex As Exception
        End Try
        Return итог
    End Function

    Private Shared Sub Добавить(итог As Dictionary(Of String, Double), ByVal ключ As String, ByVal сколько As Double)
        итог(ключ) = If(итог.ContainsKey(ключ), итог(ключ), 0) + сколько
    End Sub
End Class

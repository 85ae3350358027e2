' Writes the values from this form's fields into a drawing open in a running AutoCAD over COM,
' then returns to Form10. The handler attaches to the active document and fills the attributes of
' the block held in Form10.ramka by fixed index. It then fills the cells of the first table found
' on one of three layers in the active space. Finally it calls PODPIC2, sends a command naming the
' block by its handle, reports the result and disposes of the form.
Imports System.Runtime.InteropServices


Partial Public Class Редактирование_штампа
    Inherits System.Windows.Forms.Form

    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click

        Dim acad = Nothing
        Dim doc = Nothing
        Dim ramka = New Object()
        Dim a(2) As Double
        Dim obj
        Dim mtext
        Dim proc As Process = New Process
        Dim proc_id
        Dim base_p = 0
        Dim proc_p = 0

        Try
            ' If no instance registered under progIDstr is running, GetActiveObject throws, and
            ' the handler shows the error form and leaves before touching any drawing.
            acad = Marshal.GetActiveObject(progIDstr)
            doc = acad.ActiveDocument
        Catch
            Ошибка.Show()
            Ошибка.RichTextBox1.Text = "Не запущен AutoCAD (нужной версии)!!!"
            Exit Sub
        End Try
        acad.Visible = True
        ' Bringing the CAD window forward needs its process; none running (or no window to
        ' activate) leaves the window as it is.
        Try
            proc = Process.GetProcessesByName("acad")(0)
            proc_id = proc.Id
            AppActivate(proc_id)
        Catch
        End Try

        ' The block reference comes from Form10; its attributes and its Handle are used below.
        ramka = Form10.ramka


        ' Attribute positions are fixed by the block, so the drawing name goes to indices 0 and 28
        ' and the designation goes to 5 and 29.
        obj = ramka.GetAttributes()
        Dim mas As Object
        mas = ramka.getdynamicblockproperties()


        obj(1).Textstring = RichTextBox2.Text 'дисциплина
        ' A dot is swapped for a comma before the text becomes a height, so "2.5" is written as
        ' "2,5".
        obj(1).height = ToolStripTextBox1.Text.Replace(".", ",")
        obj(2).Textstring = RichTextBox3.Text 'наименование объекта
        obj(2).height = ToolStripTextBox2.Text.Replace(".", ",")
        obj(3).Textstring = RichTextBox4.Text 'наименование стадии проекта
        obj(3).height = ToolStripTextBox3.Text.Replace(".", ",")
        obj(0).Textstring = TextBox39.Text 'полное наименование чертежа
        obj(28).Textstring = TextBox39.Text
        obj(4).Textstring = ComboBox23.Text 'стадию
        obj(5).Textstring = TextBox37.Text 'обозначение чертежа
        obj(29).Textstring = TextBox37.Text
        obj(6).Textstring = TextBox38.Text 'лист сквозной нумерации 
        obj(26).Textstring = TextBox1.Text 'лист
        ' An empty TextBox42 leaves the sheet count blank; otherwise it is joined to TextBox27
        ' with a space, so "A" and "12" give "A 12".
        If TextBox42.Text <> "" And TextBox42.Text <> Nothing Then

            obj(27).Textstring = TextBox27.Text + " " + TextBox42.Text 'количество листов
        Else
            obj(27).Textstring = "" 'количество листов
        End If
        ' All six signature rows follow one pattern: row k (0 to 5) puts its position in
        ' obj(13+k), its surname in obj(7+k) and its signature text in obj(19+k).
        obj(13).Textstring = ComboBox1.Text 'должность
        obj(7).Textstring = ComboBox22.Text 'Фамилия
        obj(19).Textstring = TextBox31.Text 'подпись
        obj(14).Textstring = ComboBox2.Text
        obj(8).Textstring = ComboBox21.Text
        obj(20).Textstring = TextBox30.Text
        obj(15).Textstring = ComboBox3.Text
        obj(9).Textstring = ComboBox20.Text
        obj(21).Textstring = TextBox29.Text
        obj(16).Textstring = ComboBox4.Text
        obj(10).Textstring = ComboBox19.Text
        obj(22).Textstring = TextBox28.Text
        obj(17).Textstring = ComboBox5.Text
        obj(11).Textstring = ComboBox18.Text
        obj(23).Textstring = TextBox33.Text
        obj(18).Textstring = ComboBox6.Text
        obj(12).Textstring = ComboBox17.Text
        obj(24).Textstring = TextBox32.Text

        Dim ms
        ' AutoCAD reports model space as 1; any other value means paper space, so the table is
        ' searched in whichever space is active.
        If doc.ActiveSpace = 1 Then
            ms = doc.ModelSpace
        Else
            ms = doc.PaperSpace

        End If

        Dim baseras = ms.count - 1
        For ii As Object = 0 To baseras Step 1
            If ms.Item(ii).ObjectName = "AcDbTable" Then
                If ms.Item(ii).Layer = "ОКЛ_Рамка" Or ms.Item(ii).Layer = "ОКЛ_Надписи" Or ms.Item(ii).Layer = "0" Then
                    ' SetText takes the row and then the column; this table gets rows 0 to 3 in
                    ' columns 0, 1, 2, 3 and 5, and column 4 is left as it is.
                    If ms.Item(ii).Columns = 6 And ms.Item(ii).Rows = 4 Then
                        Dim obje
                        obje = ms.Item(ii)
                        obje.SetText(0, 0, TextBox2.Text)
                        obje.SetText(1, 0, TextBox3.Text)
                        obje.SetText(2, 0, TextBox4.Text)
                        obje.SetText(3, 0, TextBox5.Text)
                        obje.SetText(0, 1, TextBox14.Text)
                        obje.SetText(1, 1, TextBox15.Text)
                        obje.SetText(2, 1, TextBox16.Text)
                        obje.SetText(3, 1, TextBox17.Text)
                        obje.SetText(0, 2, TextBox21.Text)
                        obje.SetText(1, 2, TextBox20.Text)
                        obje.SetText(2, 2, TextBox19.Text)
                        obje.SetText(3, 2, TextBox18.Text)
                        obje.SetText(0, 3, TextBox10.Text)
                        obje.SetText(1, 3, TextBox9.Text)
                        obje.SetText(2, 3, TextBox8.Text)
                        obje.SetText(3, 3, TextBox6.Text)
                        obje.SetText(0, 5, TextBox25.Text)
                        obje.SetText(1, 5, TextBox24.Text)
                        obje.SetText(2, 5, TextBox23.Text)
                        obje.SetText(3, 5, TextBox22.Text)
                    End If
                    ' A two-row table receives in rows 0 and 1 the texts that the four-row layout
                    ' puts in rows 2 and 3.
                    If ms.Item(ii).Columns = 6 And ms.Item(ii).Rows = 2 Then
                        Dim obje
                        obje = ms.Item(ii)
                        obje.SetText(0, 0, TextBox4.Text)
                        obje.SetText(1, 0, TextBox5.Text)
                        obje.SetText(0, 1, TextBox16.Text)
                        obje.SetText(1, 1, TextBox17.Text)
                        obje.SetText(0, 2, TextBox19.Text)
                        obje.SetText(1, 2, TextBox18.Text)
                        obje.SetText(0, 3, TextBox8.Text)
                        obje.SetText(1, 3, TextBox6.Text)
                        obje.SetText(0, 5, TextBox23.Text)
                        obje.SetText(1, 5, TextBox22.Text)
                    End If
                    ' Setting the counter to its upper bound ends the loop after the first table
                    ' on these layers. This happens even when its size matches neither case, so at
                    ' most one table is filled.
                    ii = baseras
                End If
            End If
        Next
        ' An exception from PODPIC2 sets base_p to 1, so the success message appears only
        ' when all signatures were placed.
        Try
            PODPIC2(doc, ramka, base_p)
        Catch ex As Exception
            base_p = 1
        End Try
        Try
            Try
                ' The command line selects the block through an AutoLISP handent expression on its
                ' handle; any failure here is swallowed, so the message below still appears.
                doc.SendCommand("ПОРЯДОК " & "(handent " + """" + ramka.Handle + """" + ")" & vbCr & vbCr & "Е" & vbCr)
            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try

        If base_p = 1 Then
            MsgBox("Не все подписи есть в шаблонах!!!", vbInformation + vbSystemModal, "Сообщение")
        Else
            MsgBox("ЭКСПОРТ удачен!!!", vbInformation + vbSystemModal, "Сообщение")
        End If
        ' Hiding and disposing of this form before showing Form10 hands control back to it.
        Hide()
        Dispose()
        Form10.Show()

    End Sub

End Class

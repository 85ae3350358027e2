' Exports a specification grid into a DWG drawing by driving a CAD application through late-bound
' COM. PVidSPEC picks the source and template: value 1 uses DataGridView5 with "Спецификация.dwg";
' any other value uses DataGridView500 with "Поопорная спецификация.dwg" and adds columns for grid
' columns 13 and up. Each branch runs the same steps. It checks the grid and asks for
' confirmation, then picks a new target file and starts thread1 on StartForm. It then attaches to
' or launches the CAD program named by Form1.progIDstr and opens the template. After that it fills
' the first table in model space, stamps the document through Form1.SHTAMPZapoln and saves it.
' Every exit, including success, falls through to the Konec label, which tries once more to abort
' thread1.
Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    Private Sub ToolStripButton31_Click(sender As Object, e As EventArgs) Handles ToolStripButton31.Click
        Try
            ' Both branches keep their own objApp and objDoc locals, so nothing from one run
            ' carries over into the next except the shared thread1 field.
            If PVidSPEC = 1 Then
                Dim objApp As Object = Nothing
                Dim objDoc As Object = Nothing
                ' An empty grid leaves through Exit Try, which drops straight to Konec. There
                ' thread1.Abort is attempted even though this call started no thread, and any
                ' exception from that is swallowed.
                If DataGridView5.RowCount = 0 Then
                    MsgBox("Заполните СПЕЦИЦИФИКАЦИЮ!!!", vbOKOnly + vbSystemModal + vbCritical, "Ошибка")
                    Exit Try
                End If
                Dim Prom_perem As String
                Dim Sooobchenie As String
                Dim Vid_Sms As Microsoft.VisualBasic.MsgBoxResult
                Prom_perem = "Вы уверены, что хотите сохранить СПЕЦИФИКАЦИЮ в формате DWG???"
                Dim Style As MsgBoxStyle
                Style = MsgBoxStyle.YesNoCancel
                Sooobchenie = "Сообщение"
                Vid_Sms = MsgBox(Prom_perem, Style + MsgBoxStyle.Question + TopMostMsg, Sooobchenie)
                ' Only Yes goes on. No, Cancel or closing the dialog ends the handler at Konec
                ' without touching the CAD program.
                If Vid_Sms = vbNo Or Vid_Sms = vbCancel Or Vid_Sms = vbAbort Or Vid_Sms = vbIgnore Then Exit Try
                Try
                    SaveFileDialog1.FileName = "Спецификация"
                    SaveFileDialog1.Filter = "(*.dwg)|*.dwg|All files (*.*)|*.*"
                    ' If the user cancels the save dialog, the If is skipped and control reaches
                    ' Konec with nothing opened.
                    If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                        ' Replace with CompareMethod.Text removes every ".dwg" regardless of case
                        ' and then appends one, so "Plan.DWG" and a bare "Plan" are both checked
                        ' as "Plan.dwg". Exit Try here leaves the inner Try and then reaches
                        ' Konec.
                        If System.IO.File.Exists(Microsoft.VisualBasic.Strings.Replace(SaveFileDialog1.FileName, ".dwg", "", , , CompareMethod.Text) & ".dwg") Then
                            MsgBox("Файл с таким именем уже существует!!!", vbOKOnly + vbSystemModal + vbCritical, "Ошибка")
                            Exit Try
                        End If
                        'Поток открытия формы
                        Try
                            ' thread1 is a form-level field, so StartForm runs beside the slow COM
                            ' work below. It is aborted after a successful save and again at
                            ' Konec. A failure to start it is ignored.
                            thread1 = New System.Threading.Thread(AddressOf StartForm)
                            thread1.Start()
                        Catch ex As Exception
                        End Try
                        'Запускаем AutoCAD
                        If Form1.progIDstr = "AutoCAD.Application" Then
                            Try
                                ' GetActiveObject attaches to an instance already registered in
                                ' the Running Object Table and throws when none is running. That
                                ' throw sends control to the fallbacks.
                                objApp = Marshal.GetActiveObject(Form1.progIDstr)
                            Catch ex As Exception
                                Try
                                    ' The second attempt uses the version-specific ProgID before
                                    ' the code decides to start a new process.
                                    objApp = Marshal.GetActiveObject("AutoCAD.Application.18.1")
                                Catch
                                    Try
                                        Dim acadt = Type.GetTypeFromProgID("AutoCAD.Application")
                                        ' If no instance is running, a new one is created. objDoc
                                        ' taken from its ActiveDocument is later overwritten when
                                        ' the template opens, and the five-second Sleep gives the
                                        ' new process time to settle.
                                        objApp = Activator.CreateInstance(acadt, True)
                                        objDoc = objApp.ActiveDocument
                                        System.Threading.Thread.Sleep(5000)
                                    Catch
                                        MsgBox("Не получется запустить AutoCAD!!!!!!", vbOKOnly + vbSystemModal + vbCritical, "Ошибка")
                                        ' GoTo leaves all the nested Try blocks and jumps to
                                        ' Konec, which skips the template, the filling and the
                                        ' save.
                                        GoTo Konec
                                    End Try
                                End Try
                            End Try
                        End If
                        'Запускаем NANOCAD
                        If Form1.progIDstr = "NanoCAD.Application" Then
                            Try
                                objApp = Marshal.GetActiveObject(Form1.progIDstr)
                            Catch ex As Exception
                                ' NanoCAD has no versioned fallback and is not made visible here.
                                ' Visibility is set only after the template opens.
                                Try
                                    Dim acadt = Type.GetTypeFromProgID("NanoCAD.Application")
                                    objApp = Activator.CreateInstance(acadt, True)
                                Catch
                                    MsgBox("Не получется запустить NanoCAD!!!!!!", vbOKOnly + vbSystemModal + vbCritical, "Ошибка")
                                    GoTo Konec
                                End Try
                            End Try
                        End If
                        'Запускаем BricsCAD
                        If Form1.progIDstr = "BricscadApp.AcadApplication" Then
                            Try
                                objApp = Marshal.GetActiveObject(Form1.progIDstr)
                            Catch ex As Exception
                                Try
                                    Dim acadt = Type.GetTypeFromProgID("BricscadApp.AcadApplication")
                                    objApp = Activator.CreateInstance(acadt, True)
                                    ' For BricsCAD, Visible is set right after launch, so the
                                    ' window appears before the template is opened.
                                    objDoc = objApp.ActiveDocument
                                    System.Threading.Thread.Sleep(5000)
                                    objApp.Visible = True
                                Catch
                                    MsgBox("Не получется запустить BricsCAD!!!!!!", vbOKOnly + vbSystemModal + vbCritical, "Ошибка")
                                    GoTo Konec
                                End Try
                            End Try
                        End If
                        Try
                            ' The template is looked up in the folder held by put first, then in
                            ' the Файлы folder beside the executable. put is concatenated
                            ' directly, so it must end with a path separator. The second Open
                            ' argument opens the template read-only, so the finished drawing
                            ' reaches disk only through SaveAs.
                            If System.IO.File.Exists(put & "Спецификация.dwg") Then
                                objDoc = objApp.Documents.Open(put & "Спецификация.dwg", True)
                                objApp.Visible = True
                            ElseIf System.IO.File.Exists(Application.StartupPath & "\Файлы" & "\Спецификация.dwg") Then
                                objDoc = objApp.Documents.Open(Application.StartupPath & "\Файлы" & "\Спецификация.dwg", True)
                                objApp.Visible = True
                            Else
                                MsgBox("ШАБЛОН отсутствуют!!!", vbOKOnly + vbSystemModal + vbCritical, "Ошибка")
                                GoTo Konec
                            End If
                        Catch ex As Exception
                            MsgBox("Программа не может ОТКРЫТЬ шаблон!!!", vbOKOnly + vbSystemModal + vbCritical, "Ошибка")
                            GoTo Konec
                        End Try
                        Try
                            Dim objModSpc As Object = Nothing
                            Dim objAcdbTableO As Object = Nothing
                            ' The loop walks the model-space entities by index and fills only the
                            ' first AcDbTable it meets. If there is none, objAcdbTableO stays
                            ' Nothing, the finishing calls below fail silently, and the unchanged
                            ' template is still stamped and saved.
                            objModSpc = objDoc.ModelSpace
                            Dim i As Object
                            For i = 0 To objModSpc.Count - 1 Step 1
                                If objModSpc.Item(i).ObjectName = "AcDbTable" Then
                                    objAcdbTableO = objModSpc.Item(i)
                                    Try
                                        ' Regeneration is switched off during the many cell edits
                                        ' and restored once after the loop. Hosts that lack this
                                        ' property just skip it.
                                        objAcdbTableO.RegenerateTableSuppressed = True
                                    Catch ex As Exception
                                    End Try
                                    ' Table row 0 is the header, and grid row j1 goes to table row
                                    ' j1+1. Each time a grid row would fall on or beyond the last
                                    ' table row, one row of height 8 is inserted before that last
                                    ' row, so the template's bottom row stays at the bottom.
                                    ' Example: a 3-row table and a 4-row grid give inserts at j1=2
                                    ' and j1=3, leaving 5 rows.
                                    For j1 As Integer = 0 To DataGridView5.Rows.Count - 1
                                        If j1 + 1 >= objAcdbTableO.Rows Then
                                            objAcdbTableO.InsertRows(objAcdbTableO.Rows - 1, 8, 1)
                                        End If
                                    Next
                                    For j1 As Integer = 0 To DataGridView5.Rows.Count - 1
                                        ' Blank cells, whether Nothing or an empty string (which
                                        ' equals Nothing in late-bound VB comparison), are
                                        ' skipped, so the template's own text stays in that cell.
                                        ' Grid columns 0, 1, 2, 9, 3, 4, 5, 6, 7 map to table
                                        ' columns 0 through 8 in that order, and grid column 8 is
                                        ' not exported.
                                        If DataGridView5.Item(0, j1).Value <> Nothing Then objAcdbTableO.SetText(j1 + 1, 0, DataGridView5.Item(0, j1).Value)
                                        If DataGridView5.Item(1, j1).Value <> Nothing Then objAcdbTableO.SetText(j1 + 1, 1, DataGridView5.Item(1, j1).Value)
                                        ' A yellow background on the grid's column-1 cell switches
                                        ' that table cell to alignment 5. Every other row gets
                                        ' alignment 4.
                                        If DataGridView5.Item(1, j1).Style.BackColor = Color.Yellow Then
                                            objAcdbTableO.SetCellAlignment(j1 + 1, 1, 5)
                                        Else
                                            objAcdbTableO.SetCellAlignment(j1 + 1, 1, 4)
                                        End If
                                        If DataGridView5.Item(2, j1).Value <> Nothing Then objAcdbTableO.SetText(j1 + 1, 2, DataGridView5.Item(2, j1).Value)
                                        If DataGridView5.Item(9, j1).Value <> Nothing Then objAcdbTableO.SetText(j1 + 1, 3, DataGridView5.Item(9, j1).Value)
                                        If DataGridView5.Item(3, j1).Value <> Nothing Then objAcdbTableO.SetText(j1 + 1, 4, DataGridView5.Item(3, j1).Value)
                                        If DataGridView5.Item(4, j1).Value <> Nothing Then objAcdbTableO.SetText(j1 + 1, 5, DataGridView5.Item(4, j1).Value)
                                        If DataGridView5.Item(5, j1).Value <> Nothing Then objAcdbTableO.SetText(j1 + 1, 6, DataGridView5.Item(5, j1).Value)
                                        If DataGridView5.Item(6, j1).Value <> Nothing Then objAcdbTableO.SetText(j1 + 1, 7, DataGridView5.Item(6, j1).Value)
                                        If DataGridView5.Item(7, j1).Value <> Nothing Then objAcdbTableO.SetText(j1 + 1, 8, DataGridView5.Item(7, j1).Value)
                                    Next
                                    ' Exit For stops the search after the first table, so any
                                    ' later tables in model space keep their template content.
                                    Exit For
                                End If
                            Next
                            Try
                                ' Regeneration is turned back on and the table block is rebuilt
                                ' once, so all the edits show up together.
                                objAcdbTableO.RegenerateTableSuppressed = False
                                objAcdbTableO.RecomputeTableBlock(True)
                            Catch ex As Exception
                            End Try
                        Catch ex As Exception
                        End Try
                        Try
                            ' The stamp is filled from the opened document with argument 0. A
                            ' failure here is ignored, so the drawing is still saved.
                            Form1.SHTAMPZapoln(objDoc, 0)
                        Catch ex As Exception
                        End Try
                        ' If SaveAs fails, an error is shown, the success message is skipped and
                        ' the thread is stopped at Konec.
                        Try
                            ' SaveAs writes to the exact name chosen in the dialog. The opened
                            ' template file itself is left as it was.
                            objDoc.SaveAs(SaveFileDialog1.FileName)
                        Catch ex As Exception
                            MsgBox("Программа не может СОХРАНИТЬ файл!!!", vbOKOnly + vbSystemModal + vbCritical, "Ошибка")
                            GoTo Konec
                        End Try
                        'Закрываем поток у открытой формы
                        Try
                            ' The StartForm thread is stopped before the success message, so that
                            ' message is not hidden behind whatever the thread shows.
                            thread1.Abort()
                        Catch ex As Exception
                        End Try
                        ' The document stays open in the CAD program, which the message text
                        ' reflects. Control then falls through to Konec.
                        MsgBox("Спецификация СФОРМИРОВАНА и открыта!!!", vbOKOnly + vbSystemModal + vbInformation, "Сообщение")
                    End If
                Catch ex As Exception
                End Try
            Else
                ' This branch repeats the steps above for DataGridView500. It also widens the
                ' table for the extra grid columns and writes their headers.
                Dim objApp As Object = Nothing
                Dim objDoc As Object = Nothing
                If DataGridView500.RowCount = 0 Then
                    MsgBox("Заполните СПЕЦИЦИФИКАЦИЮ!!!", vbOKOnly + vbSystemModal + vbCritical, "Ошибка")
                    Exit Try
                End If
                Dim Prom_perem As String
                Dim Sooobchenie As String
                Dim Vid_Sms As Microsoft.VisualBasic.MsgBoxResult
                Prom_perem = "Вы уверены, что хотите сохранить СПЕЦИФИКАЦИЮ в формате DWG???"
                Dim Style As MsgBoxStyle
                Style = MsgBoxStyle.YesNoCancel
                Sooobchenie = "Сообщение"
                Vid_Sms = MsgBox(Prom_perem, Style + MsgBoxStyle.Question + TopMostMsg, Sooobchenie)
                If Vid_Sms = vbNo Or Vid_Sms = vbCancel Or Vid_Sms = vbAbort Or Vid_Sms = vbIgnore Then Exit Try
                Try
                    ' The default file name and the template name below both use "Поопорная
                    ' спецификация", which keeps this output apart from the other branch.
                    SaveFileDialog1.FileName = "Поопорная спецификация"
                    SaveFileDialog1.Filter = "(*.dwg)|*.dwg|All files (*.*)|*.*"
                    If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                        If System.IO.File.Exists(Microsoft.VisualBasic.Strings.Replace(SaveFileDialog1.FileName, ".dwg", "", , , CompareMethod.Text) & ".dwg") Then
                            MsgBox("Файл с таким именем уже существует!!!", vbOKOnly + vbSystemModal + vbCritical, "Ошибка")
                            Exit Try
                        End If
                        'Поток открытия формы
                        Try
                            thread1 = New System.Threading.Thread(AddressOf StartForm)
                            thread1.Start()
                        Catch ex As Exception
                        End Try
                        'Запускаем AutoCAD
                        If Form1.progIDstr = "AutoCAD.Application" Then
                            Try
                                objApp = Marshal.GetActiveObject(Form1.progIDstr)
                            Catch ex As Exception
                                Try
                                    objApp = Marshal.GetActiveObject("AutoCAD.Application.18.1")
                                Catch
                                    Try
                                        Dim acadt = Type.GetTypeFromProgID("AutoCAD.Application")
                                        objApp = Activator.CreateInstance(acadt, True)
                                        objDoc = objApp.ActiveDocument
                                        System.Threading.Thread.Sleep(5000)
                                    Catch
                                        MsgBox("Не получется запустить AutoCAD!!!!!!", vbOKOnly + vbSystemModal + vbCritical, "Ошибка")
                                        GoTo Konec
                                    End Try
                                End Try
                            End Try
                        End If
                        'Запускаем NANOCAD
                        If Form1.progIDstr = "NanoCAD.Application" Then
                            Try
                                objApp = Marshal.GetActiveObject(Form1.progIDstr)
                            Catch ex As Exception
                                Try
                                    Dim acadt = Type.GetTypeFromProgID("NanoCAD.Application")
                                    objApp = Activator.CreateInstance(acadt, True)
                                Catch
                                    MsgBox("Не получется запустить NanoCAD!!!!!!", vbOKOnly + vbSystemModal + vbCritical, "Ошибка")
                                    GoTo Konec
                                End Try
                            End Try
                        End If
                        'Запускаем BricsCAD
                        If Form1.progIDstr = "BricscadApp.AcadApplication" Then
                            Try
                                objApp = Marshal.GetActiveObject(Form1.progIDstr)
                            Catch ex As Exception
                                Try
                                    Dim acadt = Type.GetTypeFromProgID("BricscadApp.AcadApplication")
                                    objApp = Activator.CreateInstance(acadt, True)
                                    objDoc = objApp.ActiveDocument
                                    System.Threading.Thread.Sleep(5000)
                                    objApp.Visible = True
                                Catch
                                    MsgBox("Не получется запустить BricsCAD!!!!!!", vbOKOnly + vbSystemModal + vbCritical, "Ошибка")
                                    GoTo Konec
                                End Try
                            End Try
                        End If
                        Try
                            If System.IO.File.Exists(put & "Поопорная спецификация.dwg") Then
                                ' Unlike the first branch, this branch does not set Visible after
                                ' opening the template. A NanoCAD instance launched here stays
                                ' hidden unless it was already visible.
                                objDoc = objApp.Documents.Open(put & "Поопорная спецификация.dwg", True)
                            ElseIf System.IO.File.Exists(Application.StartupPath & "\Файлы" & "\Поопорная спецификация.dwg") Then
                                objDoc = objApp.Documents.Open(Application.StartupPath & "\Файлы" & "\Поопорная спецификация.dwg", True)
                            Else
                                MsgBox("ШАБЛОН отсутствуют!!!", vbOKOnly + vbSystemModal + vbCritical, "Ошибка")
                                GoTo Konec
                            End If
                        Catch ex As Exception
                            MsgBox("Программа не может ОТКРЫТЬ шаблон!!!", vbOKOnly + vbSystemModal + vbCritical, "Ошибка")
                            GoTo Konec
                        End Try
                        Try
                            Dim objModSpc As Object = Nothing
                            Dim objAcdbTableO As Object = Nothing
                            objModSpc = objDoc.ModelSpace
                            Dim i As Object
                            For i = 0 To objModSpc.Count - 1 Step 1
                                If objModSpc.Item(i).ObjectName = "AcDbTable" Then
                                    objAcdbTableO = objModSpc.Item(i)
                                    Try
                                        objAcdbTableO.RegenerateTableSuppressed = True
                                    Catch ex As Exception
                                    End Try
                                    ' Row growth works the same way as in the first branch: table
                                    ' row j1+1 holds grid row j1, and new rows go in before the
                                    ' last template row.
                                    For j1 As Integer = 0 To DataGridView500.Rows.Count - 1
                                        If j1 + 1 >= objAcdbTableO.Rows Then
                                            objAcdbTableO.InsertRows(objAcdbTableO.Rows - 1, 8, 1)
                                        End If
                                    Next
                                    Try
                                        ' Grid columns 13 and up go to table columns y-4, and
                                        ' ColumnCount-14 columns of width 10 are inserted before
                                        ' the last template column. Example: a 16-column grid
                                        ' inserts 2 columns, and its columns 13 to 15 land in
                                        ' table columns 9 to 11, so the template needs at least 10
                                        ' columns. With 14 or fewer grid columns the insert count
                                        ' is zero or negative, and any error is swallowed.
                                        objAcdbTableO.InsertColumns(objAcdbTableO.Columns - 1, 10, DataGridView500.ColumnCount - 14)
                                    Catch ex As Exception
                                    End Try

                                    Try
                                        For y As Integer = 13 To DataGridView500.ColumnCount - 1
                                            ' The extra headers come from the grid's column
                                            ' HeaderText and go into header row 0, each with text
                                            ' rotation code 1. An error stops the remaining
                                            ' headers but not the row filling.
                                            objAcdbTableO.SetText(0, y - 4, DataGridView500.Columns(y).HeaderText)
                                            objAcdbTableO.SetTextRotation(0, y - 4, 1)
                                        Next
                                    Catch ex As Exception
                                    End Try

                                    ' The fixed columns 0 through 8 are filled exactly as in the
                                    ' first branch, including the yellow-based alignment switch.
                                    For j1 As Integer = 0 To DataGridView500.Rows.Count - 1
                                        If DataGridView500.Item(0, j1).Value <> Nothing Then objAcdbTableO.SetText(j1 + 1, 0, DataGridView500.Item(0, j1).Value)
                                        If DataGridView500.Item(1, j1).Value <> Nothing Then objAcdbTableO.SetText(j1 + 1, 1, DataGridView500.Item(1, j1).Value)
                                        If DataGridView500.Item(1, j1).Style.BackColor = Color.Yellow Then
                                            objAcdbTableO.SetCellAlignment(j1 + 1, 1, 5)
                                        Else
                                            objAcdbTableO.SetCellAlignment(j1 + 1, 1, 4)
                                        End If
                                        If DataGridView500.Item(2, j1).Value <> Nothing Then objAcdbTableO.SetText(j1 + 1, 2, DataGridView500.Item(2, j1).Value)
                                        If DataGridView500.Item(9, j1).Value <> Nothing Then objAcdbTableO.SetText(j1 + 1, 3, DataGridView500.Item(9, j1).Value)
                                        If DataGridView500.Item(3, j1).Value <> Nothing Then objAcdbTableO.SetText(j1 + 1, 4, DataGridView500.Item(3, j1).Value)
                                        If DataGridView500.Item(4, j1).Value <> Nothing Then objAcdbTableO.SetText(j1 + 1, 5, DataGridView500.Item(4, j1).Value)
                                        If DataGridView500.Item(5, j1).Value <> Nothing Then objAcdbTableO.SetText(j1 + 1, 6, DataGridView500.Item(5, j1).Value)
                                        If DataGridView500.Item(6, j1).Value <> Nothing Then objAcdbTableO.SetText(j1 + 1, 7, DataGridView500.Item(6, j1).Value)
                                        If DataGridView500.Item(7, j1).Value <> Nothing Then objAcdbTableO.SetText(j1 + 1, 8, DataGridView500.Item(7, j1).Value)
                                        ' Dynamic cells follow the same y-4 column shift as the
                                        ' headers. Blank values are skipped, and an exception ends
                                        ' only the current row's dynamic cells, so the next row is
                                        ' still filled.
                                        Try
                                            For y As Integer = 13 To DataGridView500.ColumnCount - 1
                                                If DataGridView500.Item(y, j1).Value <> Nothing Then objAcdbTableO.SetText(j1 + 1, y - 4, DataGridView500.Item(y, j1).Value)
                                            Next
                                        Catch ex As Exception
                                        End Try
                                    Next
                                    ' Only the first table found is filled, as in the other
                                    ' branch.
                                    Exit For
                                End If
                            Next
                            Try
                                objAcdbTableO.RegenerateTableSuppressed = False
                                objAcdbTableO.RecomputeTableBlock(True)
                            Catch ex As Exception
                            End Try
                        Catch ex As Exception
                        End Try
                        Try
                            ' The stamp call and its ignored failure match the first branch, so
                            ' the save below still runs.
                            Form1.SHTAMPZapoln(objDoc, 0)
                        Catch ex As Exception
                        End Try
                        Try
                            ' On a save error the message is shown and GoTo skips the success
                            ' message, going straight to Konec.
                            objDoc.SaveAs(SaveFileDialog1.FileName)
                        Catch ex As Exception
                            MsgBox("Программа не может СОХРАНИТЬ файл!!!", vbOKOnly + vbSystemModal + vbCritical, "Ошибка")
                            GoTo Konec
                        End Try
                        'Закрываем поток у открытой формы
                        Try
                            thread1.Abort()
                        Catch ex As Exception
                        End Try
                        MsgBox("Спецификация СФОРМИРОВАНА и открыта!!!", vbOKOnly + vbSystemModal + vbInformation, "Сообщение")
                    End If
                Catch ex As Exception
                End Try
            End If
        Catch ex As Exception
        End Try
' Every path reaches this label: early exits, swallowed exceptions, GoTo jumps and normal
' completion. The abort here therefore runs even when thread1 was already aborted, never started,
' or is Nothing, and the Try absorbs those cases.
Konec:
        Try
            thread1.Abort()
        Catch ex As Exception
        End Try
    End Sub

End Class

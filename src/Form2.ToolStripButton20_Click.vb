' Exports one of two specification grids into a table inside a CAD drawing and saves it as a DWG
' file. When VidSPEC is 3 it uses the per-support grid DataGridView130, whose columns from 13
' upward become extra table columns with rotated headers; otherwise it uses the general grid
' DataGridView13. Each branch asks for confirmation and a target file, and refuses a file that
' already exists. It then attaches to or launches the CAD application named by Form1.progIDstr
' through COM, opens a template drawing, fills the first table in model space row by row, calls
' Form1.SHTAMPZapoln and saves. A thread running StartForm is started before the CAD work and
' aborted after the save and again at Lab, which the method always reaches before returning.
Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Click handler for ToolStripButton20. The outer Try swallows any exception the inner handlers
    ''' do not catch, so the user sees only the message boxes raised inside.
    ''' </summary>
    Private Sub ToolStripButton20_Click(sender As Object, e As EventArgs) Handles ToolStripButton20.Click
        Try

            ' VidSPEC picks the source grid: 3 selects the per-support specification in
            ' DataGridView130, and any other value falls to the Else branch with the general
            ' specification in DataGridView13.
            If VidSPEC = 3 Then
                ' Doc and Spec are untyped, so every CAD call below is late-bound through COM and
                ' resolved at run time; a member the application lacks throws instead of failing
                ' to compile.
                Dim Doc, Spec
                Doc = Nothing
                ' An empty grid stops here with an error box, before any dialog is shown or any
                ' CAD process is touched.
                If DataGridView130.RowCount = 0 Then
                    MsgBox("Заполните поопорную СПЕЦИЦИФИКАЦИЮ!!!", vbCritical + vbSystemModal, "Ошибка")
                Else
                    Dim Dd As String
                    Dd = "Вы уверены, что хотите сохранить СПЕЦИФИКАЦИЮ в формате DWG???"

                    Dim MsgStyle As MsgBoxStyle = vbYesNoCancel
                    Dim Titl As String = "Сообщение"
                    Dim Response As MsgBoxResult

                    Response = MsgBox(Dd, MsgStyle + 32 + TopMostMsg, Titl)
                    ' Only a Yes answer continues; No or Cancel takes the empty branch, and the
                    ' method runs on to Lab.
                    If Response = vbNo Or Response = vbCancel Or Response = vbAbort Or Response = vbIgnore Then
                    Else
                        Try
                            ' Proposed file name for the per-support output. The filter lists DWG
                            ' first and any file second.
                            SaveFileDialog1.FileName = "Поопорная спецификация"
                            SaveFileDialog1.Filter = "(*.dwg)|*.dwg|All files (*.*)|*.*"
                            If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
                                ' The ".dwg" text is removed case-insensitively and then appended
                                ' once, so the check always looks for a .dwg file: "Plan" becomes
                                ' "Plan.dwg", and "Plan.DWG" also becomes "Plan.dwg". An existing
                                ' file is refused rather than overwritten.
                                If System.IO.File.Exists(Microsoft.VisualBasic.Strings.Replace(SaveFileDialog1.FileName, ".dwg", "", , , CompareMethod.Text) + ".dwg") Then
                                    MsgBox("Файл с таким именем уже существует!!!", vbCritical + vbSystemModal, "Ошибка")
                                Else
                                    Try
                                        ' StartForm runs on its own thread while the CAD work
                                        ' below blocks the UI thread. thread1 is a shared field,
                                        ' so the abort after saving and the one at Lab reach this
                                        ' same thread; a failure to start it is ignored.
                                        thread1 = New System.Threading.Thread(AddressOf StartForm)
                                        thread1.Start()
                                    Catch ex As Exception
                                    End Try

                                    ' Tries a running instance under Form1.progIDstr, then a
                                    ' running instance under a version-specific ProgID, and only
                                    ' then launches a new one. After a launch it reads the active
                                    ' document and waits five seconds before any further calls.
                                    If Form1.progIDstr = "AutoCAD.Application" Then
                                        Try
                                            Spec = Marshal.GetActiveObject(Form1.progIDstr)
                                        Catch ex11 As Exception
                                            Try
                                                Spec = Marshal.GetActiveObject("AutoCAD.Application.18.1")
                                            Catch ex14 As Exception
                                                Try
                                                    Dim AutoCADType As Type = Type.GetTypeFromProgID("AutoCAD.Application")
                                                    Spec = Activator.CreateInstance(AutoCADType, True)
                                                    ' This Doc value is replaced when the template is
                                                    ' opened below; the launch and the pause only make
                                                    ' sure the new instance exists before Documents is
                                                    ' used.
                                                    Doc = Spec.ActiveDocument
                                                    Threading.Thread.Sleep(5000)
                                                Catch ex17 As Exception
                                                    MsgBox("Не получется запустить AutoCAD!!!!!!", vbCritical + vbSystemModal, "Ошибка")
                                                    GoTo Lab
                                                End Try
                                            End Try
                                        End Try
                                    End If

                                    ' NanoCAD is attached to or launched under the same ProgID,
                                    ' with no pause and no Visible change after a launch.
                                    If Form1.progIDstr = "NanoCAD.Application" Then
                                        Try
                                            Spec = Marshal.GetActiveObject(Form1.progIDstr)
                                        Catch ex20 As Exception
                                            Try
                                                Dim AutoCADType As Type = Type.GetTypeFromProgID("NanoCAD.Application")
                                                Spec = Activator.CreateInstance(AutoCADType, True)
                                            Catch ex23 As Exception
                                                MsgBox("Не получется запустить NanoCAD!!!!!!", vbCritical + vbSystemModal, "Ошибка")
                                                GoTo Lab
                                            End Try
                                        End Try
                                    End If

                                    ' For BricsCAD, a newly launched instance is made visible
                                    ' after the five-second wait; an instance that is already
                                    ' running is used as found.
                                    If Form1.progIDstr = "BricscadApp.AcadApplication" Then
                                        Try
                                            Spec = Marshal.GetActiveObject(Form1.progIDstr)
                                        Catch ex32 As Exception
                                            Try
                                                Dim AutoCADType As Type = Type.GetTypeFromProgID("BricscadApp.AcadApplication")
                                                Spec = Activator.CreateInstance(AutoCADType, True)
                                                Doc = Spec.ActiveDocument
                                                Threading.Thread.Sleep(5000)
                                                Spec.Visible = True
                                            Catch ex35 As Exception
                                                MsgBox("Не получется запустить BricsCAD!!!!!!", vbCritical + vbSystemModal, "Ошибка")
                                                GoTo Lab
                                            End Try
                                        End Try
                                    End If

                                    ' Template lookup order: the folder held in put first, then
                                    ' the Файлы folder beside the executable. If Form1.progIDstr
                                    ' matched none of the three ProgIDs, Spec is still unassigned,
                                    ' so Open throws and the catch reports that the template
                                    ' cannot be opened.
                                    Try
                                        If System.IO.File.Exists(put + "Поопорная спецификация.dwg") Then
                                            ' The second argument of Documents.Open is ReadOnly,
                                            ' so the template file itself stays unchanged; the
                                            ' filled result is written to the chosen path by
                                            ' SaveAs.
                                            Doc = Spec.Documents.Open(put + "Поопорная спецификация.dwg", True)
                                        Else
                                            If System.IO.File.Exists(Application.StartupPath & "\Файлы\Поопорная спецификация.dwg") Then
                                                Doc = Spec.Documents.Open(Application.StartupPath & "\Файлы\Поопорная спецификация.dwg", True)
                                            Else
                                                MsgBox("ШАБЛОН отсутствуют!!!", vbCritical + vbSystemModal, "Ошибка")
                                                GoTo Lab
                                            End If
                                        End If
                                    Catch ex As Exception
                                        MsgBox("Программа не может ОТКРЫТЬ шаблон!!!", vbCritical + vbSystemModal, "Ошибка")
                                        GoTo Lab
                                    End Try

                                    Try
                                        Dim oTable = Nothing
                                        Dim drr = Nothing
                                        ' Scans model space for the first entity whose ObjectName
                                        ' is AcDbTable; only that table is filled, and Exit For
                                        ' ends the scan. If no table is found, oTable stays
                                        ' Nothing, the regenerate step below throws into its
                                        ' ignored catch, and the drawing is saved with the
                                        ' template table unfilled.
                                        Dim Entities = Doc.ModelSpace
                                        For i As Object = 0 To Entities.Count - 1
                                            drr = Entities.Item(i)
                                            If drr.ObjectName = "AcDbTable" Then
                                                oTable = Entities.Item(i)
                                                Try
                                                    ' Suppressing regeneration lets the many cell edits
                                                    ' below apply without rebuilding the table after
                                                    ' each one. It is switched back on, and the table
                                                    ' recomputed once, after filling ends; errors here
                                                    ' are ignored.
                                                    oTable.RegenerateTableSuppressed = True
                                                Catch ex As Exception

                                                End Try

                                                ' Row 0 is the header, so grid row ir maps to table
                                                ' row ir+1. Whenever ir+1 reaches the row count, one
                                                ' row of height 8 is inserted before the last row.
                                                ' Example: a 3-row template with a 4-row grid gains
                                                ' a row at ir=2 and another at ir=3, ending with
                                                ' rows 0 to 4.
                                                For ir = 0 To DataGridView130.Rows.Count - 1
                                                    If ir + 1 >= oTable.Rows Then
                                                        oTable.InsertRows(oTable.Rows - 1, 8, 1)
                                                    End If
                                                Next
                                                Try
                                                    ' Grid columns 13 and up are the extra columns;
                                                    ' ColumnCount-14 new columns of width 10 are
                                                    ' inserted before the last table column. With 16
                                                    ' grid columns, 2 are inserted, and grid columns 13
                                                    ' to 15 land in table columns 9 to 11. Any error
                                                    ' here is ignored, and filling continues with the
                                                    ' columns the table already has.
                                                    oTable.InsertColumns(oTable.Columns - 1, 10, DataGridView130.ColumnCount - 14)
                                                Catch ex As Exception

                                                End Try
                                                Try
                                                    ' Each extra grid column's header text goes into
                                                    ' header row 0 at table column c-4, so grid column
                                                    ' 13 lands in table column 9, just after table
                                                    ' column 8. The header is rotated there; an error
                                                    ' stops the remaining headers only.
                                                    For c = 13 To DataGridView130.ColumnCount - 1
                                                        oTable.SetText(0, c - 4, DataGridView130.Columns(c).HeaderText)
                                                        oTable.SetTextRotation(0, c - 4, 1)
                                                    Next
                                                Catch ex As Exception

                                                End Try

                                                ' Fixed column mapping: grid columns 0, 1 and 2 go
                                                ' to table columns 0, 1 and 2; grid column 9 goes to
                                                ' table column 3; and grid columns 3 to 7 go to
                                                ' table columns 4 to 8. Grid column 8 is not
                                                ' exported. Empty cells are skipped, leaving
                                                ' whatever the template cell holds.
                                                For iy = 0 To DataGridView130.Rows.Count - 1
                                                    If (DataGridView130(0, iy).Value <> Nothing) Then oTable.SetText(iy + 1, 0, DataGridView130(0, iy).Value)
                                                    If (DataGridView130(1, iy).Value <> Nothing) Then oTable.SetText(iy + 1, 1, DataGridView130(1, iy).Value)
                                                    ' A yellow background in grid column 1 selects
                                                    ' alignment code 5 for that table cell, and any
                                                    ' other colour selects code 4. The alignment is set
                                                    ' even when the cell value was empty.
                                                    If (DataGridView130(1, iy).Style.BackColor = Color.Yellow) Then
                                                        oTable.SetCellAlignment(iy + 1, 1, 5)
                                                    Else
                                                        oTable.SetCellAlignment(iy + 1, 1, 4)
                                                    End If
                                                    If (DataGridView130(2, iy).Value <> Nothing) Then oTable.SetText(iy + 1, 2, DataGridView130(2, iy).Value)
                                                    If (DataGridView130(9, iy).Value <> Nothing) Then oTable.SetText(iy + 1, 3, DataGridView130(9, iy).Value)
                                                    If (DataGridView130(3, iy).Value <> Nothing) Then oTable.SetText(iy + 1, 4, DataGridView130(3, iy).Value)
                                                    If (DataGridView130(4, iy).Value <> Nothing) Then oTable.SetText(iy + 1, 5, DataGridView130(4, iy).Value)
                                                    If (DataGridView130(5, iy).Value <> Nothing) Then oTable.SetText(iy + 1, 6, DataGridView130(5, iy).Value)
                                                    If (DataGridView130(6, iy).Value <> Nothing) Then oTable.SetText(iy + 1, 7, DataGridView130(6, iy).Value)
                                                    If (DataGridView130(7, iy).Value <> Nothing) Then oTable.SetText(iy + 1, 8, DataGridView130(7, iy).Value)


                                                    ' Uses the same c-4 offset as the headers. An error
                                                    ' stops only the remaining extra columns of this
                                                    ' row, and the next row is still written.
                                                    Try
                                                        For c = 13 To DataGridView130.ColumnCount - 1
                                                            If (DataGridView130(c, iy).Value <> Nothing) Then oTable.SetText(iy + 1, c - 4, DataGridView130(c, iy).Value)
                                                        Next
                                                    Catch ex As Exception

                                                    End Try

                                                Next

                                                Exit For
                                            End If
                                        Next
                                        ' Switches regeneration back on and rebuilds the table
                                        ' block once, so all edits show; errors, including the
                                        ' case where no table was found, are ignored.
                                        Try
                                            oTable.RegenerateTableSuppressed = False
                                            oTable.RecomputeTableBlock(True)

                                        Catch ex2 As Exception
                                        End Try
                                    Catch ex3 As Exception
                                        ' Errors while reading model space or writing the fixed
                                        ' columns end here, showing the exception text, and skip
                                        ' both the SHTAMPZapoln call and the save.
                                        MsgBox("Не удалось заполнить таблицу!!! " & ex3.Message, vbCritical + vbSystemModal, "Ошибка")
                                        GoTo Lab
                                    End Try

                                    Try
                                        ' Called with the filled document before saving; any
                                        ' failure is ignored, so the file is still saved.
                                        Form1.SHTAMPZapoln(Doc, 0)
                                    Catch ex3 As Exception
                                    End Try

                                    ' Saves under the name exactly as the dialog returned it.
                                    ' Nothing closes the document afterwards, so it stays open in
                                    ' the CAD application, as the closing message says. A failure
                                    ' here goes to the catch below.
                                    Doc.SaveAs(SaveFileDialog1.FileName)
                                    Try
                                        ' Aborts the StartForm thread once the file is written. It
                                        ' is aborted again at Lab, and errors from either abort
                                        ' are ignored.
                                        thread1.Abort()
                                    Catch ex3 As Exception
                                    End Try

                                    MsgBox("Спецификация СФОРМИРОВАНА и открыта!!!", vbInformation + vbSystemModal, "Сообщение")

                                End If
                            End If

                        Catch ex As Exception
                            ' Catches anything not handled inside, such as a failed SaveAs or a
                            ' failing dialog, and shows its message; the method then continues to
                            ' Lab.
                            MsgBox("Не удалось сформировать спецификацию!!! " & ex.Message, vbCritical + vbSystemModal, "Ошибка")
                        End Try

                    End If

                End If
            Else
                ' General-specification branch: the same confirm, dialog, launch, template and
                ' save sequence, fed from DataGridView13, with its own file and template names and
                ' no extra header columns.
                Dim Doc, Spec

                Doc = Nothing

                ' An empty general grid stops here, before any dialog is shown or any CAD process
                ' is touched.
                If DataGridView13.RowCount = 0 Then
                    MsgBox("Заполните общую СПЕЦИЦИФИКАЦИЮ!!!", vbCritical + vbSystemModal, "Ошибка")
                Else
                    Dim Dd As String
                    Dd = "Вы уверены, что хотите СОХРАНИТЬ спецификацию в формате DWG???"

                    Dim MsgStyle As MsgBoxStyle = vbYesNoCancel
                    Dim Titl As String = "Сообщение"
                    Dim Response As MsgBoxResult

                    Response = MsgBox(Dd, MsgStyle + 32 + TopMostMsg, Titl)
                    ' As in the per-support branch, only Yes continues.
                    If Response = vbNo Or Response = vbCancel Or Response = vbAbort Or Response = vbIgnore Then
                    Else
                        Try
                            ' The default output name and the template name below both differ from
                            ' the per-support branch, so the two exports cannot pick up each
                            ' other's template.
                            SaveFileDialog1.FileName = "Спецификация"
                            SaveFileDialog1.Filter = "(*.dwg)|*.dwg|All files (*.*)|*.*"
                            If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
                                If System.IO.File.Exists(Microsoft.VisualBasic.Strings.Replace(SaveFileDialog1.FileName, ".dwg", "", , , CompareMethod.Text) + ".dwg") Then
                                    MsgBox("Файл с таким именем уже существует!!!", vbCritical + vbSystemModal, "Ошибка")
                                Else
                                    Try
                                        thread1 = New System.Threading.Thread(AddressOf StartForm)
                                        ' Same shared thread1 as in the per-support branch,
                                        ' aborted after the save and at Lab.
                                        thread1.Start()
                                    Catch ex As Exception
                                    End Try

                                    ' Same attach-or-launch order as in the per-support branch:
                                    ' the configured ProgID, then the version-specific ProgID,
                                    ' then a new instance.
                                    If Form1.progIDstr = "AutoCAD.Application" Then
                                        Try
                                            Spec = Marshal.GetActiveObject(Form1.progIDstr)
                                        Catch ex11 As Exception
                                            Try
                                                Spec = Marshal.GetActiveObject("AutoCAD.Application.18.1")
                                            Catch ex14 As Exception
                                                Try
                                                    Dim AutoCADType As Type = Type.GetTypeFromProgID("AutoCAD.Application")
                                                    Spec = Activator.CreateInstance(AutoCADType, True)
                                                    Doc = Spec.ActiveDocument
                                                    Threading.Thread.Sleep(5000)
                                                Catch ex17 As Exception
                                                    MsgBox("Не получется запустить AutoCAD!!!!!!", vbCritical + vbSystemModal, "Ошибка")
                                                    GoTo Lab
                                                End Try
                                            End Try
                                        End Try
                                    End If

                                    If Form1.progIDstr = "NanoCAD.Application" Then
                                        Try
                                            Spec = Marshal.GetActiveObject(Form1.progIDstr)
                                        Catch ex20 As Exception
                                            Try
                                                Dim AutoCADType As Type = Type.GetTypeFromProgID("NanoCAD.Application")
                                                Spec = Activator.CreateInstance(AutoCADType, True)
                                            Catch ex23 As Exception
                                                MsgBox("Не получется запустить NanoCAD!!!!!!", vbCritical + vbSystemModal, "Ошибка")
                                                GoTo Lab
                                            End Try
                                        End Try
                                    End If

                                    ' A newly launched BricsCAD is made visible only after the
                                    ' five-second wait.
                                    If Form1.progIDstr = "BricscadApp.AcadApplication" Then
                                        Try
                                            Spec = Marshal.GetActiveObject(Form1.progIDstr)
                                        Catch ex32 As Exception
                                            Try
                                                Dim AutoCADType As Type = Type.GetTypeFromProgID("BricscadApp.AcadApplication")
                                                Spec = Activator.CreateInstance(AutoCADType, True)
                                                Doc = Spec.ActiveDocument
                                                Threading.Thread.Sleep(5000)
                                                Spec.Visible = True
                                            Catch ex35 As Exception
                                                MsgBox("Не получется запустить BricsCAD!!!!!!", vbCritical + vbSystemModal, "Ошибка")
                                                GoTo Lab
                                            End Try
                                        End Try
                                    End If

                                    Try
                                        ' The template is searched in put first, then in the Файлы
                                        ' folder beside the executable. It is opened read-only,
                                        ' and a missing template jumps to Lab after the message.
                                        If System.IO.File.Exists(put + "Спецификация.dwg") Then
                                            Doc = Spec.Documents.Open(put + "Спецификация.dwg", True)
                                        Else
                                            If System.IO.File.Exists(Application.StartupPath & "\Файлы\Спецификация.dwg") Then
                                                Doc = Spec.Documents.Open(Application.StartupPath & "\Файлы\Спецификация.dwg", True)
                                            Else
                                                MsgBox("ШАБЛОН отсутствуют!!!", vbCritical + vbSystemModal, "Ошибка")
                                                GoTo Lab
                                            End If
                                        End If
                                    Catch ex As Exception
                                        MsgBox("Программа не может ОТКРЫТЬ шаблон!!!", vbCritical + vbSystemModal, "Ошибка")
                                        GoTo Lab
                                    End Try

                                    Try
                                        Dim oTable = Nothing
                                        Dim drr = Nothing
                                        Dim Entities = Doc.ModelSpace
                                        ' As in the other branch, only the first AcDbTable found
                                        ' in model space is filled.
                                        For i = 0 To Entities.Count - 1
                                            drr = Entities.Item(i)
                                            If drr.ObjectName = "AcDbTable" Then
                                                oTable = Entities.Item(i)
                                                Try
                                                    oTable.RegenerateTableSuppressed = True
                                                Catch ex As Exception

                                                End Try

                                                ' Same growth rule: a grid of n rows needs table
                                                ' rows 1 to n after the header, so rows are inserted
                                                ' before the last one until that fits.
                                                For iyi = 0 To DataGridView13.Rows.Count - 1
                                                    If iyi + 1 >= oTable.Rows Then
                                                        oTable.InsertRows(oTable.Rows - 1, 8, 1)
                                                    End If
                                                Next

                                                ' Same column mapping as the per-support branch,
                                                ' except for grid columns 5 and 7 handled below. No
                                                ' columns are inserted here, so anything past grid
                                                ' column 9 is not exported, apart from column 13 in
                                                ' the case below.
                                                For iy = 0 To DataGridView13.Rows.Count - 1
                                                    If (DataGridView13(0, iy).Value <> Nothing) Then oTable.SetText(iy + 1, 0, DataGridView13(0, iy).Value)
                                                    If (DataGridView13(1, iy).Value <> Nothing) Then oTable.SetText(iy + 1, 1, DataGridView13(1, iy).Value)
                                                    If (DataGridView13(1, iy).Style.BackColor = Color.Yellow) Then
                                                        oTable.SetCellAlignment(iy + 1, 1, 5)
                                                    Else
                                                        oTable.SetCellAlignment(iy + 1, 1, 4)
                                                    End If
                                                    If (DataGridView13(2, iy).Value <> Nothing) Then oTable.SetText(iy + 1, 2, DataGridView13(2, iy).Value)
                                                    If (DataGridView13(9, iy).Value <> Nothing) Then oTable.SetText(iy + 1, 3, DataGridView13(9, iy).Value)
                                                    If (DataGridView13(3, iy).Value <> Nothing) Then oTable.SetText(iy + 1, 4, DataGridView13(3, iy).Value)
                                                    If (DataGridView13(4, iy).Value <> Nothing) Then oTable.SetText(iy + 1, 5, DataGridView13(4, iy).Value)
                                                    ' When the column 5 cell's tooltip contains
                                                    ' "резерв", the tooltip text is added on a new line
                                                    ' in the same table cell; otherwise only the value
                                                    ' is written.
                                                    If (DataGridView13(5, iy).Value <> Nothing) Then
                                                        If (DataGridView13(5, iy).ToolTipText.Contains("резерв")) Then
                                                            oTable.SetText(iy + 1, 6, DataGridView13(5, iy).Value + vbNewLine + DataGridView13(5, iy).ToolTipText)
                                                        Else
                                                            oTable.SetText(iy + 1, 6, DataGridView13(5, iy).Value)
                                                        End If
                                                    End If
                                                    If (DataGridView13(6, iy).Value <> Nothing) Then oTable.SetText(iy + 1, 7, DataGridView13(6, iy).Value)
                                                    ' Table column 8 is written only when grid column 7
                                                    ' has a value. If grid column 13 is visible, its
                                                    ' value is written there instead of column 7's.
                                                    If (DataGridView13(7, iy).Value <> Nothing) Then
                                                        If DataGridView13.Columns(13).Visible Then
                                                            oTable.SetText(iy + 1, 8, DataGridView13(13, iy).Value)
                                                        Else
                                                            oTable.SetText(iy + 1, 8, DataGridView13(7, iy).Value)
                                                        End If

                                                    End If
                                                Next

                                                Exit For
                                            End If
                                        Next
                                        ' Switches regeneration back on and rebuilds the table
                                        ' once; errors here are ignored, as in the other branch.
                                        Try
                                            oTable.RegenerateTableSuppressed = False
                                            oTable.RecomputeTableBlock(True)

                                        Catch ex2 As Exception
                                        End Try
                                    Catch ex3 As Exception
                                        MsgBox("Не удалось заполнить таблицу!!! " & ex3.Message, vbCritical + vbSystemModal, "Ошибка")
                                        GoTo Lab
                                    End Try

                                    Try
                                        ' Any failure here is ignored, so the save below still
                                        ' runs.
                                        Form1.SHTAMPZapoln(Doc, 0)
                                    Catch ex3 As Exception
                                    End Try

                                    ' Saves to the dialog's name as returned and leaves the
                                    ' document open in the CAD application.
                                    Doc.SaveAs(SaveFileDialog1.FileName)
                                    Try
                                        thread1.Abort()
                                    Catch ex3 As Exception
                                    End Try
                                    MsgBox("Спецификация СФОРМИРОВАНА и открыта!!!", vbInformation + vbSystemModal, "Сообщение")

                                End If
                            End If

                        Catch ex As Exception
                            MsgBox("Не удалось сформировать спецификацию!!! " & ex.Message, vbCritical + vbSystemModal, "Ошибка")
                        End Try

                    End If

                End If

            End If


        Catch ex As Exception

        End Try
' Every path ends here: the GoTo jumps after errors, No or Cancel answers, empty grids, existing
' files and successful saves. Any error from aborting thread1 is ignored.
Lab:
        Try
            thread1.Abort()
        Catch ex3 As Exception
        End Try
    End Sub

End Class

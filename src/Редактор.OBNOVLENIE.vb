' Refreshes one row of the editor grid from the block that row points at in the drawing open in a
' running AutoCAD, NanoCAD or BricsCAD instance. The method checks that the grid is loaded,
' attaches to the CAD application named by progIDstr, and confirms the CAD is idle and the
' document can still be activated. After the user confirms, it reads the drawing's scale and
' coefficient properties into Form1, and reads the block's attributes, dynamic properties and
' stored data into the row's columns. It uses one layout for the "Блок_ЛЭП_ПРО_Опора2023" block
' and another for the "Блок_Опора_Нилед" block. It then rebuilds the line-type flag columns and
' calls PROVERCA. The shared fields koff, NOVIYBlock, AcadApp, Activdoc and Form1.MASHTAB are set
' or read along the way.
Imports System.Runtime.InteropServices
Imports System.Text.RegularExpressions
Partial Public Class Редактор
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Updates grid row i only. Although i is passed ByRef, the method never assigns it; all writes
    ''' go through the copy j. A row whose block handle can no longer be resolved is removed from
    ''' the grid, and a toast reports either the update or the removal.
    ''' </summary>
    Public Sub OBNOVLENIE(ByRef i As Integer)
        ' koff is 1 while the method runs and is set back to 0 at label kon, which every GoTo kon
        ' and the normal path reach.
        koff = 1
        Dim kyku As Integer = 0
        ' shet counts failed handle lookups; the toast chosen at the end depends only on whether
        ' it is still zero.
        Dim shet As Integer = 0
        Dim kluch As String = ""
        Dim j As Integer = i
        ' massf receives the block insertion point and massf2 the computed far end point. Both
        ' have their Z forced to 0 before use.
        Dim massf(2) As Double
        Dim massf2(2) As Double
        ' With no rows there is nothing to refresh, so the method ends before touching the CAD
        ' application.
        If DataGridView1.Rows.Count = 0 Then
            MsgBox("Файл НЕ ЗАГРУЖЕН!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
            GoTo kon
        End If
        ' GetActiveObject attaches to an already running instance, and a failure there is reported
        ' as "not running". The busy check that follows swallows its own exceptions, so an error
        ' in the state query does not stop the update; only an explicit non-quiescent state does.
        If progIDstr = "AutoCAD.Application" Then
            Try
                AcadApp = Marshal.GetActiveObject(progIDstr)
                AcadApp.Visible = True
            Catch
                MsgBox("Не запущен AutoCAD!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                GoTo kon
            End Try
            Try
                If AcadApp.GetAcadState().IsQuiescent = False Then
                    MsgBox("AutoCAD занят!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                    GoTo kon
                End If
            Catch ex As Exception
            End Try
        End If

        ' NanoCAD's idle state is read with GetState instead of GetAcadState, and unlike AutoCAD
        ' the application window is not made visible.
        If progIDstr = "NanoCAD.Application" Then
            Try
                AcadApp = Marshal.GetActiveObject(progIDstr)
            Catch
                MsgBox("Не запущен NanoCAD!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                GoTo kon
            End Try
            Try
                If AcadApp.GetState().IsQuiescent = False Then
                    MsgBox("NanoCAD занят!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                    GoTo kon
                End If
            Catch ex As Exception
            End Try
        End If

        ' BricsCAD is queried through the same GetAcadState call used for AutoCAD.
        If progIDstr = "BricscadApp.AcadApplication" Then
            Try
                AcadApp = Marshal.GetActiveObject(progIDstr)
            Catch
                MsgBox("Не запущен BricsCAD!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                GoTo kon
            End Try
            Try
                If AcadApp.GetAcadState().IsQuiescent = False Then
                    MsgBox("BricsCAD занят!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                    GoTo kon
                End If
            Catch ex As Exception
            End Try
        End If
        ' Activate fails when the drawing bound to Activdoc has been closed. The file name in the
        ' message is taken from the form caption with its fixed prefix removed.
        Try
            Activdoc.Activate()
        Catch ex As Exception
            MsgBox("Файл: " & Text.Replace("Редактор трассы для файла: ", "") & " - ЗАКРЫТ!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
            GoTo kon
        End Try

        Dim mes As String = "Вы уверены, что хотите ОБНОВИТЬ опору??"
        Dim buttons As MsgBoxStyle = MsgBoxStyle.YesNoCancel
        Dim title As String = "Сообщение"
        ' TopMostMsg is added to the style so that the question is not hidden behind the CAD
        ' window.
        Dim response As MsgBoxResult = MsgBox(mes, buttons + MsgBoxStyle.Question + TopMostMsg, title)

        ' MsgBox with YesNoCancel returns Cancel when the dialog is closed, so only Yes lets the
        ' update continue.
        If response = MsgBoxResult.No Or response = MsgBoxResult.Cancel Or response = MsgBoxResult.Abort Or response = MsgBoxResult.Ignore Then
            GoTo kon
        End If
        ' Form1.MASHMOZHNO is held at 1 while the drawing's scale and coefficient are pushed into
        ' Form1's controls, and is reset to 0 afterwards.
        Form1.MASHMOZHNO = 1
        Try
            Dim mashtabtxt As String = ""
            ' If reading the "Масштаб_ЛЭП_ПРО" custom property throws, the Catch creates that
            ' property from ComboBox14's current text. A drawing without it therefore gets one on
            ' its first update.
            Activdoc.SummaryInfo.GetCustomByKey("Масштаб_ЛЭП_ПРО", mashtabtxt)
            Form1.ComboBox14.Text = mashtabtxt
            ' Assigning the text selects the matching list item, and its index picks the scale
            ' divisor: 0→10, 1→5, 2→2, 3→1, 4→0.5, 5→0.2. Text that matches no item gives index
            ' -1, which leaves Form1.MASHTAB at its previous value.
            If Form1.ComboBox14.SelectedIndex = 0 Then
                Form1.MASHTAB = 10
            End If
            If Form1.ComboBox14.SelectedIndex = 1 Then
                Form1.MASHTAB = 5
            End If
            If Form1.ComboBox14.SelectedIndex = 2 Then
                Form1.MASHTAB = 2
            End If
            If Form1.ComboBox14.SelectedIndex = 3 Then
                Form1.MASHTAB = 1
            End If
            If Form1.ComboBox14.SelectedIndex = 4 Then
                Form1.MASHTAB = 0.5
            End If
            If Form1.ComboBox14.SelectedIndex = 5 Then
                Form1.MASHTAB = 0.2
            End If
        Catch ex As Exception
            Activdoc.SummaryInfo.AddCustomInfo("Масштаб_ЛЭП_ПРО", Form1.ComboBox14.Text)
        End Try
        Try
            Dim koefTXT As String = ""
            Activdoc.SummaryInfo.GetCustomByKey("Коэффициент_ЛЭП_ПРО", koefTXT)
            ' The coefficient is stored in the drawing with a dot and shown in TextBox16 with a
            ' comma. The Catch converts in the opposite direction when it creates the property.
            Form1.TextBox16.Text = koefTXT.Replace(".", ",")
        Catch ex As Exception
            Activdoc.SummaryInfo.AddCustomInfo("Коэффициент_ЛЭП_ПРО", Form1.TextBox16.Text.Replace(",", "."))
        End Try
        Form1.MASHMOZHNO = 0
        ' Any exception not handled by an inner Try lands in the empty Catch at the end. The
        ' method then goes straight to kon, without removing the row and without a toast.
        Try
            Dim Block As Object = Nothing
            ' Only a checked, visible row is refreshed. Otherwise control falls through to
            ' proverka2 with shet still 0, so the "updated" toast is still shown.
            If DataGridView1(1, i).Value = True And DataGridView1.Rows(i).Visible = True Then
                ToolStripProgressBar1.PerformStep()
                Dim varAttribute As Object
                Dim DynProps As Object
                Try
                    ' Making column 3 current scrolls the grid to the row being refreshed. Its
                    ' background is reset to white in case an earlier state colored it.
                    DataGridView1.CurrentCell = DataGridView1(3, i)
                    DataGridView1(3, i).Style.BackColor = Color.White
                Catch ex As Exception
                End Try
                Try
                    If progIDstr = "AutoCAD.Application" Then
                        Try
                            ' The idle state is checked again just before the drawing is accessed,
                            ' because the CAD may have become busy while the confirmation dialog
                            ' was open.
                            If AcadApp.GetAcadState().IsQuiescent = False Then
                                MsgBox("AutoCAD занят!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                                GoTo kon
                            End If
                        Catch ex As Exception
                        End Try
                    End If

                    If progIDstr = "NanoCAD.Application" Then
                        Try

                            If AcadApp.GetState().IsQuiescent = False Then
                                MsgBox("NanoCAD занят!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                                GoTo kon
                            End If
                        Catch ex As Exception
                        End Try
                    End If

                    If progIDstr = "BricscadApp.AcadApplication" Then
                        Try
                            If AcadApp.GetAcadState().IsQuiescent = False Then
                                MsgBox("BricsCAD занят!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                                GoTo kon
                            End If
                        Catch ex As Exception
                        End Try
                    End If
                    ' Column 0 holds the block handle. If it cannot be resolved, the cell is
                    ' painted black and shet is incremented. The black color is the marker that
                    ' proverka2 uses to delete the row.
                    Block = Activdoc.HandleToObject(DataGridView1(0, i).Value)
                Catch ex As Exception
                    DataGridView1(0, i).Style.BackColor = Color.Black
                    shet = shet + 1
                    GoTo proverka2
                End Try

                ' Attributes and dynamic properties are read before the block name is known. An
                ' exception here is caught only by the outer handler, which ends the method
                ' silently.
                varAttribute = Block.GetAttributes()
                DynProps = Block.GetDynamicBlockProperties()

                ' Any exception while reading either block type jumps to the end of this Try, past
                ' the line flags and PROVERCA. An error message is shown and the method ends.
                Try

                    ' EffectiveName gives the dynamic block's definition name. Blocks with any
                    ' other name leave the data columns untouched, but the flag columns and
                    ' PROVERCA below still run for the row.
                    Dim imablok As String = Block.EffectiveName
                    If imablok = "Блок_ЛЭП_ПРО_Опора2023" Then
                        'Если блок "Опоры с отходящими линиями 2023"
                        Dim appName As Object = Nothing
                        Dim data As Object = Nothing

                        ' The 2023 block keeps its data in an XRecord under the extension
                        ' dictionary entry with this key. The first element of the record's data
                        ' array is an XML document held as text.
                        Dim xDictBlock = Block.GetExtensionDictionary
                        Dim xDictData = xDictBlock.GetObject("{90CE424B-0E50-454d-80D1-103A3D746B08}")
                        xDictData.GetXRecordData(appName, data)
                        Dim object1 As Object() = TryCast(data, Object())

                        Dim xdocString As Object = object1(0)

                        '' Распаковываем xml обратно и находим в нём то, что нужно
                        Dim xDoc As XDocument = XDocument.Parse(CStr(xdocString))
                        ' The Property elements under Instance/Dimensions are addressed by
                        ' position, so each index below depends on the order in which the block
                        ' writes them.
                        Dim xInstanceNode = xDoc.Element("Instance")
                        Dim категории = xInstanceNode.Elements("Dimensions")
                        Dim атрибуты = категории.Elements("Property")
                        ' Column 0, which the handle lookup reads on the next update, is rewritten
                        ' from property 8.
                        DataGridView1(0, j).Value = атрибуты(8).Attribute("Value").Value
                        DataGridView1(1, j).Value = True
                        ''помещаем имя динамического блока в невидимую таблицу
                        DataGridView1(0, j).Tag = imablok

                        ' The designation is properties 0 and 1 joined. It is then split into a
                        ' text part (column 2) and a numeric part (column 3).
                        Dim peremna As String = атрибуты(0).Attribute("Value").Value & атрибуты(1).Attribute("Value").Value


                        ' Each match is a run of digits, collected left to right, so "Оп.12/3"
                        ' yields "12" and "3".
                        Dim chislapoz As IEnumerable(Of Object) = From M As Object In Regex.Matches(peremna, "[0-9]+(\[0-9]+)?").Cast(Of Object)()
                        Dim chislaArrayP() As String = (From M As Match In chislapoz Select M.Groups(0).Value).ToArray
                        ' With one number, the number is cut out for column 2 ("12а" → "а" and
                        ' "12"). With none, all the text goes to column 2 and column 3 keeps its
                        ' old value. With several, the text before the first number goes to column
                        ' 2 and the remainder to column 3 ("Оп.12/3" → "Оп." and "12/3"). When the
                        ' text starts with a digit, column 2 is empty.
                        If chislaArrayP.Length = 1 Then
                            DataGridView1(2, j).Value = peremna.Replace(chislaArrayP(0), "")
                            DataGridView1(3, j).Value = chislaArrayP(0)
                        Else
                            If chislaArrayP.Length = 0 Then

                                DataGridView1(2, j).Value = peremna
                            Else
                                If peremna.IndexOf(chislaArrayP(0)) <> 0 Then
                                    DataGridView1(2, j).Value = peremna.Substring(0, peremna.IndexOf(chislaArrayP(0)))
                                    DataGridView1(3, j).Value = peremna.Replace(peremna.Substring(0, peremna.IndexOf(chislaArrayP(0))), "")

                                Else

                                    DataGridView1(2, j).Value = ""
                                    DataGridView1(3, j).Value = peremna
                                End If
                            End If
                        End If
                        ' This fixed value of property 32 replaces the prefix parsed above with a
                        ' fixed one.
                        If атрибуты(32).Attribute("Value").Value = "Абонентское ответвление" Then
                            DataGridView1(2, j).Value = "Отв. №"
                        End If
                        ' Each "На трассе: " tooltip records the value as read from the drawing,
                        ' so it stays visible after the user edits the cell.
                        DataGridView1(2, j).ToolTipText = "На трассе: " & DataGridView1(2, j).Value
                        DataGridView1(3, j).ToolTipText = "На трассе: " & DataGridView1(3, j).Value
                        DataGridView1(10, j).Value = атрибуты(2).Attribute("Value").Value
                        DataGridView1(10, j).ToolTipText = "На трассе: " & атрибуты(2).Attribute("Value").Value
                        DataGridView1(4, j).Value = атрибуты(10).Attribute("Value").Value
                        DataGridView1(4, j).ToolTipText = "На трассе: " & DataGridView1(4, j).Value
                        DataGridView1(5, j).Value = Block.Layer
                        DataGridView1(5, j).ToolTipText = "На трассе: " & DataGridView1(5, j).Value
                        DataGridView1(6, j).Value = атрибуты(26).Attribute("Value").Value
                        DataGridView1(7, j).Value = атрибуты(6).Attribute("Value").Value
                        DataGridView1(7, j).ToolTipText = "На трассе: " & DataGridView1(7, j).Value
                        DataGridView1(8, j).Value = атрибуты(3).Attribute("Value").Value
                        DataGridView1(8, j).ToolTipText = "На трассе: " & DataGridView1(8, j).Value
                        Dim kluch2 As String = ""
                        Try
                            ' kluch2 starts empty and any exception from OBRVINnov is swallowed,
                            ' so a failed call leaves column 9 empty.
                            Form1.OBRVINnov(атрибуты(4).Attribute("Value").Value, атрибуты(3).Attribute("Value").Value, kluch2)
                        Catch ex As Exception
                        End Try
                        DataGridView1(9, j).Value = kluch2
                        DataGridView1(9, j).ToolTipText = "На трассе: " & DataGridView1(9, j).Value
                        massf = Block.Insertionpoint
                        ' The dynamic properties are read again here. Properties 61 and 62 are
                        ' added to the insertion point as an X/Y offset: insertion (100; 50) with
                        ' offsets 30 and 40 gives the end point (130; 90).
                        DynProps = Block.GetDynamicBlockProperties()


                        massf(2) = 0
                        massf2(0) = DynProps(61).value + massf(0)
                        massf2(1) = DynProps(62).value + massf(1)
                        massf2(2) = 0
                        ' Both points are shown as "x; y" with four decimals, formatted in the
                        ' current culture.
                        DataGridView1(11, j).Value = Format(massf(0), "0.0000") & "; " & Format(massf(1), "0.0000")
                        DataGridView1(11, j).ToolTipText = "На трассе: " & Format(massf(0), "0.0000") & "; " & Format(massf(1), "0.0000")
                        DataGridView1(12, j).Value = Format(massf2(0), "0.0000") & "; " & Format(massf2(1), "0.0000")
                        DataGridView1(12, j).ToolTipText = "На трассе: " & Format(massf2(0), "0.0000") & "; " & Format(massf2(1), "0.0000")
                        DataGridView1(13, j).Value = атрибуты(24).Attribute("Value").Value
                        DataGridView1(13, j).ToolTipText = "На трассе: " & DataGridView1(13, j).Value
                        DataGridView1(14, j).Value = атрибуты(38).Attribute("Value").Value
                        DataGridView1(14, j).ToolTipText = "На трассе: " & DataGridView1(14, j).Value
                        DataGridView1(15, j).Value = атрибуты(39).Attribute("Value").Value
                        DataGridView1(15, j).ToolTipText = "На трассе: " & DataGridView1(15, j).Value

                        ' The distance equals the length of the 61/62 offset: for offsets 30 and
                        ' 40 it is 50.
                        Dim rasstoyanie As Double = Math.Sqrt(((massf2(0) - massf(0)) * (massf2(0) - massf(0))) + ((massf2(1) - massf(1)) * (massf2(1) - massf(1))))
                        Try
                            ' A non-empty property 20 other than "-1" overrides column 16 and is
                            ' shown bold at 14 pt. Otherwise the distance divided by MASHTAB is
                            ' used, so 50 at a scale of 5 gives "10.0". When column 6 contains
                            ' "(только опора)", the fallback is "0" instead. The Contains check is
                            ' case-sensitive.
                            If DataGridView1(6, j).Value.ToString.Contains("(только опора)") = False Then

                                If атрибуты(20).Attribute("Value").Value <> "" And атрибуты(20).Attribute("Value").Value <> "-1" Then
                                    DataGridView1(16, j).Value = атрибуты(20).Attribute("Value").Value
                                    DataGridView1(16, j).Style.Font = New Font("Times New Roman", 14, FontStyle.Bold)
                                Else

                                    DataGridView1(16, j).Value = Format(rasstoyanie / Form1.MASHTAB, "0.0")
                                    DataGridView1(16, j).Style.Font = New Font("Times New Roman", 12, FontStyle.Regular)


                                End If
                            Else
                                If атрибуты(20).Attribute("Value").Value <> "" And атрибуты(20).Attribute("Value").Value <> "-1" Then
                                    DataGridView1(16, j).Value = атрибуты(20).Attribute("Value").Value
                                    DataGridView1(16, j).Style.Font = New Font("Times New Roman", 14, FontStyle.Bold)
                                Else

                                    DataGridView1(16, j).Value = "0"
                                    DataGridView1(16, j).Style.Font = New Font("Times New Roman", 12, FontStyle.Regular)


                                End If
                            End If
                        Catch ex As Exception

                        End Try
                        ' If an exception interrupts the block above, column 16 keeps its previous
                        ' value and the tooltip reflects that value.
                        DataGridView1(16, j).ToolTipText = "На трассе: " & DataGridView1(16, j).Value

                        DataGridView1(17, j).ToolTipText = "Открыть!!!"

                        ' The Tag values carry extra block properties alongside the visible cells.
                        ' Columns 11 and 12 share property 19, and columns 13 and 14 share
                        ' property 18.
                        DataGridView1(11, j).Tag = атрибуты(19).Attribute("Value").Value
                        DataGridView1(12, j).Tag = атрибуты(19).Attribute("Value").Value
                        DataGridView1(13, j).Tag = атрибуты(18).Attribute("Value").Value
                        DataGridView1(14, j).Tag = атрибуты(18).Attribute("Value").Value
                        DataGridView1(15, j).Tag = атрибуты(12).Attribute("Value").Value
                        DataGridView1(16, j).Tag = атрибуты(13).Attribute("Value").Value
                        ' Columns 18/20, 19/22 and 21/23 receive identical values.
                        DataGridView1(18, j).Value = атрибуты(7).Attribute("Value").Value
                        DataGridView1(20, j).Value = атрибуты(7).Attribute("Value").Value
                        DataGridView1(19, j).Value = атрибуты(40).Attribute("Value").Value
                        DataGridView1(22, j).Value = атрибуты(40).Attribute("Value").Value
                        DataGridView1(19, j).Tag = атрибуты(17).Attribute("Value").Value
                        DataGridView1(22, j).Tag = атрибуты(17).Attribute("Value").Value
                        DataGridView1(21, j).Value = атрибуты(16).Attribute("Value").Value
                        DataGridView1(23, j).Value = атрибуты(16).Attribute("Value").Value
                        DataGridView1(24, j).Value = атрибуты(37).Attribute("Value").Value
                        DataGridView1(25, j).Value = атрибуты(32).Attribute("Value").Value
                        ' Column 29 copies the end-point text of column 12, and column 28 is reset
                        ' to "0".
                        DataGridView1(28, j).Value = "0"
                        DataGridView1(29, j).Value = DataGridView1(12, j).Value
                        ' Column 39 is also one of the flag columns that the block below resets to
                        ' False.
                        DataGridView1(39, j).Value = DataGridView1(25, j).Value
                    End If
                    If imablok = "Блок_Опора_Нилед" Then
                        ' The layout is this block's own: 60 or more dynamic properties means
                        ' the newer layout.
                        If DynProps.Length >= 60 Then
                            NOVIYBlock = 1
                        Else
                            NOVIYBlock = 0
                        End If
                        ' Dynamic property 23 supplies the text for both column 6 and column 25 of
                        ' this block type.
                        Dim provnap As String = DynProps(23).value
                        ' shkala keeps the raw attribute text for column 10, while kluch is
                        ' cleaned into the designation.
                        kluch = varAttribute(1).TextString
                        Dim shkala As String = kluch
                        Try
                            ' Each "\W" code is cut from its start up to the next ";" in the
                            ' text, or the next "}" if there is no ";". For example, "\W0.8;Оп.5"
                            ' becomes "Оп.5".
                            Do While kluch.Contains("\W")
                                Dim index1 As Integer = kluch.IndexOf("\W")
                                Dim index2 As Integer
                                If kluch.IndexOf(";", index1) >= 0 Then
                                    index2 = kluch.IndexOf(";", index1)
                                Else
                                    index2 = kluch.IndexOf("}", index1)
                                End If

                                If index2 < 0 Then Exit Do
                                kluch = kluch.Remove(index1, index2 - index1 + 1)
                            Loop
                        Catch ex As Exception
                        End Try
                        ' This writes back to the drawing: the attribute in the block loses its
                        ' "%%U" codes, not just the copy held in kluch.
                        If kluch.Contains("%%U") = True Then
                            varAttribute(1).TextString = varAttribute(1).TextString.ToString.Replace("%%U", "")
                        End If
                        kluch = kluch.Replace("%%U", "")
                        ' Only the text before the first "\P" is kept, and then "{\L" and "}" are
                        ' removed, so "{\LОп.5}\P0.4" becomes "Оп.5".
                        If kluch.Contains("\P") = True Then
                            kluch = kluch.Remove(kluch.IndexOf("\P"), kluch.Length - kluch.IndexOf("\P")).Replace("{\L", "").Replace("}", "")
                        End If
                        Dim peremna As String = kluch
                        ' The designation is split into columns 2 and 3 by the same rules as in
                        ' the 2023 branch.
                        Dim chislapoz As IEnumerable(Of Object) = From M As Object In Regex.Matches(peremna, "[0-9]+(\[0-9]+)?").Cast(Of Object)()
                        Dim chislaArray() As String = (From M As Match In chislapoz Select M.Groups(0).Value).ToArray

                        ' Here column 0 gets the block's own handle.
                        DataGridView1(0, j).Value = Block.Handle()
                        DataGridView1(1, j).Value = True
                        DataGridView1(0, j).Tag = imablok
                        If chislaArray.Length = 1 Then
                            DataGridView1(2, j).Value = peremna.Replace(chislaArray(0), "")
                            DataGridView1(3, j).Value = chislaArray(0)
                        Else
                            If chislaArray.Length = 0 Then

                                DataGridView1(2, j).Value = peremna
                            Else
                                If peremna.IndexOf(chislaArray(0)) <> 0 Then
                                    DataGridView1(2, j).Value = peremna.Substring(0, peremna.IndexOf(chislaArray(0)))
                                    DataGridView1(3, j).Value = peremna.Replace(peremna.Substring(0, peremna.IndexOf(chislaArray(0))), "")

                                Else

                                    DataGridView1(2, j).Value = ""
                                    DataGridView1(3, j).Value = peremna
                                End If
                            End If
                        End If
                        DataGridView1(2, j).ToolTipText = "На трассе: " & DataGridView1(2, j).Value
                        DataGridView1(3, j).ToolTipText = "На трассе: " & DataGridView1(3, j).Value
                        DataGridView1(4, j).Value = varAttribute(4).TextString
                        DataGridView1(4, j).ToolTipText = "На трассе: " & DataGridView1(4, j).Value
                        DataGridView1(5, j).Value = Block.Layer
                        DataGridView1(5, j).ToolTipText = "На трассе: " & Block.Layer
                        DataGridView1(6, j).Value = provnap
                        DataGridView1(7, j).Value = varAttribute(6).TextString
                        DataGridView1(7, j).ToolTipText = "На трассе: " & DataGridView1(7, j).Value
                        DataGridView1(8, j).Value = varAttribute(2).TextString
                        DataGridView1(8, j).ToolTipText = "На трассе: " & DataGridView1(8, j).Value
                        Dim kluch2 As String = ""
                        Try
                            Form1.OBRVINnov(varAttribute(0).TextString, varAttribute(2).TextString, kluch2)
                        Catch ex As Exception
                        End Try
                        DataGridView1(9, j).Value = kluch2
                        DataGridView1(9, j).ToolTipText = "На трассе: " & kluch2
                        ' Column 10 is whatever follows the first "\P" in the raw text, so
                        ' "{\LОп.5}\P0.4" gives "0.4". Without "\P", column 10 is empty.
                        If shkala.Contains("\P") = True Then
                            DataGridView1(10, j).Value = shkala.Remove(0, shkala.IndexOf("\P") + 2)
                            DataGridView1(10, j).ToolTipText = "На трассе: " & shkala.Remove(0, shkala.IndexOf("\P") + 2)
                        Else
                            DataGridView1(10, j).Value = ""
                            DataGridView1(10, j).ToolTipText = "На трассе: "
                        End If
                        massf = Block.InsertionPoint
                        massf(2) = 0
                        ' The end point is polar: property 0 is a length and property 1 an angle
                        ' in radians. Insertion (100; 50) with length 20 and angle 0 gives (120;
                        ' 50).
                        massf2(0) = massf(0) + DynProps(0).value * Math.Cos(DynProps(1).value)
                        massf2(1) = massf(1) + DynProps(0).value * Math.Sin(DynProps(1).value)
                        massf2(2) = 0
                        DataGridView1(11, j).Value = Format(massf(0), "0.0000") & "; " & Format(massf(1), "0.0000")
                        DataGridView1(11, j).ToolTipText = "На трассе: " & Format(massf(0), "0.0000") & "; " & Format(massf(1), "0.0000")
                        DataGridView1(12, j).Value = Format(massf2(0), "0.0000") & "; " & Format(massf2(1), "0.0000")
                        DataGridView1(12, j).ToolTipText = "На трассе: " & Format(massf2(0), "0.0000") & "; " & Format(massf2(1), "0.0000")
                        DataGridView1(13, j).Value = varAttribute(3).TextString
                        DataGridView1(13, j).ToolTipText = "На трассе: " & DataGridView1(13, j).Value
                        Try


                            ' Properties 15 and 13 are scaled by 1000 and divided by MASHTAB. A
                            ' result whose product with MASHTAB is below 300 becomes "0", meaning
                            ' a property value under 0.3. For example, 0.5 at scale 5 gives "100",
                            ' while 0.2 gives 40, and 40×5=200 < 300, so "0".
                            DataGridView1(14, j).Value = CStr(DynProps(15).value * 1000 / Form1.MASHTAB)
                            If CDbl(DataGridView1(14, j).Value) * Form1.MASHTAB < 300 Then
                                DataGridView1(14, j).Value = "0"
                            End If
                            DataGridView1(15, j).Value = CStr(DynProps(13).value * 1000 / Form1.MASHTAB)
                            If CDbl(DataGridView1(15, j).Value) * Form1.MASHTAB < 300 Then
                                DataGridView1(15, j).Value = "0"
                            End If
                            ' For the newer layout, when property 52 plus 0.1 reaches twice
                            ' property 15, column 14 is taken from property 52. If property 54 is
                            ' short of that mark and column 15 is "0", the value from property 15
                            ' is kept instead. With 15=0.5, 52=1.0 and 54=0.2, a zero column 15
                            ' keeps 0.5; otherwise 1.0 is used.
                            If NOVIYBlock = 1 Then
                                If DataGridView1(14, j).Value <> "0" Then
                                    If DynProps(52).value + 0.1 >= 2 * DynProps(15).value Then
                                        If DynProps(54).value + 0.1 >= 2 * DynProps(15).value Then
                                            DataGridView1(14, j).Value = CStr(DynProps(52).value * 1000 / Form1.MASHTAB)
                                        ElseIf DataGridView1(15, j).Value = "0" Then
                                            DataGridView1(14, j).Value = CStr(DynProps(15).value * 1000 / Form1.MASHTAB)
                                        Else
                                            DataGridView1(14, j).Value = CStr(DynProps(52).value * 1000 / Form1.MASHTAB)
                                        End If
                                    End If
                                End If
                            End If
                        Catch ex As Exception
                        End Try
                        DataGridView1(14, j).ToolTipText = "На трассе: " & DataGridView1(14, j).Value
                        DataGridView1(15, j).ToolTipText = "На трассе: " & DataGridView1(15, j).Value
                        Try
                            Dim znachenie As String = ""
                            Try
                                Dim data As Object = Nothing
                                Dim appName As Object = Nothing
                                ' Element 4 of the "KVL_proekt" XData plays the role of property
                                ' 20 in the 2023 block. "-1", an empty value or missing XData
                                ' leave znachenie empty.
                                Block.GetXData("KVL_proekt", appName, data)
                                If data(4) = "-1" Or data(4) = "" Then
                                Else
                                    znachenie = data(4)
                                End If

                            Catch ex As Exception
                            End Try
                            ' The logic matches the 2023 branch, but the fallback length is
                            ' dynamic property 0 divided by MASHTAB, and the check is for "Только
                            ' опора" in the property 23 text.
                            If provnap.Contains("Только опора") = False Then


                                If znachenie <> "" And znachenie <> "-1" Then
                                    DataGridView1(16, j).Value = znachenie
                                    DataGridView1(16, j).Style.Font = New Font("Times New Roman", 14, FontStyle.Bold)
                                Else

                                    DataGridView1(16, j).Value = Format(CDbl(DynProps(0).value) / Form1.MASHTAB, "0.0")
                                    DataGridView1(16, j).Style.Font = New Font("Times New Roman", 12, FontStyle.Regular)


                                End If
                            Else
                                If znachenie <> "" And znachenie <> "-1" Then
                                    DataGridView1(16, j).Value = znachenie
                                    DataGridView1(16, j).Style.Font = New Font("Times New Roman", 14, FontStyle.Bold)
                                Else

                                    DataGridView1(16, j).Value = "0"
                                    DataGridView1(16, j).Style.Font = New Font("Times New Roman", 12, FontStyle.Regular)

                                End If
                            End If

                        Catch ex As Exception
                        End Try
                        DataGridView1(16, j).ToolTipText = "На трассе: " & DataGridView1(16, j).Value
                        DataGridView1(17, j).ToolTipText = "Открыть!!!"
                        DataGridView1(24, j).Value = varAttribute(11).TextString
                        DataGridView1(25, j).Value = provnap

                        ' Tags come from attributes 17 and 16, each shared by a pair of columns as
                        ' in the 2023 branch.
                        DataGridView1(11, j).Tag = varAttribute(17).TextString
                        DataGridView1(12, j).Tag = DataGridView1(11, j).Tag
                        DataGridView1(13, j).Tag = varAttribute(16).TextString
                        DataGridView1(14, j).Tag = DataGridView1(13, j).Tag
                        ' Only the newer layout has attributes 18 and 19. The older layout, or a
                        ' missing attribute, gives "0" tags.
                        Try
                            If NOVIYBlock = 1 Then
                                DataGridView1(15, j).Tag = varAttribute(18).TextString
                                DataGridView1(16, j).Tag = varAttribute(19).TextString
                            Else
                                DataGridView1(15, j).Tag = "0"
                                DataGridView1(16, j).Tag = "0"
                            End If
                        Catch ex As Exception
                            DataGridView1(15, j).Tag = "0"
                            DataGridView1(16, j).Tag = "0"
                        End Try

                        DataGridView1(18, j).Value = varAttribute(7).TextString
                        DataGridView1(20, j).Value = DataGridView1(18, j).Value
                        DataGridView1(19, j).Value = varAttribute(8).TextString
                        DataGridView1(22, j).Value = DataGridView1(19, j).Value
                        DataGridView1(19, j).Tag = varAttribute(13).TextString
                        DataGridView1(22, j).Tag = DataGridView1(19, j).Tag

                        ' An empty attribute 9 is stored as "0". The flag block below treats "0"
                        ' as "no lines".
                        If varAttribute(9).TextString = "" Then
                            DataGridView1(21, j).Value = "0"
                            DataGridView1(23, j).Value = "0"
                        Else

                            DataGridView1(21, j).Value = varAttribute(9).TextString
                            DataGridView1(23, j).Value = varAttribute(9).TextString
                        End If

                        DataGridView1(28, j).Value = "0"
                        DataGridView1(29, j).Value = DataGridView1(12, j).Value
                        DataGridView1(39, j).Value = DataGridView1(25, j).Value
                    End If


                    Try

                        ' All ten flag columns are cleared first, so a flag that no longer appears
                        ' in column 21 is dropped.
                        DataGridView1(30, j).Value = False 'ЛЭП-0,4
                        DataGridView1(31, j).Value = False ' ЛЭП-10
                        DataGridView1(32, j).Value = False 'ЛЭП-20
                        DataGridView1(33, j).Value = False  'ЛЭП-35
                        DataGridView1(34, j).Value = False 'ЛЭП-110
                        DataGridView1(35, j).Value = False 'КЛ-0,4
                        DataGridView1(36, j).Value = False 'КЛ-10
                        DataGridView1(37, j).Value = False 'КЛ-20
                        DataGridView1(38, j).Value = False 'КЛ-35
                        DataGridView1(39, j).Value = False 'КЛ-110
                        ' Column 21 holds entries separated by "^". Each entry is scanned for
                        ' markers from "1]" to "10]", plus "20]".
                        If DataGridView1(21, j).Value <> "" And DataGridView1(21, j).Value <> "0" Then
                            Dim lini() As String = DataGridView1(21, j).Value.ToString.Split("^")
                            If ToolStripComboBox1.Text = "" Then

                                ' Each marker sets its own column, for example "1]" sets column 30
                                ' and "7]" sets column 36. An entry can set several columns.
                                For k = 0 To lini.Length - 1

                                    If lini(k).Contains("1]") Then
                                        DataGridView1(30, j).Value = True
                                    End If
                                    If lini(k).Contains("2]") Then
                                        DataGridView1(31, j).Value = True
                                    End If
                                    If lini(k).Contains("3]") Then
                                        DataGridView1(32, j).Value = True
                                    End If
                                    If lini(k).Contains("4]") Then
                                        DataGridView1(33, j).Value = True
                                    End If
                                    If lini(k).Contains("5]") Then
                                        DataGridView1(34, j).Value = True
                                    End If

                                    If lini(k).Contains("6]") Then
                                        DataGridView1(35, j).Value = True
                                    End If
                                    If lini(k).Contains("7]") Then
                                        DataGridView1(36, j).Value = True
                                    End If
                                    If lini(k).Contains("8]") Then
                                        DataGridView1(37, j).Value = True
                                    End If
                                    If lini(k).Contains("9]") Then
                                        DataGridView1(38, j).Value = True
                                    End If
                                    If lini(k).Contains("10]") Then
                                        DataGridView1(39, j).Value = True
                                    End If
                                    ' "20]" sets both columns 35 and 37.
                                    If lini(k).Contains("20]") Then
                                        DataGridView1(35, j).Value = True
                                        DataGridView1(37, j).Value = True
                                    End If
                                Next
                            Else

                                ' Index 0 behaves exactly like an empty selection: every entry
                                ' counts.
                                If ToolStripComboBox1.SelectedIndex = 0 Then
                                    For k = 0 To lini.Length - 1

                                        If lini(k).Contains("1]") Then
                                            DataGridView1(30, j).Value = True
                                        End If
                                        If lini(k).Contains("2]") Then
                                            DataGridView1(31, j).Value = True
                                        End If
                                        If lini(k).Contains("3]") Then
                                            DataGridView1(32, j).Value = True
                                        End If
                                        If lini(k).Contains("4]") Then
                                            DataGridView1(33, j).Value = True
                                        End If
                                        If lini(k).Contains("5]") Then
                                            DataGridView1(34, j).Value = True
                                        End If

                                        If lini(k).Contains("6]") Then
                                            DataGridView1(35, j).Value = True
                                        End If
                                        If lini(k).Contains("7]") Then
                                            DataGridView1(36, j).Value = True
                                        End If
                                        If lini(k).Contains("8]") Then
                                            DataGridView1(37, j).Value = True
                                        End If
                                        If lini(k).Contains("9]") Then
                                            DataGridView1(38, j).Value = True
                                        End If
                                        If lini(k).Contains("10]") Then
                                            DataGridView1(39, j).Value = True
                                        End If
                                        If lini(k).Contains("20]") Then
                                            DataGridView1(35, j).Value = True
                                            DataGridView1(37, j).Value = True
                                        End If
                                    Next
                                Else
                                    ' Otherwise an entry counts only when the text before its
                                    ' first "*" has the form "x;n" and n equals the selected
                                    ' index. For example, "a;2*…3]" sets column 32 only while
                                    ' index 2 is selected.
                                    For k = 0 To lini.Length - 1
                                        Dim lini2() As String = lini(k).Split("*")
                                        Dim str1() As String = lini2(0).Split(";")
                                        If str1.Length = 2 Then
                                            ' A non-numeric n makes this comparison throw. The
                                            ' Catch below then abandons the remaining entries and
                                            ' leaves the flags set so far.
                                            If ToolStripComboBox1.SelectedIndex = str1(1) Then


                                                If lini(k).Contains("1]") Then
                                                    DataGridView1(30, j).Value = True
                                                End If
                                                If lini(k).Contains("2]") Then
                                                    DataGridView1(31, j).Value = True
                                                End If
                                                If lini(k).Contains("3]") Then
                                                    DataGridView1(32, j).Value = True
                                                End If
                                                If lini(k).Contains("4]") Then
                                                    DataGridView1(33, j).Value = True
                                                End If
                                                If lini(k).Contains("5]") Then
                                                    DataGridView1(34, j).Value = True
                                                End If

                                                If lini(k).Contains("6]") Then
                                                    DataGridView1(35, j).Value = True
                                                End If
                                                If lini(k).Contains("7]") Then
                                                    DataGridView1(36, j).Value = True
                                                End If
                                                If lini(k).Contains("8]") Then
                                                    DataGridView1(37, j).Value = True
                                                End If
                                                If lini(k).Contains("9]") Then
                                                    DataGridView1(38, j).Value = True
                                                End If
                                                If lini(k).Contains("10]") Then
                                                    DataGridView1(39, j).Value = True
                                                End If
                                                If lini(k).Contains("20]") Then
                                                    DataGridView1(35, j).Value = True
                                                    DataGridView1(37, j).Value = True
                                                End If
                                            End If
                                        End If
                                    Next

                                End If
                            End If
                        End If

                    Catch ex As Exception
                    End Try

                    Try
                        ' PROVERCA receives the row and the column 25 text. Any exception it
                        ' raises is ignored, so the refresh still counts as successful.
                        PROVERCA(j, DataGridView1(25, j).Value)
                    Catch ex As Exception
                    End Try

                Catch ex As Exception
                    MsgBox("Ошибка чтения данных опоры!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                    GoTo kon
                End Try
            End If
proverka2:
            ' Only the row whose column 0 was painted black is removed. After removal, index i
            ' refers to the row that followed it.
            If DataGridView1(1, i).Value = True And DataGridView1.Rows(i).Visible = True Then
                If DataGridView1(0, i).Style.BackColor = Color.Black Then
                    DataGridView1.Rows.Remove(DataGridView1.Rows(i))
                End If
            End If
            ' Random.Next with equal bounds returns that bound, so the toast always lasts 2000 and
            ' is 100 high. The message depends only on whether a handle lookup failed.
            If shet = 0 Then
                Try

                    Dim T = New ToastForm(rng.Next(2000, 2000), "Опора обновлена!!!")
                    T.Height = rng.Next(100, 100)
                    T.Show()
                Catch ex As Exception
                End Try
            Else
                Try

                    Dim T = New ToastForm(rng.Next(2000, 2000), "Опора удалена из файла!!!")
                    T.Height = rng.Next(100, 100)
                    T.Show()
                Catch ex As Exception
                End Try
            End If
        Catch ex As Exception
        End Try
' Every exit path that ends the update normally or by GoTo passes through here.
kon:
        koff = 0
    End Sub
End Class

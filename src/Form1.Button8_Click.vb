' Handles the "wire" toggle button for one or more selected drawing blocks, using Button8's
' caption as the on/off state. With a single block (kolBLOK = 1), it edits the BlockPAM,
' varAttributesBlPAM and vardynamicblockpropertiesBlPAM fields that were loaded before the click.
' Otherwise it reloads those same fields for each "^"-separated handle in Obhandle and reports
' progress. Each block gets the same treatment: its type in dynamic property 23 is switched
' between a variant with the wire callout and one without, attributes 0, 1 and 5 are shown or
' hidden to match Button8, Button7 and Button9, and then FunDLINA and Update run.
Imports System.Windows.Forms
Imports System.Runtime.InteropServices.Marshal
Imports Microsoft.Office.Interop.Excel
Imports System.Data.OleDb
Imports System.Data.SqlServerCe
Imports System.Data.SqlClient
Imports System.Threading.Thread
Imports System.Data.Common
Imports Newtonsoft.Json
Imports DocumentFormat.OpenXml.Packaging
Imports DocumentFormat.OpenXml
Imports DocumentFormat.OpenXml.Drawing
Imports DocumentFormat.OpenXml.Wordprocessing
Imports System.Runtime.Serialization.Formatters.Binary
Imports excel = Microsoft.Office.Interop.Excel
Imports System.Data.SQLite
Imports System.Xml.Serialization
Imports System.Drawing.Color

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The caption is flipped before anything else, so every later test of Button8.Text sees the
    ''' new state.
    ''' </summary>
    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click
        Try
            ' kolBLOK = 1 means one block whose data is already loaded. Any other value means the
            ' handle list in Obhandle is processed instead.
            If kolBLOK = 1 Then
                If Button8.Text = "Провод-ВЫКЛ" Then
                    Button8.Text = "Провод-ВКЛ"
                Else
                    Button8.Text = "Провод-ВЫКЛ"
                End If
                ' When koff is not 0, only the caption changes and the block is not edited.
                If koff = 0 Then
                    Try
                        ' For the branch and existing types (3, 4, 6, 7), attribute 1 is left
                        ' untouched. For every other type, attribute 1 follows the Button7 state.
                        If vardynamicblockpropertiesBlPAM(23).value = "6. Ответвление (без выноски провода)" Or vardynamicblockpropertiesBlPAM(23).value = "3. Ответвление" Or
                                        vardynamicblockpropertiesBlPAM(23).value = "4. От существующей" Or vardynamicblockpropertiesBlPAM(23).value = "7. Существующая (без выноски провода)" Then
                        Else
                            If Button7.Text = "Опора-ВЫКЛ" Then
                                varAttributesBlPAM(1).invisible = True
                            Else
                                varAttributesBlPAM(1).invisible = False
                            End If
                        End If

                        ' Only when both wire and L are off does the type move to its "без выноски
                        ' провода" variant, for example 1 becomes 5, 3 becomes 6 and 4 becomes 7.
                        ' The mapped values do not overlap, so the sequential Ifs never chain into
                        ' a second change.
                        If Button8.Text = "Провод-ВЫКЛ" And Button9.Text = "L-ВЫКЛ" Then
                            If vardynamicblockpropertiesBlPAM(23).value = "1. Основной" Then
                                vardynamicblockpropertiesBlPAM(23).value = "5. Основной (без выноски провода)"
                            End If
                            If vardynamicblockpropertiesBlPAM(23).value = "3. Ответвление" Then
                                vardynamicblockpropertiesBlPAM(23).value = "6. Ответвление (без выноски провода)"
                            End If
                            If vardynamicblockpropertiesBlPAM(23).value = "4. От существующей" Then
                                vardynamicblockpropertiesBlPAM(23).value = "7. Существующая (без выноски провода)"
                            End If
                        Else
                            ' If either wire or L is on, the variant is turned back into the base
                            ' type, for example 5 becomes 1. Types outside 1 and 3 to 7 stay as
                            ' they are.
                            If vardynamicblockpropertiesBlPAM(23).value = "5. Основной (без выноски провода)" Then
                                vardynamicblockpropertiesBlPAM(23).value = "1. Основной"
                            End If
                            If vardynamicblockpropertiesBlPAM(23).value = "6. Ответвление (без выноски провода)" Then
                                vardynamicblockpropertiesBlPAM(23).value = "3. Ответвление"
                            End If
                            If vardynamicblockpropertiesBlPAM(23).value = "7. Существующая (без выноски провода)" Then
                                vardynamicblockpropertiesBlPAM(23).value = "4. От существующей"
                            End If

                            ' Attribute 0 tracks Button8 and attribute 5 tracks Button9. This
                            ' happens only on this path; when both are off, visibility is carried
                            ' by the type change above.
                            If Button8.Text = "Провод-ВКЛ" And Button9.Text = "L-ВКЛ" Then
                                varAttributesBlPAM(0).invisible = False
                                varAttributesBlPAM(5).invisible = False
                            Else
                                If Button8.Text = "Провод-ВЫКЛ" Then
                                    varAttributesBlPAM(0).invisible = True
                                Else
                                    varAttributesBlPAM(0).invisible = False
                                End If
                                If Button9.Text = "L-ВЫКЛ" Then
                                    varAttributesBlPAM(5).invisible = True
                                Else
                                    varAttributesBlPAM(5).invisible = False
                                End If
                            End If
                        End If
                    Catch ex As Exception
                    End Try
                    ' Runs after the inner Try even if a property or attribute index failed there,
                    ' because that exception is caught and ignored.
                    FunDLINA(vardynamicblockpropertiesBlPAM, varAttributesBlPAM)
                    BlockPAM.Update()
                End If
            Else
                ' In the multi-block case, a mixed "*РАЗНЫЕ*" state resolves to on, and the usual
                ' flip applies otherwise.
                If Button8.Text = "*РАЗНЫЕ*" Then
                    Button8.Text = "Провод-ВКЛ"
                ElseIf Button8.Text = "Провод-ВЫКЛ" Then
                    Button8.Text = "Провод-ВКЛ"
                Else
                    Button8.Text = "Провод-ВЫКЛ"
                End If

                ' Split returns at least one element for any non-null string, so the length check
                ' passes even for an empty Obhandle, which gives one empty handle.
                Dim mLoadedFileList() As String = Obhandle.Split("^")
                ' количество загруженных пользователем объектов
                If mLoadedFileList.Length > 0 Then

                    ' настраиваем полосу загрузки 
                    ToolStrip4.Visible = False
                    ProgressBar1.Visible = True
                    ProgressBar1.Minimum = 0
                    ' For example, 3 handles give Maximum 2. PerformStep runs before each block,
                    ' so Value goes 1, 2 and then stays at 2, because PerformStep does not go past
                    ' Maximum.
                    ProgressBar1.Maximum = mLoadedFileList.Length - 1
                    ProgressBar1.Value = 0
                    ProgressBar1.Step = 1

                    ' последовательно обрабатываем все объекты 
                    For mIndex As Integer = 0 To mLoadedFileList.Length - 1
                        ProgressBar1.PerformStep()
                        ' The shared block fields are overwritten for each handle, so after the
                        ' loop they refer to the last block in the list.
                        BlockPAM = Activdoc.HandleToObject(mLoadedFileList(mIndex))
                        varAttributesBlPAM = BlockPAM.GetAttributes
                        vardynamicblockpropertiesBlPAM = BlockPAM.GetDynamicBlockProperties
                        Try
                            ' Same rules as the single-block branch: attribute 1 follows Button7
                            ' except for the branch and existing types.
                            If vardynamicblockpropertiesBlPAM(23).value = "6. Ответвление (без выноски провода)" Or vardynamicblockpropertiesBlPAM(23).value = "3. Ответвление" Or
                                        vardynamicblockpropertiesBlPAM(23).value = "4. От существующей" Or vardynamicblockpropertiesBlPAM(23).value = "7. Существующая (без выноски провода)" Then
                            Else
                                If Button7.Text = "Опора-ВЫКЛ" Then
                                    varAttributesBlPAM(1).invisible = True
                                Else
                                    varAttributesBlPAM(1).invisible = False
                                End If
                            End If
                            ' With both wire and L off, types 1, 3 and 4 switch to their variants
                            ' without the wire callout.
                            If Button8.Text = "Провод-ВЫКЛ" And Button9.Text = "L-ВЫКЛ" Then
                                If vardynamicblockpropertiesBlPAM(23).value = "1. Основной" Then
                                    vardynamicblockpropertiesBlPAM(23).value = "5. Основной (без выноски провода)"
                                End If
                                If vardynamicblockpropertiesBlPAM(23).value = "3. Ответвление" Then
                                    vardynamicblockpropertiesBlPAM(23).value = "6. Ответвление (без выноски провода)"
                                End If
                                If vardynamicblockpropertiesBlPAM(23).value = "4. От существующей" Then
                                    vardynamicblockpropertiesBlPAM(23).value = "7. Существующая (без выноски провода)"
                                End If
                            Else
                                ' If either toggle is on, the callout-free variants 5, 6 and 7 go
                                ' back to their base types 1, 3 and 4.
                                If vardynamicblockpropertiesBlPAM(23).value = "5. Основной (без выноски провода)" Then
                                    vardynamicblockpropertiesBlPAM(23).value = "1. Основной"
                                End If
                                If vardynamicblockpropertiesBlPAM(23).value = "6. Ответвление (без выноски провода)" Then
                                    vardynamicblockpropertiesBlPAM(23).value = "3. Ответвление"
                                End If
                                If vardynamicblockpropertiesBlPAM(23).value = "7. Существующая (без выноски провода)" Then
                                    vardynamicblockpropertiesBlPAM(23).value = "4. От существующей"
                                End If


                                ' Attribute visibility is set here only when at least one of the
                                ' wire or L toggles is on.
                                If Button8.Text = "Провод-ВКЛ" And Button9.Text = "L-ВКЛ" Then
                                    varAttributesBlPAM(0).invisible = False
                                    varAttributesBlPAM(5).invisible = False
                                Else
                                    If Button8.Text = "Провод-ВЫКЛ" Then
                                        varAttributesBlPAM(0).invisible = True
                                    Else
                                        varAttributesBlPAM(0).invisible = False
                                    End If
                                    If Button9.Text = "L-ВЫКЛ" Then
                                        varAttributesBlPAM(5).invisible = True
                                    Else
                                        varAttributesBlPAM(5).invisible = False
                                    End If
                                End If
                            End If
                        Catch ex As Exception
                        End Try

                        ' A block whose property or attribute access failed above is still
                        ' measured by FunDLINA and updated.
                        FunDLINA(vardynamicblockpropertiesBlPAM, varAttributesBlPAM)
                        BlockPAM.Update()
                    Next

                    ' Sets the bar to full in case the loop stopped short of Maximum.
                    ProgressBar1.Value = ProgressBar1.Maximum
                    ' Random.Next with equal bounds returns that bound, so the toast gets 2000 and
                    ' a height of 100. Any failure while showing it is ignored.
                    Try

                        ' отображаем окно сообщением
                        Dim t As New ToastForm(rng.Next(2000, 2000), "Команда выполнена успешно!!!")
                        t.Height = rng.Next(100, 100)
                        t.Show()
                    Catch ex As Exception

                    End Try
                End If
                ' Hides the progress bar and shows the toolbar again, which also runs when the
                ' handle list was empty.
                ProgressBar1.Visible = False
                ToolStrip4.Visible = True
                ProgressBar1.Value = 0
            End If
        Catch ex As Exception
            ' Any unhandled failure, such as a bad handle, stops the loop. The toolbar and
            ' progress bar are then restored before the message is shown.
            ProgressBar1.Visible = False
            ToolStrip4.Visible = True
            ProgressBar1.Value = 0
            MessageBox.Show(ex.Message)
        End Try
    End Sub
End Class

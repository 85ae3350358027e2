' Handles three commands on the main form: creating a new route drawing from a template, showing a
' context menu at the pointer, and applying a typed text height to block attributes. The create
' command asks for confirmation, picks a template folder into put, asks for a target file, gets
' the CAD application and document through FunCADplus, opens a template chosen by VIBORshablon or
' a default one, and saves it under the new name. The height command runs on Enter and writes to
' BlockPAM alone or to every block listed in Obhandle. AcadApp, Activdoc, BlockPAM, Obhandle,
' kolBLOK and koff are shared form state that must be filled before these handlers run.
Imports System.IO
Imports Newtonsoft.Json
Imports System.IO.Ports
Imports System.Drawing.Printing
Imports System.Management
Imports Newtonsoft.Json.JsonConvert
Imports System.Runtime.Serialization.Formatters.Binary
Imports System
Imports System.Drawing.Drawing2D
Partial Public Class Form1
   Inherits System.Windows.Forms.Form


   Private Sub ToolStripButton26_Click(sender As Object, e As EventArgs) Handles ToolStripButton26.Click
       Try
           Dim responsex As MsgBoxResult
           responsex = MsgBox("Вы уверены, что хотите СОЗДАТЬ файл трассы ВЛ на основе шаблона???", MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question + TopMostMsg, "Сообщение")
           ' Only Yes goes on; every other answer leaves without touching the CAD application.
           If responsex = MsgBoxResult.No Or responsex = MsgBoxResult.Cancel Or responsex = MsgBoxResult.Abort Or responsex = MsgBoxResult.Ignore Then
               Exit Sub
           End If
           Try
               ' A SHABLON of "0" or a missing folder falls back to the Файлы folder under the
               ' startup path; put always ends with a backslash so file names can be appended to
               ' it.
               If Первоначальная.SHABLON = "0" Then
                   put = Application.StartupPath & "\Файлы\"
               Else
                   If Directory.Exists(Первоначальная.SHABLON) Then
                       put = Первоначальная.SHABLON & "\"
                   Else
                       put = Application.StartupPath & "\Файлы\"
                   End If
               End If
           Catch ex As Exception

           End Try

           Dim gotovo As Integer
           gotovo = 0
           SaveFileDialog1.FileName = "Файл трассы ВЛ"
           SaveFileDialog1.Filter = "(*.dwg)|*.dwg|All files (*.*)|*.*"

           If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
               ' An existing file is refused rather than overwritten, because SaveAs below would
               ' write to this same path.
               If File.Exists(SaveFileDialog1.FileName) Then
                   MsgBox("Файл с таким именем уже существует!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                   Exit Sub
               Else
                   Dim otvet5 As Integer
                   otvet5 = 0
                   ' FunCADplus fills AcadApp, Activdoc and gotovo; otvet5 set to 1 means no
                   ' usable application, so the command stops here.
                   Call FunCADplus(otvet5, AcadApp, Activdoc, gotovo)
                   If otvet5 = 1 Then
                       Exit Sub
                   End If


                   Try

                       Call VIBORshablon(put, "Шаблон ВЛ")
                       ' An empty ViborSh means no template was picked in VIBORshablon, so the
                       ' fixed template name is tried in put first and then in the startup folder.
                       If ViborSh = "" Then

                           If File.Exists(put & "Шаблон файла ВЛ.dwg") Then


                               Activdoc = AcadApp.Documents.Open(put & "Шаблон файла ВЛ.dwg", True)

                           Else
                               Activdoc = AcadApp.Documents.Open(Application.StartupPath & "\Файлы\Шаблон файла ВЛ.dwg", True)
                           End If
                       Else
                           Activdoc = Me.AcadApp.Documents.Open(ViborSh, True)
                       End If


                   Catch ex As Exception
                       Try
                           ' gotovo equal to 1 makes the failure path quit the application before
                           ' reporting that the templates cannot be reached.
                           If gotovo = 1 Then
                               AcadApp.Quit()
                           End If
                       Catch ex1 As Exception

                       End Try

                       MsgBox("Нет доступа к ШАБЛОНАМ!!!!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                       Exit Sub

                   End Try

                   Try
                       Activdoc.Activate()

                       ' The opened template is written to the chosen path, so the new drawing
                       ' starts as a copy of the template.
                       Activdoc.SaveAs(SaveFileDialog1.FileName)
                   Catch ex As Exception
                       MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                       Exit Sub
                   End Try
                   MsgBox("Команда выполнена УСПЕШНО!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")

               End If


           Else
               If gotovo = 1 Then
                   AcadApp.Quit()
               End If
               Exit Sub
           End If
       Catch ex As Exception

       End Try
   End Sub
   Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
       Try
           ' The menu is shown at the screen position of the mouse rather than anchored to the
           ' button.
           ContextMenuStrip4.Update()
           ContextMenuStrip4.Show(Cursor.Position)
       Catch ex As Exception

       End Try
   End Sub

   Private Sub ContextMenuStrip4_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip4.Opening
       Try

       Catch ex As Exception

       End Try
   End Sub
   Private Sub ToolStripTextBox2_KeyDown(sender As Object, e As KeyEventArgs) Handles ToolStripTextBox2.KeyDown
       Try
           If e.KeyCode = Keys.Enter Then

               If koff = 0 Then

                   Try

                       ' Dots become commas so that CDbl reads the decimal part under a
                       ' comma-decimal culture, for example "2.5" becomes "2,5" and then 2.5.
                       ToolStripTextBox2.Text = ToolStripTextBox2.Text.Replace(".", ",")

                       ' With kolBLOK equal to 1 the height goes only to the block already in
                       ' BlockPAM, and the text is also kept in svoistva(27).
                       If kolBLOK = 1 Then

                           ' Index 1 is the second element of the attribute array; a non-numeric
                           ' text makes CDbl throw and lands in the catch below.
                           varAttributesBlPAM(1).Height = CDbl(ToolStripTextBox2.Text)
                           BlockPAM.Update()

                           svoistva(27) = ToolStripTextBox2.Text


                           Try
                               ' rng.Next(2000, 2000) always returns 2000, and the Height of
                               ' rng.Next(100, 100) is always 100.
                               Dim notification As New ToastForm(rng.Next(2000, 2000), "Команда выполнена успешно!!!")
                               notification.Height = rng.Next(100, 100)
                               notification.Show()
                           Catch ex As Exception

                           End Try
                           Exit Sub
                       End If


                       Dim oid() As String
                       ' Handles are joined with "^"; for example "1A^2B^3C" gives three handles
                       ' and a progress maximum of 2.
                       oid = Obhandle.Split("^")

                       If oid.Length > 0 Then

                           ToolStrip4.Visible = False
                           ProgressBar1.Visible = True
                           'установить максимальное значение полосы прокрутки

                           ProgressBar1.Minimum = 0
                           ' The toolbar is hidden while the bar is shown, and both are restored
                           ' after the loop or in the catch.
                           ProgressBar1.Maximum = oid.Length - 1
                           ProgressBar1.Value = 0
                           ProgressBar1.Step = 1
                           For i = 0 To oid.Length - 1

                               ProgressBar1.PerformStep()

                               ' Each handle is resolved in Activdoc, and the same attribute index
                               ' as the single-block case gets the new height.
                               BlockPAM = Activdoc.HandleToObject(oid(i))
                               varAttributesBlPAM = BlockPAM.GetAttributes()

                               varAttributesBlPAM(1).Height = CDbl(ToolStripTextBox2.Text)
                               BlockPAM.Update()

                           Next
                           ProgressBar1.Value = ProgressBar1.Maximum
                           Try
                               Dim notification As New ToastForm(rng.Next(2000, 2000), "Команда выполнена успешно!!!")
                               notification.Height = rng.Next(100, 100)
                               notification.Show()
                           Catch ex As Exception

                           End Try
                       End If

                       ProgressBar1.Visible = False
                       ToolStrip4.Visible = True
                       ProgressBar1.Value = 0
                   Catch ex As Exception

                       ' Any failure, not only a bad number, restores the toolbar and shows the
                       ' numeric-value message.
                       ProgressBar1.Visible = False
                       ToolStrip4.Visible = True
                       ProgressBar1.Value = 0
                       Try
                           Dim notification As New ToastForm(rng.Next(2000, 2000), "Введите числовое значение!!!")
                           notification.Height = rng.Next(100, 100)
                           notification.Show()
                       Catch ex1 As Exception

                       End Try

                       Exit Sub
                   End Try
               End If


           End If
       Catch ex As Exception

       End Try
   End Sub
End Class

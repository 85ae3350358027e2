' The calculations window's documents tell the user when the chosen file can't be written.
Public Class CalculationsFailedSaveTests
    ' Runs the action, answering its message boxes Yes and its save dialog with the file, and
    ' returns the messages shown.
    Private Shared Function Сообщения(file As String, action As Action) As List(Of String)
        Dim messages As New List(Of String)
        Using answer As New Timer With {.Interval = 300}
            AddHandler answer.Tick, Sub()
                                        For Each dialog As Form In Application.OpenForms.Cast(Of Form).Where(Function(d) d.Modal).ToList()
                                            If dialog.GetType().Name = "MessageBoxForm" Then
                                                messages.Add(dialog.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(dialog))
                                                dialog.DialogResult = DialogResult.Yes
                                            ElseIf dialog.Controls.OfType(Of ComboBox).Any(Function(box) box.DropDownStyle = ComboBoxStyle.DropDown) Then
                                                dialog.Controls.OfType(Of ComboBox).First(Function(box) box.DropDownStyle = ComboBoxStyle.DropDown).Text = file
                                                dialog.Controls.OfType(Of Button).First(Function(b) b.Text = "Save").PerformClick()
                                            End If
                                        Next
                                    End Sub
            answer.Start()
            action()
        End Using
        Return messages
    End Function

    ' The chosen file exists and is held open elsewhere, so it can't be written.
    <Fact>
    Public Sub MechanicalCalculationTellsFailedSave()
        Using f As New TELREVAN.Form2()
            f.Show()
            f.put = Path.Combine(Path.GetDirectoryName(GetType(CalculationsFailedSaveTests).Assembly.Location), "Файлы") & Path.DirectorySeparatorChar
            f.REZKOF = 1
            f.SaveFileDialog1.OverwritePrompt = False
            Dim file = Path.Combine(Path.GetTempPath(), "telrevan_busy_" & Guid.NewGuid().ToString("N") & ".docx")
            Using busy As New FileStream(file, FileMode.Create, FileAccess.ReadWrite, FileShare.None)
                Dim messages = Сообщения(file, Sub() f.ToolStripButton29.PerformClick())
                Assert.Contains(messages, Function(m) m.StartsWith("Не удалось СОХРАНИТЬ механический расчет: "))
            End Using
        End Using
    End Sub

    ' The span profile chosen in a folder that can't be written to: no success is claimed.
    <Fact>
    Public Sub SpanProfileTellsFailedSave()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ru-RU")
        Using f As New TELREVAN.Form2()
            TELREVAN.My.MyProject.Forms.Form1.progIDstr = "AutoCAD.Application"
            f.put = Path.Combine(Path.GetDirectoryName(GetType(CalculationsFailedSaveTests).Assembly.Location), "Файлы") & Path.DirectorySeparatorChar
            f.TextBox30.Text = "13" : f.TextBox31.Text = "14" : f.TextBox32.Text = "50"
            f.TextBox26.Text = "152,4" : f.TextBox27.Text = "149,7"
            f.TextBox20.Text = "7" : f.TextBox28.Text = "7" : f.TextBox44.Text = "5"
            f.TextBox45.Text = "KQ7 13-14"
            Dim messages = Сообщения("/proc/telrevan_" & Guid.NewGuid().ToString("N") & ".dwg",
                                     Sub() f.GetType().GetMethod("Button19_Click", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {Nothing, EventArgs.Empty}))
            CreateObject("AutoCAD.Application").ActiveDocument.Close(False)
            Assert.Contains(messages, Function(m) m.StartsWith("Не удалось СОХРАНИТЬ профиль: "))
            Assert.DoesNotContain("Команда выполнена УСПЕШНО!!!", messages)
        End Using
    End Sub

    ' The specification exported to PDF in a folder that can't be written to: the user is told.
    <Fact>
    Public Sub SpecificationPdfTellsFailedSave()
        Using f As New TELREVAN.Form2()
            f.Show()
            f.put = Path.Combine(Path.GetDirectoryName(GetType(CalculationsFailedSaveTests).Assembly.Location), "Файлы") & Path.DirectorySeparatorChar
            f.TabControl1.SelectedIndex = 1
            f.DataGridView5.Rows.Add("1", "Опора", "СВ-95")
            Dim messages = Сообщения("/proc/telrevan_" & Guid.NewGuid().ToString("N") & ".pdf", Sub() f.ToolStripButton10.PerformClick())
            Assert.Contains(messages, Function(m) m.StartsWith("Программа не может СОХРАНИТЬ PDF!!!"))
        End Using
    End Sub
End Class

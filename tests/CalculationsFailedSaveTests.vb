' The calculations window's documents tell the user when the chosen file can't be written.
Public Class CalculationsFailedSaveTests
    ' Clicks the button, saving to a file that exists and is held open elsewhere, and returns the
    ' messages shown.
    Private Shared Function ВЗанятыйФайл(f As TELREVAN.Form2, button As ToolStripItem, extension As String) As List(Of String)
        Dim file = Path.Combine(Path.GetTempPath(), "telrevan_busy_" & Guid.NewGuid().ToString("N") & extension)
        f.SaveFileDialog1.OverwritePrompt = False
        Dim messages As New List(Of String)
        Using busy As New FileStream(file, FileMode.Create, FileAccess.ReadWrite, FileShare.None)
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
                button.PerformClick()
            End Using
        End Using
        Return messages
    End Function

    <Fact>
    Public Sub MechanicalCalculationTellsFailedSave()
        Using f As New TELREVAN.Form2()
            f.Show()
            f.put = Path.Combine(Path.GetDirectoryName(GetType(CalculationsFailedSaveTests).Assembly.Location), "Файлы") & Path.DirectorySeparatorChar
            f.REZKOF = 1
            Dim messages = ВЗанятыйФайл(f, f.ToolStripButton29, ".docx")
            Assert.Contains(messages, Function(m) m.StartsWith("Не удалось СОХРАНИТЬ механический расчет: "))
        End Using
    End Sub
End Class

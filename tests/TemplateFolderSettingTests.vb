' Settings: the template folder that older settings hold (field 3 of Первоначальныенастройки,
' read at start) is the one "Новый файл ВЛ" takes its drawing template from, as the main window's
' load and the calculations window take it.
Public Class TemplateFolderSettingTests
    <Fact>
    Public Sub TemplateFolderOfTheSettingsIsTaken()
        Dim folder As String = Path.Combine(Path.GetTempPath(), "telrevan_shablon_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Try
            TELREVAN.My.MySettings.Default.ПутьБД = Path.Combine(Path.GetDirectoryName(GetType(TemplateFolderSettingTests).Assembly.Location), "База")
            TELREVAN.My.MySettings.Default.Первоначальныенастройки = "0^0.00^0^" & folder & "^0"
            TELREVAN.My.MyProject.Forms.Первоначальная.Настройки()
            Dim put As String = ""
            Using main As New TELREVAN.Form1()
                main.VIBORshablon(put, "Шаблон ВЛ")
            End Using
            Assert.Equal(folder & "\", put)
        Finally
            Directory.Delete(folder, True)
        End Try
    End Sub
End Class

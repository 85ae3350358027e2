' The colour theme chosen in "Настройки" is saved in Первоначальныенастройки and
' kept over a restart. Mono saves the user settings under XDG_DATA_HOME, a temporary folder here.
Public Class ThemeSettingTests
    <Fact>
    Public Sub ChosenThemeIsKeptOverRestart()
        Dim data As String = Path.Combine(Path.GetTempPath(), "telrevan_data_" & Guid.NewGuid().ToString("N"))
        Dim before As String = Environment.GetEnvironmentVariable("XDG_DATA_HOME")
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", data)
        Try
            Dim base As String = Path.Combine(Path.GetDirectoryName(GetType(ThemeSettingTests).Assembly.Location), "База")
            Using settings As New TELREVAN.Первоначальная_настройки()
                settings.Show()
                settings.ComboBox2.SelectedIndex = 1
            End Using
            ' The restart: the settings read back from the file, the start's fields as at a new start.
            TELREVAN.My.MySettings.Default.Reload()
            TELREVAN.My.MySettings.Default.ПутьБД = base
            Dim start = TELREVAN.My.MyProject.Forms.Первоначальная
            start.STILLEPRPO = 0
            start.Настройки()
            Assert.Equal({1, "0.00", 0}, {start.STILLEPRPO, start.OKRUGLENIE, start.OKNO})
            Using settings As New TELREVAN.Первоначальная_настройки()
                settings.Show()
                Assert.Equal("Серый", settings.ComboBox2.Text)
                Assert.Equal(Drawing.Color.Gray, settings.BackColor)
            End Using
        Finally
            Environment.SetEnvironmentVariable("XDG_DATA_HOME", before)
            If Directory.Exists(data) Then Directory.Delete(data, True)
        End Try
    End Sub
End Class

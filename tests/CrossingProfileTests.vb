' "5. Создать файл профиля закрытого перехода" from the shipped template, with marks of the
' user's own.
Public Class CrossingProfileTests
    Private Shared Function Всё(c As Control) As IEnumerable(Of Control)
        Return c.Controls.Cast(Of Control).SelectMany(Function(x) {x}.Concat(Всё(x)))
    End Function

    ' Marks 98,6 and 103,2 over 45 m: the ground starts at (15; 15,6), and the entry rod, from which
    ' Кабель_ГНБ lays the bore, starts there too, not at the template's (15; 20).
    <Fact>
    Public Sub EntryRodStartsAtCrossingsEntryMark()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ru-RU")
        TELREVAN.My.MyProject.Forms.Кабель_основная.progIDstr = "AutoCAD.Application"
        Dim file As String = Path.Combine(Path.GetTempPath(), "telrevan_crossing_" & Guid.NewGuid().ToString("N") & ".dwg")
        Dim template As String = Path.Combine(Application.StartupPath, "Файлы", "Профиль ГНБ.dwg")
        Directory.CreateDirectory(Path.GetDirectoryName(template))
        IO.File.Copy(Path.Combine(Path.GetDirectoryName(GetType(CrossingProfileTests).Assembly.Location), "Файлы", "Профиль ГНБ.dwg"), template, True)
        Using f As New TELREVAN.ПрофильГНБ_корректировка(), timer As New Timer With {.Interval = 200}
            AddHandler timer.Tick, Sub()
                                       For Each box As Form In Application.OpenForms.Cast(Of Form).ToList()
                                           If box.GetType().Name = "MessageBoxForm" Then box.DialogResult = DialogResult.Yes
                                           If box.GetType().Name = "DialogForm" Then
                                               Dim all = Всё(box)
                                               all.OfType(Of ComboBox).First(Function(c) c.Text = "Профиль закрытого перехода").Text = file
                                               all.OfType(Of Button).First(Function(b) b.Text.Contains("Save")).PerformClick()
                                           End If
                                       Next
                                   End Sub
            timer.Start()
            f.Show()
            f.GNBHandle = ""
            f.TextBox2.Text = "1" : f.TextBox3.Text = "2" : f.TextBox4.Text = "98,6" : f.TextBox7.Text = "103,2" : f.TextBox8.Text = "45"
            f.Button1.PerformClick()
        End Using
        Dim lines = IO.File.ReadAllLines(file)
        Assert.Contains(lines, Function(l) l.Contains("Layer=Профиль_Черные отметки") AndAlso l.EndsWith("Coordinates=15,15.599999999999994,0,60,20.200000000000003,0"))
        Assert.Contains(lines, Function(l) l.Contains("Name=Скважина ГНБ") AndAlso l.EndsWith("InsertionPoint=15,15.599999999999994,0"))
        TELREVAN.My.MyProject.Forms.Профиль.Close()
    End Sub

    ' A mark typed with a point (98.6) can't be read, so the profile can't be built: the template
    ' isn't saved under the chosen name as if it were the crossing's profile.
    <Fact>
    Public Sub UnreadableMarkSavesNoProfile()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ru-RU")
        TELREVAN.My.MyProject.Forms.Кабель_основная.progIDstr = "AutoCAD.Application"
        Dim file As String = Path.Combine(Path.GetTempPath(), "telrevan_crossing_" & Guid.NewGuid().ToString("N") & ".dwg")
        Dim template As String = Path.Combine(Application.StartupPath, "Файлы", "Профиль ГНБ.dwg")
        Directory.CreateDirectory(Path.GetDirectoryName(template))
        IO.File.Copy(Path.Combine(Path.GetDirectoryName(GetType(CrossingProfileTests).Assembly.Location), "Файлы", "Профиль ГНБ.dwg"), template, True)
        Using f As New TELREVAN.ПрофильГНБ_корректировка(), timer As New Timer With {.Interval = 200}
            AddHandler timer.Tick, Sub()
                                       For Each box As Form In Application.OpenForms.Cast(Of Form).ToList()
                                           If box.GetType().Name = "MessageBoxForm" Then box.DialogResult = DialogResult.Yes
                                           If box.GetType().Name = "DialogForm" Then
                                               Всё(box).OfType(Of ComboBox).First(Function(c) c.Text = "Профиль закрытого перехода").Text = file
                                               Всё(box).OfType(Of Button).First(Function(b) b.Text.Contains("Save")).PerformClick()
                                           End If
                                       Next
                                   End Sub
            timer.Start()
            f.Show()
            f.GNBHandle = ""
            f.TextBox2.Text = "1" : f.TextBox3.Text = "2" : f.TextBox4.Text = "98.6" : f.TextBox7.Text = "103,2" : f.TextBox8.Text = "45"
            f.Button1.PerformClick()
        End Using
        Assert.False(IO.File.Exists(file))
        TELREVAN.My.MyProject.Forms.Профиль.Close()
    End Sub
End Class

Public Class LinePropertiesTests
    ' The specification window as the program holds it, filled the way Корректировка_новая fills
    ' it for one pole: one wire row, one work, one subscriber branch.
    Private Shared Function Заполнить() As TELREVAN.Спецификация
        Dim s = TELREVAN.My.MyProject.Forms.Спецификация
        s.BAZADAN()
        s.forma = 20
        s.DataGridView1.RowCount = 1
        s.DataGridView1(0, 0).Value = "СИП-2 3х35"
        s.DataGridView1(1, 0).Value = "1"
        s.DataGridView1(2, 0).Value = "шт."
        s.DataGridView1(3, 0).Value = "а"
        s.DataGridView7.Rows.Add("Установка опоры", "1", "шт.", "")
        s.otvetv = "3ф*СИП-4 4х16 (3ф.);1*12"
        s.DataGridView2.Rows.Add("Абонентское ответвление (3-фазное)", "СИП-4 4х16", "15", Nothing, "2")
        Return s
    End Function

    ' J6: the corrected specification goes back to the pole being corrected, in the formats
    ' that the pole's block keeps (wires "mark*section*qty*unit", works four fields a row,
    ' branches with the chosen phase and count).
    <Fact>
    Public Sub SavedSpecificationReachesThePole()
        Dim s = Заполнить()
        s.ToolStripComboBox1.Text = "1-фазное (фаза №2)"
        TELREVAN.My.MyProject.Forms.Form1.kolBLOK = 1
        s.SOHRSPEC()
        Dim pole = TELREVAN.My.MyProject.Forms.Корректировка_новая.masBLOCK2023
        Assert.Equal("СИП-2*3х35*1*шт.", pole(1, 7))
        Assert.Equal("а", pole(1, 19))
        Assert.Equal("Установка опоры*1*шт.*", pole(1, 18))
        Assert.Equal("3ф*СИП-4 4х16 (1ф.№2);2*15", pole(1, 40))
        Assert.Equal("0", pole(1, 16))
        Assert.Equal("СИП-2*3х35*1*шт.", TELREVAN.My.MyProject.Forms.Form1.svoistva(11))
    End Sub

    ' Branches that differ between the selected poles stay as they are unless the user replaces
    ' them for all.
    <Fact>
    Public Sub DifferingBranchesAreKeptUntilReplaced()
        Dim s = Заполнить()
        s.forma = 2
        s.KofDOP = 1
        Dim f = TELREVAN.My.MyProject.Forms.Form1
        f.svoistva(12) = "*РАЗНЫЕ*"
        s.SOHRSPEC()
        Assert.Equal("*РАЗНЫЕ*", f.svoistva(12))
        s.ToolStripButton5.PerformClick()
        s.SOHRSPEC()
        Assert.Equal("3ф*СИП-4 4х16;2*15", f.svoistva(12))
    End Sub

    ' A subscriber record is shown row by row and written back unchanged.
    <Fact>
    Public Sub SubscriberRecordRoundTrips()
        Dim s = Заполнить()
        s.forma = 2
        Const Запись As String = "Абоненты]*1*2*Узел учёта^1#Иванов#1ф#5#20#АВВГ 2х4#a*1*шт."
        s.Abonent = Запись
        s.ABONENTY()
        Assert.Equal(0, s.VID)
        Assert.Equal("Иванов", s.DataGridView5(1, 0).Value)
        s.SOHRSPEC()
        Assert.Equal(Запись, TELREVAN.My.MyProject.Forms.Form1.svoistva(12))
    End Sub

    ' After the dialog the callers call BAZADAN: the grids are empty again and the extra-line
    ' columns (5 on) of DataGridView4 are gone.
    <Fact>
    Public Sub BazadanClearsTheForm()
        Dim s = Заполнить()
        s.DataGridView4.Columns.Add("Л1", "Л1")
        s.BAZADAN()
        Assert.Equal(0, s.DataGridView1.Rows.Count + s.DataGridView2.Rows.Count + s.DataGridView7.Rows.Count)
        Assert.Equal(5, s.DataGridView4.ColumnCount)
        Assert.Equal("", s.otvetv)
    End Sub
End Class

' The specification (".СО") of the poles corrected in the line properties.
Public Class LinePropsSpecificationTests
    Private Shared ReadOnly Papka As String = Path.GetDirectoryName(GetType(LinePropsSpecificationTests).Assembly.Location)

    ' The start: settings and catalogue loaded, the main window open on the line template.
    Private Shared Function Nachat() As TELREVAN.Form1
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ru-RU")
        TELREVAN.My.MySettings.Default.ПутьБД = Path.Combine(Papka, "База")
        Dim start As New TELREVAN.Первоначальная()
        start.Show()
        Application.DoEvents()
        Dim main As TELREVAN.Form1 = TELREVAN.My.MyProject.Forms.Form1
        main.progIDstr = "AutoCAD.Application"
        main.Activdoc = TELREVAN.Marshal2.GetActiveObject("AutoCAD.Application").Documents.Open(Path.Combine(Papka, "Файлы", "Шаблон файла ВЛ.dwg"))
        Return main
    End Function

    ' A pole of a line drawn from the start, its specification opened, then made existing and
    ' projected again: it takes its catalogue specification back with its own stand, as drawn.
    <Fact>
    Public Sub ProjectedAgainAfterSpecificationKeepsTheStand()
        Dim main = Nachat()
        main.ComboBox1.Text = "ВЛИ 0,4кВ СИП"
        main.DataGridView2(0, 0).Value = "СИП-2 3х35+1х54,6"
        main.TextBox1.Text = "VL1" : main.ПрефОоры.Text = "N-" : main.НомОпоры.Text = "1"
        main.VINOSKA100(main.DataGridView2, main.ComboBox1.Text, 0)
        main.UGOL = 1000 : main.RIS = 0
        MainWindowTests.WithPicks({"100,0", "200,0", ""}, Sub() main.RISOVANIE(main.Activdoc, New Double() {0, 0, 0}, main.UGOL, "", main.starBlock))
        Dim opora As Object = CType(main.Activdoc.ModelSpace, IEnumerable).Cast(Of Object).First(Function(e) e.ObjectName = "AcDbBlockReference" AndAlso e.EffectiveName = "Блок_Опора_Нилед" AndAlso e.InsertionPoint(0) = 100)
        Dim narisovano As String = opora.GetAttributes()(7).TextString
        Dim k = TELREVAN.My.MyProject.Forms.Корректировка_новая
        k.Show()
        main.Activdoc.SendCommand("_SELECT" & vbCr & "(handent """ & opora.Handle & """)" & vbCr)
        main.Obhandle = ""
        k.GetType().GetMethod("Timer1_Tick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(k, {k, EventArgs.Empty})
        Dim zakryt As New Timer With {.Interval = 300}
        AddHandler zakryt.Tick, Sub() If TELREVAN.My.MyProject.Forms.Спецификация.Visible Then TELREVAN.My.MyProject.Forms.Спецификация.Close()
        zakryt.Start()
        k.ToolStripButton24.PerformClick()
        zakryt.Stop()
        k.ComboBox5V.SelectedIndex = 1
        k.ComboBox5V.SelectedIndex = 0
        Assert.Equal(narisovano, opora.GetAttributes()(7).TextString)
        k.Hide()
    End Sub

    ' ".СО" of a subscriber branch pole lists its branch record (power, line and cos, as the
    ' branch drawing writes it) under the columns that name them.
    <Fact>
    Public Sub BranchColumnsNameWhatTheRecordHolds()
        Nachat()
        Dim k = TELREVAN.My.MyProject.Forms.Корректировка_новая
        TELREVAN.My.MyProject.Forms.Form1.kolBLOK = 1
        k.Kolvl = 1
        k.koff = 1
        k.ComboBox3V.Items.Add("ВЛИ 0,4кВ СИП")
        k.ComboBox3V.SelectedItem = "ВЛИ 0,4кВ СИП"
        k.ComboBox4V.Items.Add("П1")
        k.ComboBox4V.SelectedItem = "П1"
        k.masBLOCK2023(1, 40) = "3ф*15 (3ф.);1*0,9*Зажим ответвительный*4*шт."
        Dim stolbcy As New Dictionary(Of String, String)
        Dim zakryt As New Timer With {.Interval = 300}
        AddHandler zakryt.Tick, Sub()
                                    Dim s = TELREVAN.My.MyProject.Forms.Спецификация
                                    If Not s.Visible Then Exit Sub
                                    For c As Integer = 1 To 4
                                        stolbcy(s.DataGridView2.Columns(c).HeaderText) = CStr(s.DataGridView2(c, 0).Value)
                                    Next
                                    s.Close()
                                End Sub
        zakryt.Start()
        k.ToolStripButton24.PerformClick()
        zakryt.Stop()
        Assert.Equal({"15", "0,9", "1"}, {stolbcy("Мощность, кВт"), stolbcy("Cosφ"), stolbcy("Номер линии")})
    End Sub

    ' A fitting tied to each of the line's three wires is shared among them in whole pieces that add
    ' up to its quantity (Form1.SPEC): five pieces over three wires stay five.
    <Fact>
    Public Sub PiecesSharedOverThreeWiresKeepTheirQuantity()
        Dim work As String = Path.Combine(Path.GetTempPath(), "telrevan_share_" & Guid.NewGuid().ToString("N") & ".db")
        File.Copy(Path.Combine(Papka, "База", "DatabaseLEPPRO.db"), work)
        Using connection As New System.Data.SQLite.SQLiteConnection("Data Source=" & work), command As New System.Data.SQLite.SQLiteCommand("INSERT INTO Каталог (Номер, Позиция, Производитель, Еденица, Провод) VALUES (9001, 'Z 1', 'M', 'шт.', 'A;B;C')", connection)
            connection.Open()
            command.ExecuteNonQuery()
        End Using
        Dim start As TELREVAN.Первоначальная = TELREVAN.My.MyProject.Forms.Первоначальная
        start.SQLite_DB = "Data Source=" & work
        start.Загрузка(TELREVAN.My.MyProject.Forms.Первоначальная_База)
        Dim main As TELREVAN.Form1 = TELREVAN.My.MyProject.Forms.Form1
        main.marcaOPOR = ""
        Dim spec As String = "П1*Завод*0*0*Z 1 M*5*шт."
        main.SPEC(spec, "A;B;C", "", "")
        main.marcaOPOR = ""
        System.Data.SQLite.SQLiteConnection.ClearAllPools()
        File.Delete(work)
        Assert.Equal("П1*Завод*0*0*Z 1 M*5*шт.", spec)
    End Sub

    ' A fitting tied to three main wires and their branch wires, listed "; "-separated as usual,
    ' keeps its quantity once the shares are merged (Корректировка_новая.SPECotv).
    <Fact>
    Public Sub BranchPiecesSharedOverThreeWiresKeepTheirQuantity()
        Dim work As String = Path.Combine(Path.GetTempPath(), "telrevan_share_" & Guid.NewGuid().ToString("N") & ".db")
        File.Copy(Path.Combine(Papka, "База", "DatabaseLEPPRO.db"), work)
        Using connection As New System.Data.SQLite.SQLiteConnection("Data Source=" & work), command As New System.Data.SQLite.SQLiteCommand("INSERT INTO Каталог (Номер, Позиция, Производитель, Еденица, Провод, Ответвление) VALUES (9001, 'Z 1', 'M', 'шт.', 'A;B;C', 'X;Y;Z')", connection)
            connection.Open()
            command.ExecuteNonQuery()
        End Using
        Dim start As TELREVAN.Первоначальная = TELREVAN.My.MyProject.Forms.Первоначальная
        start.SQLite_DB = "Data Source=" & work
        start.Загрузка(TELREVAN.My.MyProject.Forms.Первоначальная_База)
        Dim main As TELREVAN.Form1 = TELREVAN.My.MyProject.Forms.Form1
        main.marcaOPOR = ""
        Dim spec As String = "П1*Завод*0*Z 1 M*5*шт."
        main.SPECotv(spec, "A; B; C", "X; Y; Z")
        System.Data.SQLite.SQLiteConnection.ClearAllPools()
        File.Delete(work)
        Assert.Equal("П1*Завод*0*Z 1 M*5*шт.", spec)
    End Sub

    ' Two TELREVAN-2 wires of different core sizes each get the clamp whose range holds both their
    ' cores; the second wire's search past a clamp that does not fit keeps the first wire's
    ' clamps (Корректировка_новая.SPECdop).
    <Fact>
    Public Sub EachWireKeepsItsClamps()
        Dim work As String = Path.Combine(Path.GetTempPath(), "telrevan_clamp_" & Guid.NewGuid().ToString("N") & ".db")
        File.Copy(Path.Combine(Papka, "База", "DatabaseLEPPRO.db"), work)
        Using connection As New System.Data.SQLite.SQLiteConnection("Data Source=" & work), command As New System.Data.SQLite.SQLiteCommand("INSERT INTO Провод (Номер, TELREVAN, [Марка провода], Sжилы, Sнес) VALUES (9001, 'TELREVAN-2', 'A', '16', '16'), (9002, 'TELREVAN-2', 'B', '50', '50'); " &
                "INSERT INTO Каталог (Номер, Позиция, Производитель, Еденица, Провод, Аналог, Спецификация1, Спецификация2) VALUES (9101, 'K 1', 'M', 'шт.', 'TELREVAN-2 A;TELREVAN-2 B', 'C 1 M^D 1 M', '', ''), " &
                "(9102, 'C 1', 'M', 'шт.', '', '', 'Сечение жилы, мм2', '10-22'), (9103, 'D 1', 'M', 'шт.', '', '', 'Сечение жилы, мм2', '35-70')", connection)
            connection.Open()
            command.ExecuteNonQuery()
        End Using
        Dim start As TELREVAN.Первоначальная = TELREVAN.My.MyProject.Forms.Первоначальная
        start.SQLite_DB = "Data Source=" & work
        start.Загрузка(TELREVAN.My.MyProject.Forms.Первоначальная_База)
        TELREVAN.My.MyProject.Forms.Form1.marcaOPOR = ""
        Dim spec As String = "П1*K 1 M*4*шт."
        TELREVAN.My.MyProject.Forms.Корректировка_новая.SPECdop(spec, "TELREVAN-2 A; TELREVAN-2 B", "")
        System.Data.SQLite.SQLiteConnection.ClearAllPools()
        File.Delete(work)
        Assert.Equal("П1*C 1 M*4*шт.*D 1 M*4*шт.", spec)
    End Sub

    ' A quantity that can't be read as a number stops the accessory search: the specification
    ' keeps its items and its "#" tail as given, and the user is told.
    <Fact>
    Public Sub UnreadableQuantityKeepsTheSpecificationAndTells()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ru-RU")
        Dim work As String = Path.Combine(Path.GetTempPath(), "telrevan_clamp_" & Guid.NewGuid().ToString("N") & ".db")
        File.Copy(Path.Combine(Papka, "База", "DatabaseLEPPRO.db"), work)
        Using connection As New System.Data.SQLite.SQLiteConnection("Data Source=" & work), command As New System.Data.SQLite.SQLiteCommand("INSERT INTO Каталог (Номер, Позиция, Производитель, Еденица, Провод, Аналог) VALUES (9101, 'K 1', 'M', 'шт.', 'TELREVAN-2 A', 'C 1 M')", connection)
            connection.Open()
            command.ExecuteNonQuery()
        End Using
        Dim start As TELREVAN.Первоначальная = TELREVAN.My.MyProject.Forms.Первоначальная
        start.SQLite_DB = "Data Source=" & work
        start.Загрузка(TELREVAN.My.MyProject.Forms.Первоначальная_База)
        TELREVAN.My.MyProject.Forms.Form1.marcaOPOR = ""
        Dim spec As String = "П1*K 1 M*1.5*шт.#П2"
        Dim messages As New List(Of String)
        Using answer As New Timer With {.Interval = 300}
            AddHandler answer.Tick, Sub()
                                        For Each dialog As Form In Application.OpenForms.Cast(Of Form).Where(Function(d) d.GetType().Name = "MessageBoxForm").ToList()
                                            messages.Add(dialog.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(dialog))
                                            dialog.DialogResult = DialogResult.OK
                                        Next
                                    End Sub
            answer.Start()
            TELREVAN.My.MyProject.Forms.Корректировка_новая.SPECdop(spec, "TELREVAN-2 A", "")
        End Using
        System.Data.SQLite.SQLiteConnection.ClearAllPools()
        File.Delete(work)
        Assert.Equal("П1*K 1 M*1.5*шт.#П2", spec)
        Assert.Single(messages)
    End Sub

    ' The main window's own accessory search, given the same unreadable quantity, also keeps the
    ' specification as given and tells the user.
    <Fact>
    Public Sub MainWindowUnreadableQuantityKeepsTheSpecificationAndTells()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ru-RU")
        Dim work As String = Path.Combine(Path.GetTempPath(), "telrevan_clamp_" & Guid.NewGuid().ToString("N") & ".db")
        File.Copy(Path.Combine(Papka, "База", "DatabaseLEPPRO.db"), work)
        Using connection As New System.Data.SQLite.SQLiteConnection("Data Source=" & work), command As New System.Data.SQLite.SQLiteCommand("INSERT INTO Каталог (Номер, Позиция, Производитель, Еденица, Провод, Аналог) VALUES (9101, 'K 1', 'M', 'шт.', 'TELREVAN-2 A', 'C 1 M')", connection)
            connection.Open()
            command.ExecuteNonQuery()
        End Using
        Dim start As TELREVAN.Первоначальная = TELREVAN.My.MyProject.Forms.Первоначальная
        start.SQLite_DB = "Data Source=" & work
        start.Загрузка(TELREVAN.My.MyProject.Forms.Первоначальная_База)
        TELREVAN.My.MyProject.Forms.Form1.marcaOPOR = ""
        Dim spec As String = "П1*K 1 M*1.5*шт.#П2"
        Dim messages As New List(Of String)
        Using answer As New Timer With {.Interval = 300}
            AddHandler answer.Tick, Sub()
                                        For Each dialog As Form In Application.OpenForms.Cast(Of Form).Where(Function(d) d.GetType().Name = "MessageBoxForm").ToList()
                                            messages.Add(dialog.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(dialog))
                                            dialog.DialogResult = DialogResult.OK
                                        Next
                                    End Sub
            answer.Start()
            TELREVAN.My.MyProject.Forms.Form1.SPECdop(spec, "TELREVAN-2 A", "")
        End Using
        System.Data.SQLite.SQLiteConnection.ClearAllPools()
        File.Delete(work)
        Assert.Equal("П1*K 1 M*1.5*шт.#П2", spec)
        Assert.Single(messages)
    End Sub
End Class

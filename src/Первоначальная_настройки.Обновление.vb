' Imports user data from another database, lets the user pick a colour theme, and downloads sample
' DWG drawings. The import asks for confirmation and a .sdf or .db file, then makes a timestamped
' backup of the program's own DatabaseLEPPRO.db. It loads five tables from the chosen file into
' grids on Первоначальная_База, passes the path to BAZA or BAZACE, and then empties those grids.
' The theme combo box stores its index in STILLEPRPO and Первоначальная.STILLEPRPO, saves it into
' the caret-joined settings string, and recolours the form, tool strip, button and progress bar;
' the Load handler starts this by assigning the index. Each download handler confirms, asks for a
' path, downloads a fixed file with WebClient and shows a toast, and IAZIK chooses Russian (0) or
' English (1) text throughout.
Partial Public Class Первоначальная_настройки
    Inherits System.Windows.Forms.Form

    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButton53 As System.Windows.Forms.ToolStripButton
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog

    ''' <summary>
    ''' Added to the MsgBox style sums below; it has the same value as MsgBoxStyle.SystemModal,
    ''' which the error boxes name directly, so the confirmation prompts are system-modal as well.
    ''' </summary>
    Const TopMostMsg As Integer = &H1000& '#Расположение_окна_поверх_всех
    ''' <summary>
    ''' Only ever called with equal bounds: Random.Next(min, max) returns min when both are equal,
    ''' so Next(2000, 2000) is always 2000 and Next(100, 100) is always 100.
    ''' </summary>
    Dim rng As New System.Random '#Появление_плавающих_сообщений
    ''' <summary>
    ''' Theme index copied from ComboBox2; only 0, 1 and 2 change any colours in
    ''' ComboBox2_SelectedIndexChanged.
    ''' </summary>
    Dim STILLEPRPO As Integer
    Const DISTANCE As Integer = 10
    Dim IMAPOS As String
    ''' <summary>
    ''' Used only to send message &amp;H410 to the progress bar's window handle, where the wParam
    ''' values 1, 3 and 2 give the colours named in the theme handler's inline comments.
    ''' </summary>
    Declare Auto Function SendMessage Lib "user32.dll" Alias "SendMessage" (ByVal hWnd As IntPtr, ByVal msg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Int32
#Region "Обновление"
    ''' <summary>
    ''' Every path ends at HideProgress, so the bar shown before the file dialog is hidden again:
    ''' Exit Try, the GoTo, and an exception swallowed by the outermost Catch all lead there. Only
    ''' Visible and Minimum are set on the bar, and its value is never advanced during the import.
    ''' </summary>
    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click
        Try
            Dim MSGAction As String
            MSGAction = "ДОБАВИТЬ изменения из пользовательской базы???"
            If IAZIK = 1 Then MSGAction = "Add changes from the user database???"
            Dim MSGButton As New Microsoft.VisualBasic.MsgBoxStyle
            MSGButton = MsgBoxStyle.YesNoCancel
            Dim MSGStyle As New Microsoft.VisualBasic.MsgBoxStyle
            MSGStyle = MsgBoxStyle.Question
            Dim MSGTitle As String
            MSGTitle = "Сообщение"
            If IAZIK = 1 Then MSGTitle = "Message"

            Dim Result As New Microsoft.VisualBasic.MsgBoxResult
            ' The three values add up to one flag set: Yes/No/Cancel buttons, the question icon
            ' and the system-modal bit.
            Result = MsgBox(MSGAction, MSGButton + MSGStyle + TopMostMsg, MSGTitle)
            ' YesNoCancel can only return Yes, No or Cancel, so any answer but Yes leaves through
            ' Exit Try before anything is read or copied.
            If Result = MsgBoxResult.No Or Result = MsgBoxResult.Cancel Or Result = MsgBoxResult.Abort Or Result = MsgBoxResult.Ignore Then Exit Try
            ToolStripProgressBar1.Visible = True
            ToolStripProgressBar1.Minimum = 0
            OpenFileDialog1.Filter = "Файл базы данных (*.sdf и *.db)|*.sdf;*.db"
            If IAZIK = 1 Then OpenFileDialog1.Filter = "Database file (*.sdf и *.db)|*.sdf;*.db"
            OpenFileDialog1.InitialDirectory = 0
            OpenFileDialog1.FileName = ""
            Dim OldBASE As String
            OldBASE = ""
            ' The Else branch always exits, so below this point OldBASE always holds a path the
            ' user chose.
            If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                OldBASE = OpenFileDialog1.FileName
            Else
                If IAZIK = 0 Then MsgBox("Вы не выбрали базу данных!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка") Else MsgBox("You didn't select a database!!!!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                Exit Try
            End If
            Dim PUT As String
            ' PUTBAZASQLite is used as a folder path. The backup and the missing-database check
            ' both build their paths from it by appending a backslash and a name.
            PUT = Первоначальная.PUTBAZASQLite
            Try
                ' The backup is best effort. If the folder can't be created or the copy fails, the
                ' empty Catch lets the import go on with no snapshot.
                If My.Computer.FileSystem.DirectoryExists(PUT & "\Сохраненные базы") = False Then My.Computer.FileSystem.CreateDirectory(PUT & "\Сохраненные базы")
                ' The copy is named DatabaseLEPPRO followed by the current time as
                ' day.month.year_hour.minute.second, so each import run keeps its own snapshot
                ' beside the earlier ones.
                FileSystem.FileCopy(PUT & "\DatabaseLEPPRO.db", PUT & "\Сохраненные базы\DatabaseLEPPRO" & Format(Now, "dd.MM.yyyy_HH.mm.ss") & ".db")
            Catch ex As Exception
            End Try
            Try
                ' An empty DataGridView2 is read as a missing program database. The user sees the
                ' message, the folder is opened through the shell by Process.Start, and the GoTo
                ' skips the import entirely, leaving both Try blocks, which Visual Basic allows.
                If Первоначальная_База.DataGridView2.Rows.Count = 0 Then
                    MsgBox("Отсутствует файл базы данных в папке...", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                    Process.Start(Первоначальная.PUTBAZASQLite)
                    GoTo HideProgress
                End If
            Catch ex As Exception
            End Try

            ' The match ignores case, so ".db" in any case takes the SQLite branch.
            ' Every other file chosen through the filter is opened as SQL Server Compact.
            If OldBASE.EndsWith(".db", StringComparison.OrdinalIgnoreCase) Then 'Если старая БД sqlite


                Dim connectionString As String = "Data Source=" & OldBASE
                ' Created outside the Try so the Catch can reach it and close it; closing a
                ' connection that never opened has no effect.
                Dim connection As New System.Data.SQLite.SQLiteConnection(connectionString)
                ' Any exception in this branch ends the import with a message. Grids already filled keep
                ' the rows from the old file.
                Try

                    Dim dsPROEKT As New DataSet
                    Dim adapterPROEKT As New System.Data.SQLite.SQLiteDataAdapter

                    Dim dsKATALOG As New DataSet
                    Dim adapterKATALOG As New System.Data.SQLite.SQLiteDataAdapter

                    Dim dsOPOR As New DataSet
                    Dim adapterOPOR As New System.Data.SQLite.SQLiteDataAdapter

                    Dim dsMARKA As New DataSet
                    Dim adapterMARKA As New System.Data.SQLite.SQLiteDataAdapter

                    Dim dsProvodA4 As New DataSet
                    Dim adapterProvodA4 As New System.Data.SQLite.SQLiteDataAdapter

                    ' One open connection serves all five adapters. Because it is already open,
                    ' each Fill uses it as it is rather than opening and closing it per table.
                    connection.Open()

                    Dim selectSQL As String
                    selectSQL = "SELECT * FROM Проект"
                    adapterPROEKT = New System.Data.SQLite.SQLiteDataAdapter(selectSQL, connection)
                    Dim commandBuilderPROEKT As New System.Data.SQLite.SQLiteCommandBuilder(adapterPROEKT)
                    ' GetUpdateCommand makes the builder derive an UPDATE immediately. That needs
                    ' a primary key or unique column in the selected table, so a table without one
                    ' throws here, and the import ends in the Catch before BAZA is called.
                    adapterPROEKT.UpdateCommand = commandBuilderPROEKT.GetUpdateCommand()
                    ' Fill builds Tables(0) from the result's columns. The grid is bound to its
                    ' DefaultView, so later changes to that table, including the Clear after BAZA,
                    ' show in the grid at once.
                    adapterPROEKT.Fill(dsPROEKT)
                    Первоначальная_База.DataGridView11.DataSource = dsPROEKT.Tables(0).DefaultView

                    selectSQL = "SELECT * FROM Каталог"
                    adapterKATALOG = New System.Data.SQLite.SQLiteDataAdapter(selectSQL, connection)
                    Dim commandBuilderKATALOG As New System.Data.SQLite.SQLiteCommandBuilder(adapterKATALOG)
                    adapterKATALOG.UpdateCommand = commandBuilderKATALOG.GetUpdateCommand()
                    adapterKATALOG.Fill(dsKATALOG)
                    Первоначальная_База.DataGridView21.DataSource = dsKATALOG.Tables(0).DefaultView

                    selectSQL = "SELECT * FROM Опора"
                    adapterOPOR = New System.Data.SQLite.SQLiteDataAdapter(selectSQL, connection)
                    Dim commandBuilderOPOR As New System.Data.SQLite.SQLiteCommandBuilder(adapterOPOR)
                    adapterOPOR.UpdateCommand = commandBuilderOPOR.GetUpdateCommand()
                    adapterOPOR.Fill(dsOPOR)
                    Первоначальная_База.DataGridView31.DataSource = dsOPOR.Tables(0).DefaultView

                    selectSQL = "SELECT * FROM Стойка"
                    adapterMARKA = New System.Data.SQLite.SQLiteDataAdapter(selectSQL, connection)
                    Dim commandBuilderMARKA As New System.Data.SQLite.SQLiteCommandBuilder(adapterMARKA)
                    adapterMARKA.UpdateCommand = commandBuilderMARKA.GetUpdateCommand()
                    adapterMARKA.Fill(dsMARKA)
                    Первоначальная_База.DataGridView41.DataSource = dsMARKA.Tables(0).DefaultView


                    ' The tables load in a fixed order, Проект, Каталог, Опора, Стойка and Провод,
                    ' into DataGridView11, 21, 31, 41 and 51. The .sdf branch fills the same grids
                    ' in the same order.
                    selectSQL = "SELECT * FROM Провод"
                    adapterProvodA4 = New System.Data.SQLite.SQLiteDataAdapter(selectSQL, connection)
                    Dim commandBuilderProvodA4 As New System.Data.SQLite.SQLiteCommandBuilder(adapterProvodA4)
                    adapterProvodA4.UpdateCommand = commandBuilderProvodA4.GetUpdateCommand()
                    adapterProvodA4.Fill(dsProvodA4)
                    Первоначальная_База.DataGridView51.DataSource = dsProvodA4.Tables(0).DefaultView

                    ' Closed before BAZA runs, so this method no longer holds the chosen file open
                    ' when BAZA receives its path.
                    connection.Close()
                    ' Cell (1, 0) is the first row's; a table with one row is selected too.
                    Try
                        Первоначальная_База.DataGridView11.CurrentCell = Первоначальная_База.DataGridView11(1, 0)
                        Первоначальная_База.DataGridView21.CurrentCell = Первоначальная_База.DataGridView21(1, 0)
                        Первоначальная_База.DataGridView31.CurrentCell = Первоначальная_База.DataGridView31(1, 0)
                        Первоначальная_База.DataGridView41.CurrentCell = Первоначальная_База.DataGridView41(1, 0)
                        Первоначальная_База.DataGridView51.CurrentCell = Первоначальная_База.DataGridView51(1, 0)
                    Catch ex As Exception
                    End Try

                    ' BAZA gets only the path, and it runs while the five grids still show the
                    ' chosen file's rows; those rows are removed only after it returns.
                    BAZA(OldBASE)
                    Try
                        ' Clearing the bound tables empties all five grids again. The Clears share
                        ' one Try, so if one throws, the ones after it are skipped.
                        dsProvodA4.Tables(0).Rows.Clear()
                        dsPROEKT.Tables(0).Rows.Clear()
                        dsOPOR.Tables(0).Rows.Clear()
                        dsKATALOG.Tables(0).Rows.Clear()
                        dsMARKA.Tables(0).Rows.Clear()
                    Catch ex As Exception
                    End Try
                Catch ex As Exception
                    ' Reached by any failure in the SQLite branch, including Open on a file that
                    ' is not a readable SQLite database. A message appears only when IAZIK is 0 or
                    ' 1.
                    connection.Close()
                    If IAZIK = 0 Then MsgBox("Не удалось загрузить пользовательскую базу!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                    If IAZIK = 1 Then MsgBox("Failed to load the user database!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Error")
                End Try

            Else

                ' Here the connection and Open sit inside this outer Try, whose Catch is empty. A
                ' file SQL Server Compact can't open ends the import with no message, while
                ' failures after Open reach the inner Catch and show one.
                Try
                    Dim dsPROEKT As New DataSet
                    Dim dsKATALOG As New DataSet
                    Dim dsOPOR As New DataSet
                    Dim dsMARKA As New DataSet
                    Dim dsProvodLEP As New DataSet
                    Dim adapterPROEKT As SqlServerCe.SqlCeDataAdapter
                    ' One builder is attached to each new adapter in turn. No command is ever
                    ' requested from it, so unlike the SQLite branch, no table needs a key here.
                    Dim commandBuilderPROEKT As New SqlServerCe.SqlCeCommandBuilder
                    'sdf
                    Dim connection As New SqlServerCe.SqlCeConnection("Data Source = " & OldBASE)
                    Dim command As New SqlServerCe.SqlCeCommand
                    connection.Open()

                    Try
                        ' A single adapter variable is reused for all five SELECTs, but each Fill
                        ' goes into its own DataSet, so every grid gets a separate table.
                        adapterPROEKT = New SqlServerCe.SqlCeDataAdapter("SELECT * FROM [Проект]", connection)
                        commandBuilderPROEKT.DataAdapter = adapterPROEKT
                        adapterPROEKT.Fill(dsPROEKT)
                        Первоначальная_База.DataGridView11.DataSource = dsPROEKT.Tables(0).DefaultView


                        adapterPROEKT = New SqlServerCe.SqlCeDataAdapter("SELECT * FROM [Каталог]", connection)
                        commandBuilderPROEKT.DataAdapter = adapterPROEKT
                        adapterPROEKT.Fill(dsKATALOG)
                        Первоначальная_База.DataGridView21.DataSource = dsKATALOG.Tables(0).DefaultView

                        adapterPROEKT = New SqlServerCe.SqlCeDataAdapter("SELECT * FROM [Опора]", connection)
                        commandBuilderPROEKT.DataAdapter = adapterPROEKT
                        adapterPROEKT.Fill(dsOPOR)
                        Первоначальная_База.DataGridView31.DataSource = dsOPOR.Tables(0).DefaultView

                        ' The brackets are needed because these table names contain a space and a
                        ' slash; the SQLite branch reads tables named Стойка and Провод instead.
                        adapterPROEKT = New SqlServerCe.SqlCeDataAdapter("SELECT * FROM [Стойка ж/б]", connection)
                        commandBuilderPROEKT.DataAdapter = adapterPROEKT
                        adapterPROEKT.Fill(dsMARKA)
                        Первоначальная_База.DataGridView41.DataSource = dsMARKA.Tables(0).DefaultView

                        adapterPROEKT = New SqlServerCe.SqlCeDataAdapter("SELECT * FROM [Провода Zalnonix]", connection)
                        commandBuilderPROEKT.DataAdapter = adapterPROEKT
                        adapterPROEKT.Fill(dsProvodLEP)
                        Первоначальная_База.DataGridView51.DataSource = dsProvodLEP.Tables(0).DefaultView


                        ' Closed before the selection and BAZACE, matching the order in the SQLite
                        ' branch.
                        connection.Close()

                        Try
                            Первоначальная_База.DataGridView11.CurrentCell = Первоначальная_База.DataGridView11(1, 0)
                            Первоначальная_База.DataGridView21.CurrentCell = Первоначальная_База.DataGridView21(1, 0)
                            Первоначальная_База.DataGridView31.CurrentCell = Первоначальная_База.DataGridView31(1, 0)
                            Первоначальная_База.DataGridView41.CurrentCell = Первоначальная_База.DataGridView41(1, 0)
                            Первоначальная_База.DataGridView51.CurrentCell = Первоначальная_База.DataGridView51(1, 0)
                        Catch ex As Exception
                        End Try
                        ' BAZACE receives only the path and is called at the point where the
                        ' SQLite branch calls BAZA, while the grids still show the chosen file's
                        ' rows.
                        BAZACE(OldBASE)
                        Try
                            ' Empties the five bound grids after BAZACE returns; one failing Clear
                            ' skips the rest.
                            dsProvodLEP.Tables(0).Rows.Clear()
                            dsPROEKT.Tables(0).Rows.Clear()
                            dsOPOR.Tables(0).Rows.Clear()
                            dsKATALOG.Tables(0).Rows.Clear()
                            dsMARKA.Tables(0).Rows.Clear()
                        Catch ex As Exception
                        End Try
                    Catch ex As Exception
                        ' The connection is already open here, so Close releases the chosen file
                        ' before the message is shown.
                        connection.Close()
                        If IAZIK = 0 Then MsgBox("Не удалось загрузить пользовательскую базу!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                        If IAZIK = 1 Then MsgBox("Failed to load the user database!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Error")
                    End Try
                Catch ex As Exception
                End Try

            End If
        Catch ex As Exception
        End Try
' Target of the GoTo, and also where every other path of the handler arrives. Resetting Value to 0
' leaves the bar clean for the next import.
HideProgress:
        ToolStripProgressBar1.Visible = False
        ToolStripProgressBar1.Value = 0
    End Sub

    ''' <summary>The combo shows the theme the start read, and the form takes its colours.</summary>
    Private Sub Первоначальная_настройки_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Assigning the index raises SelectedIndexChanged whenever it differs from the current
        ' one, such as the initial -1. That handler paints the colours and also rewrites and saves
        ' the settings string on this load.
        ComboBox2.SelectedIndex = Первоначальная.STILLEPRPO
    End Sub

    ''' <summary>
    ''' Index 0, 1 and 2 select the green, gray and red themes. Any other index, such as -1, only
    ''' stores the value and leaves the colours as they are. The index is saved as field 0 of
    ''' Первоначальныенастройки, which the next start reads.
    ''' </summary>
    Private Sub ComboBox2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox2.SelectedIndexChanged
        Try
            STILLEPRPO = ComboBox2.SelectedIndex
            Первоначальная.STILLEPRPO = STILLEPRPO
            ' String.Join turns the five values into text with ^ between them. For theme 2 the
            ' string starts with 2^ and is followed by OKRUGLENIE, OKNO, SHABLON and PODPISI in
            ' that order. Any reader must split on ^ in the same order, and a ^ inside one of the
            ' values would shift every later field.
            My.Settings.Первоначальныенастройки = String.Join("^", STILLEPRPO, Первоначальная.OKRUGLENIE, Первоначальная.OKNO, Первоначальная.SHABLON, Первоначальная.PODPISI)
            ' Saved before any colour changes, so the choice persists even if painting fails in
            ' the inner Try.
            My.Settings.Save()
            ' Each theme sets the same four things: form background, tool strip, ToolStripButton53
            ' and the progress bar message.
            Try
                If STILLEPRPO = 0 Then 'Зелёный
                    Me.BackColor = Color.DarkGreen
                    ToolStrip1.BackColor = Color.FromArgb(0, 64, 0)
                    ToolStripButton53.BackColor = Color.FromArgb(192, 255, 192)
                    ' ProgressBar exposes the Windows control inside the ToolStripProgressBar, and
                    ' its Handle is the window that receives the message. Here wParam is 1, the
                    ' gray theme sends 3 and the red theme sends 2.
                    SendMessage(ToolStripProgressBar1.ProgressBar.Handle, &H410, 1, 0) 'Зелёный
                End If
                If STILLEPRPO = 1 Then 'Серый
                    Me.BackColor = Color.Gray
                    ToolStrip1.BackColor = Color.FromArgb(64, 64, 64)
                    ToolStripButton53.BackColor = Color.FromArgb(255, 255, 192)
                    SendMessage(ToolStripProgressBar1.ProgressBar.Handle, &H410, 3, 0) 'Жёлтый
                End If
                If STILLEPRPO = 2 Then 'Красный
                    Me.BackColor = Color.FromArgb(255, 30, 30)
                    ToolStrip1.BackColor = Color.Maroon
                    ToolStripButton53.BackColor = Color.FromArgb(255, 255, 192)
                    SendMessage(ToolStripProgressBar1.ProgressBar.Handle, &H410, 2, 0) 'Красный
                End If
            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Returns with nothing done on No or Cancel, or when the save dialog is cancelled. Any
    ''' exception after that, whether from the network, the address or writing the chosen file,
    ''' lands in the Catch.
    ''' </summary>
    Private Sub ToolStripMenuItem3_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem3.Click
        Try
            Dim MSGAction As String
            MSGAction = "Сохранить шаблон трассы в DWG???"
            If IAZIK = 1 Then MSGAction = "Save route template in DWG???"
            Dim MSGButton As New Microsoft.VisualBasic.MsgBoxStyle
            MSGButton = MsgBoxStyle.YesNoCancel
            Dim MSGStyle As New Microsoft.VisualBasic.MsgBoxStyle
            MSGStyle = MsgBoxStyle.Question
            Dim MSGTitle As String
            MSGTitle = "Сообщение"
            If IAZIK = 1 Then MSGTitle = "Message"

            Dim Result As New Microsoft.VisualBasic.MsgBoxResult
            Result = MsgBox(MSGAction, MSGButton + MSGStyle + TopMostMsg, MSGTitle)
            If Result = MsgBoxResult.No Or Result = MsgBoxResult.Cancel Or Result = MsgBoxResult.Abort Or Result = MsgBoxResult.Ignore Then Return
            ' Set on every run because SaveFileDialog1 is shared by all four download handlers and
            ' otherwise keeps the last name chosen in any of them.
            SaveFileDialog1.FileName = "Шаблон файла ВЛ"
            SaveFileDialog1.Filter = "(*.dwg)|*.dwg|All files (*.*)|*.*"
            If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Dim wClient As New System.Net.WebClient
                ' DownloadFile blocks the UI thread until the whole file is written, so the form
                ' does not respond during a slow download.
                wClient.DownloadFile("https://downloads.example/dwg/route-template.dwg", SaveFileDialog1.FileName)
                If IAZIK = 0 Then
                    Try
                        ' The toast is built with 2000 and the text, its height is forced to 100,
                        ' and any failure to show it is ignored, since the file is already saved
                        ' at this point.
                        Dim mm As New ToastForm(rng.Next(2000, 2000), "Файл скачан успешно, смотрите папку!!!")
                        mm.Height = rng.Next(100, 100)
                        mm.Show()
                    Catch ex As Exception
                    End Try
                End If
                If IAZIK = 1 Then
                    Try
                        ' The English text reports completion in general, while the Russian one
                        ' says the file was downloaded.
                        Dim mm As New ToastForm(rng.Next(2000, 2000), "Command completed successfully!!!")
                        mm.Height = rng.Next(100, 100)
                        mm.Show()
                    Catch ex As Exception
                    End Try
                End If
            End If
        Catch ex As Exception
            ' Shown for any exception in this handler, not only a network failure, and only when
            ' IAZIK is 0 or 1.
            If IAZIK = 0 Then MsgBox("Нет доступа к интернету!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
            If IAZIK = 1 Then MsgBox("No access to the Internet!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Error")
        End Try
    End Sub

    ''' <summary>
    ''' Same flow as ToolStripMenuItem3_Click, with a different prompt, suggested name and download
    ''' address.
    ''' </summary>
    Private Sub ToolStripMenuItem4_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem4.Click
        Try
            Dim MSGAction As String
            MSGAction = "Сохранить пример электрического расчёта в DWG???"
            If IAZIK = 1 Then MSGAction = "Save an example of an electrical calculation in a DWG???"
            Dim MSGButton As New Microsoft.VisualBasic.MsgBoxStyle
            MSGButton = MsgBoxStyle.YesNoCancel
            Dim MSGStyle As New Microsoft.VisualBasic.MsgBoxStyle
            MSGStyle = MsgBoxStyle.Question
            Dim MSGTitle As String
            MSGTitle = "Сообщение"
            If IAZIK = 1 Then MSGTitle = "Message"

            Dim Result As New Microsoft.VisualBasic.MsgBoxResult
            Result = MsgBox(MSGAction, MSGButton + MSGStyle + TopMostMsg, MSGTitle)
            If Result = MsgBoxResult.No Or Result = MsgBoxResult.Cancel Or Result = MsgBoxResult.Abort Or Result = MsgBoxResult.Ignore Then Return
            ' Overwrites the name left by the previous download so the dialog suggests this
            ' sample's name.
            SaveFileDialog1.FileName = "Пример электрического расчёта"
            SaveFileDialog1.Filter = "(*.dwg)|*.dwg|All files (*.*)|*.*"
            If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Dim wClient As New System.Net.WebClient
                ' Blocks the UI thread until the file is written; a failure goes to the shared
                ' Catch below.
                wClient.DownloadFile("https://downloads.example/dwg/electrical-example.dwg", SaveFileDialog1.FileName)
                If IAZIK = 0 Then
                    Try
                        Dim mm As New ToastForm(rng.Next(2000, 2000), "Файл скачан успешно, смотрите папку!!!")
                        mm.Height = rng.Next(100, 100)
                        mm.Show()
                    Catch ex As Exception
                    End Try
                End If
                If IAZIK = 1 Then
                    Try
                        Dim mm As New ToastForm(rng.Next(2000, 2000), "Command completed successfully!!!")
                        mm.Height = rng.Next(100, 100)
                        mm.Show()
                    Catch ex As Exception
                    End Try
                End If
            End If
        Catch ex As Exception
            If IAZIK = 0 Then MsgBox("Нет доступа к интернету!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
            If IAZIK = 1 Then MsgBox("No access to the Internet!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Error")
        End Try
    End Sub

    ''' <summary>
    ''' Same flow as ToolStripMenuItem3_Click, with a different prompt, suggested name and download
    ''' address.
    ''' </summary>
    Private Sub ToolStripMenuItem5_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem5.Click
        Try
            Dim MSGAction As String
            MSGAction = "Сохранить пример механического расчёта в DWG???"
            If IAZIK = 1 Then MSGAction = "Save an example of a mechanical calculation in a DWG???"
            Dim MSGButton As New Microsoft.VisualBasic.MsgBoxStyle
            MSGButton = MsgBoxStyle.YesNoCancel
            Dim MSGStyle As New Microsoft.VisualBasic.MsgBoxStyle
            MSGStyle = MsgBoxStyle.Question
            Dim MSGTitle As String
            MSGTitle = "Сообщение"
            If IAZIK = 1 Then MSGTitle = "Message"

            Dim Result As New Microsoft.VisualBasic.MsgBoxResult
            Result = MsgBox(MSGAction, MSGButton + MSGStyle + TopMostMsg, MSGTitle)
            If Result = MsgBoxResult.No Or Result = MsgBoxResult.Cancel Or Result = MsgBoxResult.Abort Or Result = MsgBoxResult.Ignore Then Return
            ' Overwrites the name left by the previous download so the dialog suggests this
            ' sample's name.
            SaveFileDialog1.FileName = "Пример механического расчёта"
            SaveFileDialog1.Filter = "(*.dwg)|*.dwg|All files (*.*)|*.*"
            If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Dim wClient As New System.Net.WebClient
                ' Blocks the UI thread until the file is written; any failure shows the
                ' no-Internet message below.
                wClient.DownloadFile("https://downloads.example/dwg/mechanical-example.dwg", SaveFileDialog1.FileName)
                If IAZIK = 0 Then
                    Try
                        Dim mm As New ToastForm(rng.Next(2000, 2000), "Файл скачан успешно, смотрите папку!!!")
                        mm.Height = rng.Next(100, 100)
                        mm.Show()
                    Catch ex As Exception
                    End Try
                End If
                If IAZIK = 1 Then
                    Try
                        Dim mm As New ToastForm(rng.Next(2000, 2000), "Command completed successfully!!!")
                        mm.Height = rng.Next(100, 100)
                        mm.Show()
                    Catch ex As Exception
                    End Try
                End If
            End If
        Catch ex As Exception
            If IAZIK = 0 Then MsgBox("Нет доступа к интернету!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
            If IAZIK = 1 Then MsgBox("No access to the Internet!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Error")
        End Try
    End Sub

    ''' <summary>
    ''' Same prompt and suggested name as ToolStripMenuItem3_Click, but a different download
    ''' address. It has no Handles clause, so it runs only if attached with AddHandler.
    ''' </summary>
    Private Sub ToolStripMenuItem6_Click(sender As Object, e As EventArgs)
        Try
            Dim MSGAction As String
            MSGAction = "Сохранить шаблон трассы в DWG???"
            If IAZIK = 1 Then MSGAction = "Save route template in DWG???"
            Dim MSGButton As New Microsoft.VisualBasic.MsgBoxStyle
            MSGButton = MsgBoxStyle.YesNoCancel
            Dim MSGStyle As New Microsoft.VisualBasic.MsgBoxStyle
            MSGStyle = MsgBoxStyle.Question
            Dim MSGTitle As String
            MSGTitle = "Сообщение"
            If IAZIK = 1 Then MSGTitle = "Message"

            Dim Result As New Microsoft.VisualBasic.MsgBoxResult
            Result = MsgBox(MSGAction, MSGButton + MSGStyle + TopMostMsg, MSGTitle)
            If Result = MsgBoxResult.No Or Result = MsgBoxResult.Cancel Or Result = MsgBoxResult.Abort Or Result = MsgBoxResult.Ignore Then Return
            SaveFileDialog1.FileName = "Шаблон файла ВЛ"
            SaveFileDialog1.Filter = "(*.dwg)|*.dwg|All files (*.*)|*.*"
            If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Dim wClient As New System.Net.WebClient
                ' The only difference from ToolStripMenuItem3_Click is this address, so the two
                ' handlers save different files under the same suggested name.
                wClient.DownloadFile("https://downloads.example/dwg/route-template-2.dwg", SaveFileDialog1.FileName)
                If IAZIK = 0 Then
                    Try
                        Dim mm As New ToastForm(rng.Next(2000, 2000), "Файл скачан успешно, смотрите папку!!!")
                        mm.Height = rng.Next(100, 100)
                        mm.Show()
                    Catch ex As Exception
                    End Try
                End If
                If IAZIK = 1 Then
                    Try
                        Dim mm As New ToastForm(rng.Next(2000, 2000), "Command completed successfully!!!")
                        mm.Height = rng.Next(100, 100)
                        mm.Show()
                    Catch ex As Exception
                    End Try
                End If
            End If
        Catch ex As Exception
            If IAZIK = 0 Then MsgBox("Нет доступа к интернету!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
            If IAZIK = 1 Then MsgBox("No access to the Internet!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Error")
        End Try
    End Sub
#End Region


End Class

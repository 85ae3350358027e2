' Replaces the user's SQLite database with the copy shipped in the program's База folder, after
' the user confirms and the old file is backed up. DatabaseLEPPRO.db is first copied to a
' timestamped file under Сохраненные базы and then overwritten. The five tables Проект, Каталог,
' Опора, Стойка and Провод are reloaded into the shared adapters and DataSets of Первоначальная
' and bound to grids 1–5 of Первоначальная_База. The same tables are then read from the backup
' into local DataSets bound to grids 11–51, and the backup path goes to BAZA. Every exit,
' including cancel and errors, ends at the Конец label, which hides the progress bar.
Imports System.Data
Imports System.Management
Imports System.IO
Imports System.Data.SqlClient
Imports System.Data.SqlServerCe
Imports System.Data.SQLite

Partial Public Class Первоначальная_настройки
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Language switch for the texts in this handler: 1 selects the English strings, any other
    ''' value keeps the Russian ones.
    ''' </summary>
    Public IAZIK As Integer

    ''' <summary>
    ''' This handler only shows the bar and sets its Minimum to 0. At Конец it hides the bar and
    ''' resets Value to 0.
    ''' </summary>
    Friend WithEvents ToolStripProgressBar1 As System.Windows.Forms.ToolStripProgressBar

    ''' <summary>
    ''' The replacement order matters: confirm, back up, overwrite, reload the fresh tables, check
    ''' the catalog, then load the backup for comparison.
    ''' </summary>
    Private Sub Button5_Click(sender As System.Object, e As System.EventArgs) Handles Button5.Click

        Try

            'Копируем файл базы на всякий случай
            Dim otvet As String = "ОБНОВИТЬ/ЗАМЕНИТЬ базу данных на версию №" & Первоначальная.VERSIA & " с учётом пользовательских изменений???"
            If IAZIK = 1 Then otvet = "Update/replace database with version №" & Первоначальная.VERSIA & " based on user changes???"
            Dim zag As String
            Dim stil As MsgBoxStyle = MsgBoxStyle.YesNoCancel
            zag = "Сообщение"
            If IAZIK = 1 Then zag = "Message"
            Dim otvet1 As MsgBoxResult = MsgBox(otvet, stil + MsgBoxStyle.Question + TopMostMsg, zag)
            ' Only Yes reaches the replacement. No, or Cancel (which closing the box also
            ' returns), jumps straight to the cleanup at Конец.
            If otvet1 = MsgBoxResult.No Or otvet1 = MsgBoxResult.Cancel Or otvet1 = MsgBoxResult.Abort Or otvet1 = MsgBoxResult.Ignore Then
                GoTo Конец
            Else

                ToolStripProgressBar1.Visible = True
                ToolStripProgressBar1.Minimum = 0
                ' Holds the backup file path. It is assigned before the copy is attempted, so it
                ' names the intended file even when that copy failed.
                Dim ффофо As String = ""
                Dim путь As String = Первоначальная.PUTBAZASQLite

                'Сохраняем старую базу пользователя
                Try
                    ' The file name carries day.month.year_hour.minute.second, so runs in
                    ' different seconds never share a backup file.
                    If Not My.Computer.FileSystem.DirectoryExists(путь & "\Сохраненные базы") Then My.Computer.FileSystem.CreateDirectory(путь & "\Сохраненные базы")
                    ффофо = путь & "\Сохраненные базы\DatabaseLEPPRO" & Format(Now, "dd.MM.yyyy_HH.mm.ss") & ".db"
                    ' This backup must run before the copy below, because that copy overwrites the
                    ' same DatabaseLEPPRO.db. If the copy fails while a user database exists, the
                    ' replacement is abandoned.
                    FileCopy(путь & "\DatabaseLEPPRO.db", ффофо)
                Catch ex As Exception
                    ' A failed copy aborts only when a user database exists. On a first run with
                    ' no file, the replacement goes ahead without a backup, and reading the
                    ' never-created backup later fails inside the Catch around the user-database
                    ' step.
                    If My.Computer.FileSystem.FileExists(путь & "\DatabaseLEPPRO.db") Then
                        MsgBox(ex.Message, MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, zag)
                        GoTo Конец
                    End If
                End Try

                'Копируем базу из директории программы в папку БАЗЫ 
                Dim out2Рабочий_файл = System.Windows.Forms.Application.StartupPath & "\" & "База" & "\" & "DatabaseLEPPRO.db"
                Dim in2Рабочий_файл = Первоначальная.PUTBAZASQLite & "\" & "DatabaseLEPPRO.db"
                ' This overwrites the user's file that the backup above preserved. If the shipped
                ' file is missing, the outer Catch shows the error and execution still reaches
                ' Конец.
                FileCopy(out2Рабочий_файл, in2Рабочий_файл)

                'Очищаем существующие DataSet в ПЕРВОНАЧАЛЬНОЙ Но это лишнее.
                Try

                    Первоначальная.dsПровод.Tables(0).Rows.Clear()
                    Первоначальная.dsПроект.Tables(0).Rows.Clear()
                    Первоначальная.dsОпора.Tables(0).Rows.Clear()
                    Первоначальная.dsКаталог.Tables(0).Rows.Clear()
                    Первоначальная.dsСтойка.Tables(0).Rows.Clear()

                Catch ex As Exception
                End Try


                ' Fill appends to an existing table, which is why the shared tables were emptied
                ' first. That Clear fails harmlessly when no table exists yet. All five tables
                ' share one Try, so a failure on one table leaves the later ones unloaded and
                ' unbound.
                Try
                    'На всякий случай.Подключение DataGridView к основной базе 
                    Dim connect2 As New SQLiteConnection(Первоначальная.SQLite_DB)
                    ' Uses the shared connection string from Первоначальная. The connection is
                    ' closed only if every table loads.
                    connect2.Open()

                    'Таблица Проект 
                    Dim MySql As String = "SELECT * FROM Проект"
                    Первоначальная.daПроект = New SQLiteDataAdapter(MySql, connect2)
                    ' The builder derives the UPDATE from the SELECT * and stores it on the shared
                    ' adapter, so later edits to this grid's table can be written back.
                    Dim commandBuilder As New SQLiteCommandBuilder(Первоначальная.daПроект)
                    Первоначальная.daПроект.UpdateCommand = commandBuilder.GetUpdateCommand

                    Первоначальная.daПроект.Fill(Первоначальная.dsПроект)
                    Первоначальная_База.DataGridView1.DataSource = Первоначальная.dsПроект.Tables(0).DefaultView

                    'Таблица Каталог
                    MySql = "SELECT * FROM Каталог"
                    Первоначальная.daКаталог = New SQLiteDataAdapter(MySql, connect2)
                    Dim commandBuilder2 As New SQLiteCommandBuilder(Первоначальная.daКаталог)
                    Первоначальная.daКаталог.UpdateCommand = commandBuilder2.GetUpdateCommand

                    Первоначальная.daКаталог.Fill(Первоначальная.dsКаталог)
                    Первоначальная_База.DataGridView2.DataSource = Первоначальная.dsКаталог.Tables(0).DefaultView

                    'Таблица Опора
                    MySql = "SELECT * FROM Опора"
                    Первоначальная.daОпора = New SQLiteDataAdapter(MySql, connect2)
                    Dim commandBuilder3 As New SQLiteCommandBuilder(Первоначальная.daОпора)
                    Первоначальная.daОпора.UpdateCommand = commandBuilder3.GetUpdateCommand

                    Первоначальная.daОпора.Fill(Первоначальная.dsОпора)
                    Первоначальная_База.DataGridView3.DataSource = Первоначальная.dsОпора.Tables(0).DefaultView

                    'Таблица Стойка
                    MySql = "SELECT * FROM Стойка"
                    Первоначальная.daСтойка = New SQLiteDataAdapter(MySql, connect2)
                    Dim commandBuilder7 As New SQLiteCommandBuilder(Первоначальная.daСтойка)
                    Первоначальная.daСтойка.UpdateCommand = commandBuilder7.GetUpdateCommand

                    Первоначальная.daСтойка.Fill(Первоначальная.dsСтойка)
                    Первоначальная_База.DataGridView4.DataSource = Первоначальная.dsСтойка.Tables(0).DefaultView

                    'Таблица Провод 
                    MySql = "SELECT * FROM Провод"
                    Первоначальная.daПровод = New SQLiteDataAdapter(MySql, connect2)
                    Dim commandBuilder6 As New SQLiteCommandBuilder(Первоначальная.daПровод)
                    Первоначальная.daПровод.UpdateCommand = commandBuilder6.GetUpdateCommand

                    Первоначальная.daПровод.Fill(Первоначальная.dsПровод)
                    Первоначальная_База.DataGridView5.DataSource = Первоначальная.dsПровод.Tables(0).DefaultView

                    'Закрываем подключение
                    connect2.Close()

                Catch ex As Exception
                End Try

                'Выводим первые записи 
                Try
                    Первоначальная_База.DataGridView1.CurrentCell = Первоначальная_База.DataGridView1(1, 0)
                    Первоначальная_База.DataGridView2.CurrentCell = Первоначальная_База.DataGridView2(1, 0)
                    Первоначальная_База.DataGridView3.CurrentCell = Первоначальная_База.DataGridView3(1, 0)
                    Первоначальная_База.DataGridView4.CurrentCell = Первоначальная_База.DataGridView4(1, 0)
                    Первоначальная_База.DataGridView5.CurrentCell = Первоначальная_База.DataGridView5(1, 0)

                Catch ex As Exception
                End Try

                ' Проверяем содержит ли каталог первоначальные данные.
                Try
                    ' Каталог is used as the sign that the fresh database loaded. A row count of 0
                    ' means its grid got no data, for example because the copy or Fill failed.
                    Dim прГодеИзготовл As Integer = Первоначальная_База.DataGridView2.Rows.Count
                    If прГодеИзготовл = 0 Then
                        MsgBox("Отсутствует файл базы данных в папке...", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                        'Открываем окно с базами
                        System.Diagnostics.Process.Start(Первоначальная.PUTBAZASQLite)
                        ' Skips the backup comparison entirely.
                        GoTo Конец
                    End If
                Catch ex As Exception

                End Try

                ' Надо заполнить базу Первоначальной из базы пользователя .

                Try

                    ' These local DataSets keep the backup's rows apart from the shared ones that
                    ' now hold the fresh database.
                    Dim dsПроект As New DataSet
                    Dim daПроект As New SQLiteDataAdapter
                    Dim dsКаталог As New DataSet
                    Dim daКаталог As New SQLiteDataAdapter
                    Dim dsОпора As New DataSet
                    Dim daОпора As New SQLiteDataAdapter
                    Dim dsСтойка As New DataSet
                    Dim daСтойка As New SQLiteDataAdapter
                    Dim dsПровод As New DataSet
                    Dim daПровод As New SQLiteDataAdapter

                    ' Points at the backup made above, not at the freshly copied database.
                    Dim строка As String = "Data Source=" & ффофо
                    ' Using disposes the connection even when a Fill throws. That throw is then
                    ' swallowed by the Catch enclosing this step.
                    Using connect As New SQLiteConnection(строка)
                    connect.Open()

                    'Таблица Проект 
                    Dim MySql As String = "SELECT * FROM Проект"
                    daПроект = New SQLiteDataAdapter(MySql, connect)
                    Dim commandBuilder As New SQLiteCommandBuilder(daПроект)
                    daПроект.UpdateCommand = commandBuilder.GetUpdateCommand

                    daПроект.Fill(dsПроект)
                    Первоначальная_База.DataGridView11.DataSource = dsПроект.Tables(0).DefaultView


                    'Таблица Каталог 
                    MySql = "SELECT * FROM Каталог"
                    daКаталог = New SQLiteDataAdapter(MySql, connect)
                    Dim commandBuilder2 As New SQLiteCommandBuilder(daКаталог)
                    daКаталог.UpdateCommand = commandBuilder2.GetUpdateCommand

                    daКаталог.Fill(dsКаталог)
                    Первоначальная_База.DataGridView21.DataSource = dsКаталог.Tables(0).DefaultView


                    'Таблица Опора 
                    MySql = "SELECT * FROM Опора"
                    daОпора = New SQLiteDataAdapter(MySql, connect)
                    Dim commandBuilder3 As New SQLiteCommandBuilder(daОпора)
                    daОпора.UpdateCommand = commandBuilder3.GetUpdateCommand

                    daОпора.Fill(dsОпора)
                    Первоначальная_База.DataGridView31.DataSource = dsОпора.Tables(0).DefaultView

                    'Таблица Стойка 
                    MySql = "SELECT * FROM Стойка"
                    daСтойка = New SQLiteDataAdapter(MySql, connect)
                    Dim commandBuilder4 As New SQLiteCommandBuilder(daСтойка)
                    daСтойка.UpdateCommand = commandBuilder4.GetUpdateCommand

                    daСтойка.Fill(dsСтойка)
                    Первоначальная_База.DataGridView41.DataSource = dsСтойка.Tables(0).DefaultView

                    'Таблица Провод 
                    MySql = "SELECT * FROM Провод"
                    daПровод = New SQLiteDataAdapter(MySql, connect)
                    Dim commandBuilder5 As New SQLiteCommandBuilder(daПровод)
                    daПровод.UpdateCommand = commandBuilder5.GetUpdateCommand

                    daПровод.Fill(dsПровод)
                    Первоначальная_База.DataGridView51.DataSource = dsПровод.Tables(0).DefaultView

                    ' Grids 11–51 stay bound to these local tables after the connection is closed,
                    ' because Fill has already copied the rows into memory.
                    connect.Close()
                    End Using


                    'Выводим первые записи 
                    Try
                        Первоначальная_База.DataGridView11.CurrentCell = Первоначальная_База.DataGridView11(1, 0)
                        Первоначальная_База.DataGridView21.CurrentCell = Первоначальная_База.DataGridView21(1, 0)
                        Первоначальная_База.DataGridView31.CurrentCell = Первоначальная_База.DataGridView31(1, 0)
                        Первоначальная_База.DataGridView41.CurrentCell = Первоначальная_База.DataGridView41(1, 0)
                        Первоначальная_База.DataGridView51.CurrentCell = Первоначальная_База.DataGridView51(1, 0)
                    Catch ex As Exception

                    End Try

                    'вкладка База
                    BAZA(ффофо)


                    'очищаем  DataSet
                    Try

                        ' Grids 11–51 are bound to these tables' default views, so clearing the
                        ' rows also empties those grids. Anything BAZA needs from them must
                        ' already have been taken.
                        dsПровод.Tables(0).Rows.Clear()
                        dsПроект.Tables(0).Rows.Clear()
                        dsОпора.Tables(0).Rows.Clear()
                        dsКаталог.Tables(0).Rows.Clear()
                        dsСтойка.Tables(0).Rows.Clear()

                    Catch ex As Exception
                    End Try
                Catch ex As Exception

                End Try


            End If

        Catch ex As Exception
            ' After the message, execution leaves the Try and falls through to Конец, so the
            ' progress bar is still reset.
            MsgBox(ex.Message, MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
        End Try

Конец:
        ' Both the GoTo exits and the normal completion arrive here.
        ToolStripProgressBar1.Visible = False
        ToolStripProgressBar1.Value = 0


    End Sub


End Class

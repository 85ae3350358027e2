Imports System.IO
Imports System.Data.SQLite

''' <summary>
''' Стартовая форма. Берет настройки, открывает рабочую базу DatabaseLEPPRO.db и загружает
''' таблицы Проект, Каталог, Опора, Стойка и Провод в наборы данных и в сетки 1-5 формы
''' Первоначальная_База, которые читают все остальные формы.
''' </summary>
Public Class Первоначальная

    'Стиль окон: 0 - зелёный, 1 - серый, 2 - красный
    Public STILLEPRPO As Integer = 0
    'Формат округления длин
    Public OKRUGLENIE As String = "0.00"
    '1 - окна прилипают к краям экрана
    Public OKNO As Integer = 0
    '1 - команды построения не выполняются
    Public MOZHNO99 As Integer = 0
    'Папка шаблонов и папка подписей, "0" - папки программы
    Public SHABLON As String = "0"
    Public PODPISI As String = "0"
    'Папка рабочей базы и строка подключения к ней
    Public PUTBAZASQLite As String = ""
    Public SQLite_DB As String = ""
    'Версия базы, которую программа несет в папке База
    Public VERSIA As String = "1"

    Public dsПроект As New DataSet
    Public daПроект As New SQLiteDataAdapter
    Public dsКаталог As New DataSet
    Public daКаталог As New SQLiteDataAdapter
    Public dsОпора As New DataSet
    Public daОпора As New SQLiteDataAdapter
    Public dsСтойка As New DataSet
    Public daСтойка As New SQLiteDataAdapter
    Public dsПровод As New DataSet
    Public daПровод As New SQLiteDataAdapter

    ''' <summary>
    ''' Loads the settings and the catalogue and opens the main window. The start window then goes
    ''' out of sight; after a failed load it stays and says so.
    ''' </summary>
    Private Sub Первоначальная_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        Try
            Application.DoEvents()
            Настройки()
            Загрузка(Первоначальная_База)
            Label1.Text = "TELREVAN" & vbCrLf & "Каталог загружен, записей: " & Первоначальная_База.DataGridView2.Rows.Count
        Catch ex As Exception
            Label1.Text = "TELREVAN" & vbCrLf & "Каталог не загружен: " & ex.Message
        End Try
        Form1.Show()
        If Label1.Text.Contains("Каталог загружен") Then Hide()
    End Sub

    ''' <summary>Its close box ends the program as the main window's does.</summary>
    Private Sub Первоначальная_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If e.CloseReason = CloseReason.UserClosing Then Application.Exit()
    End Sub

    ''' <summary>
    ''' Настройки программы: папка базы (ПутьБД, "0" - папка TELREVAN\База в данных приложений
    ''' пользователя, при первом запуске копия базы программы) и общие значения
    ''' Первоначальныенастройки через "^": стиль, округление, окна, шаблоны, подписи.
    ''' </summary>
    Public Sub Настройки()
        Dim своя As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "TELREVAN", "База")
        PUTBAZASQLite = своя
        Try
            If My.Settings.ПутьБД <> "0" AndAlso My.Settings.ПутьБД <> "" Then PUTBAZASQLite = My.Settings.ПутьБД
        Catch ex As Exception
        End Try
        If PUTBAZASQLite = своя AndAlso Not File.Exists(своя & "\DatabaseLEPPRO.db") Then
            Directory.CreateDirectory(своя)
            File.Copy(Application.StartupPath & "\База\DatabaseLEPPRO.db", своя & "\DatabaseLEPPRO.db")
        End If
        SQLite_DB = "Data Source=" & PUTBAZASQLite & "\DatabaseLEPPRO.db"
        Try
            If My.Settings.Первоначальныенастройки <> "0" Then
                Dim s() As String = My.Settings.Первоначальныенастройки.Split("^"c)
                STILLEPRPO = CInt(s(0))
                OKRUGLENIE = s(1)
                OKNO = CInt(s(2))
                SHABLON = s(3)
                PODPISI = s(4)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Загружает пять таблиц рабочей базы (SQLite_DB) в наборы данных и в сетки 1-5 формы baza.
    ''' </summary>
    Public Sub Загрузка(baza As Первоначальная_База)
        Dim connect As New SQLiteConnection(SQLite_DB & ";FailIfMissing=True")
        connect.Open()
        Try
            Dim grids() As DataGridView = {baza.DataGridView1, baza.DataGridView2, baza.DataGridView3, baza.DataGridView4, baza.DataGridView5}
            Dim tables() As String = {"Проект", "Каталог", "Опора", "Стойка", "Провод"}
            Dim sets() As DataSet = {dsПроект, dsКаталог, dsОпора, dsСтойка, dsПровод}
            Dim adapters(4) As SQLiteDataAdapter
            For i As Integer = 0 To 4
                sets(i).Clear()
                adapters(i) = New SQLiteDataAdapter("SELECT * FROM " & tables(i), connect)
                ' Команда обновления нужна, чтобы правки в сетках записывались обратно в базу.
                ' A row is found by its number. The catalogue keeps an empty field as '', and so do these
                ' rows (not the NULL of a row filled from an older catalogue), so the builders that
                ' "Обновить базу данных" makes, which find a row by every field, find it too.
                Dim commandBuilder As New SQLiteCommandBuilder(adapters(i)) With {.ConflictOption = ConflictOption.OverwriteChanges}
                adapters(i).UpdateCommand = commandBuilder.GetUpdateCommand
                adapters(i).Fill(sets(i))
                RemoveHandler sets(i).Tables(0).ColumnChanging, AddressOf ПустоеПоле
                AddHandler sets(i).Tables(0).ColumnChanging, AddressOf ПустоеПоле
                grids(i).DataSource = sets(i).Tables(0).DefaultView
                ProgressBar1.Value = i + 1
            Next
            daПроект = adapters(0)
            daКаталог = adapters(1)
            daОпора = adapters(2)
            daСтойка = adapters(3)
            daПровод = adapters(4)
        Finally
            connect.Close()
        End Try
    End Sub

    ''' <summary>An empty value written into a text field of a loaded table is kept as '', as the catalogue file keeps it.</summary>
    Private Sub ПустоеПоле(sender As Object, e As DataColumnChangeEventArgs)
        If (e.ProposedValue Is Nothing OrElse e.ProposedValue Is DBNull.Value) AndAlso e.Column.DataType Is GetType(String) Then e.ProposedValue = ""
    End Sub
End Class

' Holds the form's public settings and drawing state, and provides helpers for loading a template
' drawing and for showing or hiding tabs. The constructor enables cancellation on the second
' background worker. InsertBlock1 passes the template file from the application's Файлы folder to
' InsertBlock. InsertBlock places that drawing as a block at the origin of the active document's
' model space, then deletes the reference at once. TabShow adds a tab page to a given tab control
' or removes it.
Partial Public Class Кабель_основная
    Inherits System.Windows.Forms.Form

    Dim ZAKR As Integer = 0
    Public TN(2) As Double
    Public ObhandleKL As String = "", ObhandlePRI As String = ""
    Dim koff As Integer = 1
    Public svoistva(42) As String
    Dim sohr As Integer = 0
    Dim rng As New Random
    Public Obhandle1 As String = "", Obhandle2 As String = ""
    Public VSEIMALINII(1000, 100) As String
    Public TN1(2), TN2(2) As Double
    Public KOFshrift As Double = 1
    Public KofTR1 As String = ""
    Public KofTR2 As String = "тр.%%C"
    Public KofTR3 As String = ""
    Public KofTR4 As String = "+"
    Public KofTR As String = "1"
    Public KofTTR As String = "3"
    Public RAZtruba As String = "2,3"
    Public RAZgnb As String = "2,3"
    ''' <summary>
    ''' Ends with a backslash, so file names can be appended directly.
    ''' </summary>
    Dim put1 As String = Application.StartupPath + "\Файлы\"
    Public RIS As Double = 0
    Dim IZMNAIM1 As Integer = 0
    Dim izm100 As Integer = 0
    Public MASSIVPAM As String = ""
    Public linii As Integer = 0
    Public Namelinii As String = ""
    Dim OMAX As Integer = 0, OKOF As Integer = 0
    Public PICKET As String = "1"
    Public PICKETL As String = "100"
    Public PICKETAZH As String = "1"
    Public TEKST As String = "ПК"
    Public NACH As String = "0"
    Public MOZHNO As String = "0"
    Public RAST As Double = 5
    Public OSTRUB As Integer = 0
    Public SLOYOTM As String = "Отметки ЗП"
    Public OSTRUB1 As Integer = 0
    Public USMOZHNO As String = "0"
    Public USFAIL As String = ""
    Public USEXCEL As String = ""
    Public USREVERS As String = "0"
    Public USRADIUS As String = "2,5"
    Public nompol As Integer = 1

    Dim masdl(3, 10000)
    Dim koldl As Integer = 0
    Dim Activdocdl = Nothing
    Dim Kolmuf As Integer = 3

    Public Sub New()
        InitializeComponent()
        ' Without this, calling CancelAsync on BackgroundWorker2 would throw an
        ' InvalidOperationException.
        BackgroundWorker2.WorkerSupportsCancellation = True
    End Sub

    Sub InsertBlock1()
        Try
            ' Any exception from loading the template is swallowed here, so a failure leaves no
            ' trace.
            InsertBlock(Application.StartupPath + "\Файлы\Шаблон_кабель.dwg", 0)
        Catch ex As Exception
        End Try
    End Sub

    Public Sub InsertBlock(ByVal blockpath As String, ByVal rotation As Double)
        Try
            Dim position(2) As Double
            Dim angle As Object = rotation
            angle = rotation * 3.141592 / 180
            position(0) = 0
            position(1) = 0
            position(2) = 0
            ' Placed at (0,0,0) with unit scale and zero rotation. The reference is deleted right
            ' after, so only the block definition loaded from the file stays in the drawing.
            ' Failures, such as a missing file, are swallowed by the empty Catch.
            Dim objBlockRef = Activdoc.ModelSpace.InsertBlock(position, blockpath, 1.0, 1.0, 1.0, 0.0)
            objBlockRef.delete()
        Catch ex As Exception
        End Try
    End Sub

    Sub TabShow(ByVal TabControlName As System.Windows.Forms.TabControl, _
            ByVal TabPageName As System.Windows.Forms.Control, _
            ByVal ShowHide_True_False As Boolean, Optional ByVal Index As Integer = 0)
        ' Both branches check Contains first, so showing an already present page or hiding an
        ' absent one does nothing. Showing a page with Index 0 puts it first. An Index above the
        ' current page count makes Insert throw, and nothing here catches it.
        If ShowHide_True_False = True Then
            ' Если ShowHide_True_False=True, то делаем вкладку видимой.
            If TabControlName.Contains(TabPageName) = False Then
                ' Если вкладки нет в коллекции вкладок, то...
                TabControlName.TabPages.Insert(Index, TabPageName)
                ' ...вставляем вкладку в коллекцию с заданным индексом.
            End If
        ElseIf ShowHide_True_False = False Then
            ' Если ShowHide_True_False=False, то делаем вкладку невидимой.
            If TabControlName.Contains(TabPageName) = True Then
                ' Если вкладка существует в коллекции вкладок, то...
                TabControlName.TabPages.Remove(TabPageName)
                ' ...удаляем её из коллекции вкладок.
            End If
        End If
    End Sub

End Class

''' <summary>
''' Всплывающее сообщение: показывает текст и закрывается само через заданное число миллисекунд.
''' Вызов: New ToastForm(мс, текст), затем .Height и .Show().
''' </summary>
Public Class ToastForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer

    Public Sub New(ByVal duration As Integer, ByVal message As String)
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = message
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Timer1
        '
        Me.Timer1.Interval = Math.Max(1, duration)
        '
        'ToastForm
        '
        Me.BackColor = System.Drawing.Color.LightYellow
        Me.ClientSize = New System.Drawing.Size(350, 100)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "ToastForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Сообщение"
        Me.TopMost = True
        Me.ResumeLayout(False)
    End Sub

    ' Появляется в правом нижнем углу рабочей области и запускает отсчет.
    Private Sub ToastForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim area As System.Drawing.Rectangle = Screen.PrimaryScreen.WorkingArea
        Me.Location = New System.Drawing.Point(area.Right - Me.Width - 10, area.Bottom - Me.Height - 10)
        Timer1.Start()
    End Sub

    ' Время вышло: сообщение скрывается. Пока другое окно открыто модально (InputBox точки), Mono
    ' не закрывает отключённую форму, и попытка повторяется на следующем тике.
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        Me.Hide()
        Me.Close()
        If Me.IsDisposed Then Timer1.Stop()
    End Sub

    Private Sub Label1_Click(sender As Object, e As EventArgs) Handles Label1.Click
        Me.Close()
    End Sub
End Class

' Partial Form2 code for input handling and saving on a calculation form. Two grid editing
' handlers and two text box pairs filter what the user types: grid cells keep only digits and
' minus, and the text boxes accept decimal numbers with the period rewritten to a comma. The combo
' box handlers fill preset values, and any edit of TextBox61 or TextBox70 calls OCHIS to hide
' previously shown results. Button24 writes the crossing parameters into an attribute of the
' chosen block through late-bound COM. It relies on shared state set elsewhere: the CAD ProgID in
' Form1.progIDstr, the COM objects AcadApp and Activdoc, and the block handle PamHandle.
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports iTextSharp.text.xml
Imports System.Net.Mail
Imports System.Runtime.InteropServices.Marshal
Imports System.Runtime.InteropServices
Imports System.Text
Imports System.Security.Cryptography.X509Certificates


Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Expects sender to be the text editing control of a DataGridView50 cell, and acts only in
    ''' columns 1 to 3. Every character other than a digit or minus is removed, and an error tooltip
    ''' appears at the form's centre for 3000 ms. Example: for "12a3" with the caret after "a"
    ''' (position 3), one match lies before the caret, so the text becomes "123" and the caret moves
    ''' to 2. A null CurrentCell or a failed cast is swallowed by the empty Catch.
    ''' </summary>
    Public Sub CellEditing2(sender As Object, e As EventArgs)
        Try
            If DataGridView50.CurrentCell.ColumnIndex = 1 Or DataGridView50.CurrentCell.ColumnIndex = 2 Or DataGridView50.CurrentCell.ColumnIndex = 3 Then
                Dim tb As DataGridViewTextBoxEditingControl = CType(sender, DataGridViewTextBoxEditingControl)
                Dim pattern As String = "[^0-9-]"
                If System.Text.RegularExpressions.Regex.IsMatch(tb.Text, pattern) Then
                    Dim curpos As Integer = tb.SelectionStart
                    ' Only matches in the text before the caret are counted, because removing
                    ' characters after it does not shift the caret.
                    Dim removed As Integer = System.Text.RegularExpressions.Regex.Matches(tb.Text.Substring(0, curpos), pattern).Count
                    tb.Text = System.Text.RegularExpressions.Regex.Replace(tb.Text, pattern, "")
                    ' The caret is moved back by the number of characters removed before it.
                    tb.SelectionStart = curpos - removed
                    Dim yu As Integer = CInt(Me.Height / 2)
                    Dim jf As Integer = CInt(Me.Width / 2)
                    Tt.ForeColor = Color.White
                    Tt.ToolTipIcon = ToolTipIcon.Info
                    Tt.ToolTipTitle = "Ошибка!"
                    Tt.BackColor = Color.DarkRed
                    Tt.Show("Введите целое число!!!", Me, jf, yu, 3000)
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Same filtering and tooltip as CellEditing2, but for DataGridView51 and its columns 0, 2 and
    ''' 3.
    ''' </summary>
    Public Sub CellEditing4(sender As Object, e As EventArgs)
        Try
            If DataGridView51.CurrentCell.ColumnIndex = 3 Or DataGridView51.CurrentCell.ColumnIndex = 2 Or DataGridView51.CurrentCell.ColumnIndex = 0 Then
                Dim tb As DataGridViewTextBoxEditingControl = CType(sender, DataGridViewTextBoxEditingControl)
                Dim pattern As String = "[^0-9-]"
                If System.Text.RegularExpressions.Regex.IsMatch(tb.Text, pattern) Then
                    Dim curpos As Integer = tb.SelectionStart
                    Dim removed As Integer = System.Text.RegularExpressions.Regex.Matches(tb.Text.Substring(0, curpos), pattern).Count
                    tb.Text = System.Text.RegularExpressions.Regex.Replace(tb.Text, pattern, "")
                    tb.SelectionStart = curpos - removed
                    Dim yu As Integer = CInt(Me.Height / 2)
                    Dim jf As Integer = CInt(Me.Width / 2)
                    Tt.ForeColor = Color.White
                    Tt.ToolTipIcon = ToolTipIcon.Info
                    Tt.ToolTipTitle = "Ошибка!"
                    Tt.BackColor = Color.DarkRed
                    Tt.Show("Введите целое число!!!", Me, jf, yu, 3000)
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' Saves the crossing parameters. The steps are: confirm with the user, check the inputs,
    ''' attach to the running CAD application, check that it is idle, then write the record into
    ''' attribute 14 of the block named by PamHandle. Each failed step shows a message and exits
    ''' before anything is written.
    ''' </summary>
    Private Sub Button24_Click(sender As Object, e As EventArgs) Handles Button24.Click
        Try
            Dim msg1 As String
            Dim style As MsgBoxStyle
            Dim title As String
            Dim response As MsgBoxResult
            msg1 = "Вы уверены, что хотите сохранить параметры пересечения???"
            style = MsgBoxStyle.YesNoCancel
            title = "Сообщение"

            response = MsgBox(msg1, style + MsgBoxStyle.Question + TopMostMsg, title)

            ' Only a Yes answer continues; every other button of the YesNoCancel box exits.
            If response = MsgBoxResult.No Or
           response = MsgBoxResult.Cancel Or
           response = MsgBoxResult.Abort Or
           response = MsgBoxResult.Ignore Then Exit Sub
            Try
                ' Requires a block handle and at least one crossing: either ComboBox28 has an
                ' index of 1 or more, or ComboBox32 has text. Exit Sub inside this Try still
                ' leaves the whole method.
                If PamHandle = "" Then MsgBox("Не выбрана опора для сохранения!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка") : Exit Sub
                If ComboBox28.SelectedIndex < 1 And ComboBox32.Text = "" Then MsgBox("Выберите пересечение!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка") : Exit Sub
            Catch ex As Exception

            End Try

            ' GetActiveObject throws when no instance with the ProgID is running, which is
            ' reported as "not running". If the idle-state query itself throws, its empty Catch
            ' lets the save go on.
            If Form1.progIDstr = "AutoCAD.Application" Then
                Try : AcadApp = Marshal.GetActiveObject(Form1.progIDstr) : AcadApp.Visible = True
                Catch
                    MsgBox("Не запущен AutoCAD!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка") : Exit Sub
                End Try : Try
                    If (AcadApp.GetAcadState.IsQuiescent = False) Then
                        MsgBox("AutoCAD занят!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка") : Exit Sub
                    End If
                Catch ex As Exception
                End Try
            End If

            ' For this ProgID the idle state is read through GetState rather than GetAcadState,
            ' and the window is not made visible.
            If Form1.progIDstr = "NanoCAD.Application" Then
                Try : AcadApp = Marshal.GetActiveObject(Form1.progIDstr)
                Catch
                    MsgBox("Не запущен NanoCAD!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка") : Exit Sub
                End Try : Try
                    If (AcadApp.GetState.IsQuiescent = False) Then
                        MsgBox("NanoCAD занят!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка") : Exit Sub
                    End If
                Catch ex As Exception
                End Try
            End If

            If Form1.progIDstr = "BricscadApp.AcadApplication" Then
                Try : AcadApp = Marshal.GetActiveObject(Form1.progIDstr)
                Catch
                    MsgBox("Не запущен BricsCAD!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка") : Exit Sub
                End Try : Try
                    If (AcadApp.GetAcadState.IsQuiescent = False) Then
                        MsgBox("BricsCAD занят!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка") : Exit Sub
                    End If
                Catch ex As Exception
                End Try
            End If

            ' Activate throws once the document has been closed. The message then names the file
            ' by taking the form caption and stripping its fixed prefix.
            Try
                Activdoc.Activate()
            Catch Ex As Exception
                MsgBox("Файл: " & Me.Text.Replace("Расчеты для файла: ", "") & " - ЗАКРЫТ!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                Exit Sub
            End Try
            Dim vx As Object = Nothing
            Try
                ' HandleToObject resolves the stored handle string to the drawing entity and
                ' throws when no such entity exists.
                vx = Activdoc.HandleToObject(PamHandle)
            Catch ex2 As Exception
                MsgBox("Выбранная опора не найдена в чертеже!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка") : Exit Sub
            End Try
            Dim blockProperties As Object = vx.GetDynamicBlockProperties()
            ' The attribute array must hold at least 15 entries, because index 14 is written
            ' below. A shorter array throws, and the outer Catch reports that the save failed.
            Dim arrayAttributes As Object = vx.GetAttributes()

            ' Builds one or two records of eight "*"-separated fields and joins them with "^",
            ' both starting with TextBox45. Example with ComboBox28 and ComboBox32 both set:
            ' "1*A*2*3*4*5*6*7^1*B*8*9**10*11*12". The second record's fifth field is always
            ' empty.
            Try
                Dim bb As String = ""
                If ComboBox28.SelectedIndex > 0 Then
                    bb = TextBox45.Text & "*" & ComboBox28.Text & "*" & TextBox47.Text & "*" & TextBox48.Text & "*" & TextBox52.Text & "*" & TextBox53.Text & "*" & TextBox54.Text & "*" & TextBox154.Text
                    If ComboBox32.Text <> "" Then
                        bb = bb & "^" & TextBox45.Text & "*" & ComboBox32.Text & "*" & TextBox55.Text & "*" & TextBox56.Text & "**" & TextBox50.Text & "*" & TextBox49.Text & "*" & TextBox149.Text
                    End If
                Else
                    bb = TextBox45.Text & "*" & ComboBox32.Text & "*" & TextBox55.Text & "*" & TextBox56.Text & "**" & TextBox50.Text & "*" & TextBox49.Text & "*" & TextBox149.Text
                End If
                arrayAttributes(14).TextString = bb
                ' The confirmation toast has its own empty Catch, so a failure to show it does not
                ' turn a successful write into the failure message.
                Try
                    Dim qq As New ToastForm(rng.Next(2000, 2000), "Параметры пересечения сохранены!!!")
                    qq.Height = rng.Next(100, 100)
                    qq.Show()
                Catch ex As Exception

                End Try
            Catch Ex As Exception
                MsgBox("Не удалось сохранить параметры пересечения!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
            End Try
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ToolStrip1_ItemClicked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStrip1.SizeChanged
        Try
            ' This runs when the strip is resized, and keeps the progress bar Form1.ALink_INTEGER
            ' narrower than the strip.
            ToolStripProgressBar1.Width = ToolStrip1.Width - Form1.ALink_INTEGER
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Hides the result labels and restores three legend labels to their default wording. Input
    ''' handlers call it so that results computed from old inputs do not stay on screen.
    ''' </summary>
    Private Sub OCHIS()
        Try
            Label232.Visible = False
            Label236.Visible = False
            Label239.Visible = False
            Label242.Visible = False
            Label245.Visible = False
            Label247.Visible = False
            Label249.Visible = False
            Label248.Visible = False
            Label250.Visible = False
            Label237.Text = ": где, tc - расстояние от поверхности земли до середины заземлителя"
            Label240.Text = ": где, nв - коэффициент использования вертикальных заземлителей"
            Label244.Text = ": где, Lг - длина горизонтального заземлителя"
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Maps the selected index to a preset value in TextBox62, and index 0 clears the box. Indices
    ''' above 43, or -1 for no selection, leave the text as it is. "2,5" uses the comma decimal
    ''' separator that the text boxes below enforce.
    ''' </summary>
    Private Sub ComboBox33_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox33.SelectedIndexChanged
        Try
            If ComboBox33.SelectedIndex = 0 Then TextBox62.Text = ""
            If ComboBox33.SelectedIndex = 1 Then TextBox62.Text = "2000"
            If ComboBox33.SelectedIndex = 2 Then TextBox62.Text = "1000"
            If ComboBox33.SelectedIndex = 3 Then TextBox62.Text = "50000"
            If ComboBox33.SelectedIndex = 4 Then TextBox62.Text = "20000"
            If ComboBox33.SelectedIndex = 5 Then TextBox62.Text = "70"
            If ComboBox33.SelectedIndex = 6 Then TextBox62.Text = "1"
            If ComboBox33.SelectedIndex = 7 Then TextBox62.Text = "50"
            If ComboBox33.SelectedIndex = 8 Then TextBox62.Text = "50"
            If ComboBox33.SelectedIndex = 9 Then TextBox62.Text = "60"
            If ComboBox33.SelectedIndex = 10 Then TextBox62.Text = "20"
            If ComboBox33.SelectedIndex = 11 Then TextBox62.Text = "275"
            If ComboBox33.SelectedIndex = 12 Then TextBox62.Text = "300"
            If ComboBox33.SelectedIndex = 13 Then TextBox62.Text = "800"
            If ComboBox33.SelectedIndex = 14 Then TextBox62.Text = "2000"
            If ComboBox33.SelectedIndex = 15 Then TextBox62.Text = "2"
            If ComboBox33.SelectedIndex = 16 Then TextBox62.Text = "5500"
            If ComboBox33.SelectedIndex = 17 Then TextBox62.Text = "40"
            If ComboBox33.SelectedIndex = 18 Then TextBox62.Text = "5000"
            If ComboBox33.SelectedIndex = 19 Then TextBox62.Text = "30"
            If ComboBox33.SelectedIndex = 20 Then TextBox62.Text = "150"
            If ComboBox33.SelectedIndex = 21 Then TextBox62.Text = "15000"
            If ComboBox33.SelectedIndex = 22 Then TextBox62.Text = "2,5"
            If ComboBox33.SelectedIndex = 23 Then TextBox62.Text = "250"
            If ComboBox33.SelectedIndex = 24 Then TextBox62.Text = "60"
            If ComboBox33.SelectedIndex = 25 Then TextBox62.Text = "150"
            If ComboBox33.SelectedIndex = 26 Then TextBox62.Text = "50"
            If ComboBox33.SelectedIndex = 27 Then TextBox62.Text = "500"
            If ComboBox33.SelectedIndex = 28 Then TextBox62.Text = "4000"
            If ComboBox33.SelectedIndex = 29 Then TextBox62.Text = "60"
            If ComboBox33.SelectedIndex = 30 Then TextBox62.Text = "1000"
            If ComboBox33.SelectedIndex = 31 Then TextBox62.Text = "60"
            If ComboBox33.SelectedIndex = 32 Then TextBox62.Text = "55"
            If ComboBox33.SelectedIndex = 33 Then TextBox62.Text = "20"
            If ComboBox33.SelectedIndex = 34 Then TextBox62.Text = "100"
            If ComboBox33.SelectedIndex = 35 Then TextBox62.Text = "150"
            If ComboBox33.SelectedIndex = 36 Then TextBox62.Text = "60"
            If ComboBox33.SelectedIndex = 37 Then TextBox62.Text = "400"
            If ComboBox33.SelectedIndex = 38 Then TextBox62.Text = "1000"
            If ComboBox33.SelectedIndex = 39 Then TextBox62.Text = "30"
            If ComboBox33.SelectedIndex = 40 Then TextBox62.Text = "50"
            If ComboBox33.SelectedIndex = 41 Then TextBox62.Text = "53"
            If ComboBox33.SelectedIndex = 42 Then TextBox62.Text = "3000"
            If ComboBox33.SelectedIndex = 43 Then TextBox62.Text = "5000"
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Holds the same 44 entries as ComboBox33's table, in the same order, but writes them to
    ''' TextBox63.
    ''' </summary>
    Private Sub ComboBox34_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox34.SelectedIndexChanged
        Try
            If ComboBox34.SelectedIndex = 0 Then TextBox63.Text = ""
            If ComboBox34.SelectedIndex = 1 Then TextBox63.Text = "2000"
            If ComboBox34.SelectedIndex = 2 Then TextBox63.Text = "1000"
            If ComboBox34.SelectedIndex = 3 Then TextBox63.Text = "50000"
            If ComboBox34.SelectedIndex = 4 Then TextBox63.Text = "20000"
            If ComboBox34.SelectedIndex = 5 Then TextBox63.Text = "70"
            If ComboBox34.SelectedIndex = 6 Then TextBox63.Text = "1"
            If ComboBox34.SelectedIndex = 7 Then TextBox63.Text = "50"
            If ComboBox34.SelectedIndex = 8 Then TextBox63.Text = "50"
            If ComboBox34.SelectedIndex = 9 Then TextBox63.Text = "60"
            If ComboBox34.SelectedIndex = 10 Then TextBox63.Text = "20"
            If ComboBox34.SelectedIndex = 11 Then TextBox63.Text = "275"
            If ComboBox34.SelectedIndex = 12 Then TextBox63.Text = "300"
            If ComboBox34.SelectedIndex = 13 Then TextBox63.Text = "800"
            If ComboBox34.SelectedIndex = 14 Then TextBox63.Text = "2000"
            If ComboBox34.SelectedIndex = 15 Then TextBox63.Text = "2"
            If ComboBox34.SelectedIndex = 16 Then TextBox63.Text = "5500"
            If ComboBox34.SelectedIndex = 17 Then TextBox63.Text = "40"
            If ComboBox34.SelectedIndex = 18 Then TextBox63.Text = "5000"
            If ComboBox34.SelectedIndex = 19 Then TextBox63.Text = "30"
            If ComboBox34.SelectedIndex = 20 Then TextBox63.Text = "150"
            If ComboBox34.SelectedIndex = 21 Then TextBox63.Text = "15000"
            If ComboBox34.SelectedIndex = 22 Then TextBox63.Text = "2,5"
            If ComboBox34.SelectedIndex = 23 Then TextBox63.Text = "250"
            If ComboBox34.SelectedIndex = 24 Then TextBox63.Text = "60"
            If ComboBox34.SelectedIndex = 25 Then TextBox63.Text = "150"
            If ComboBox34.SelectedIndex = 26 Then TextBox63.Text = "50"
            If ComboBox34.SelectedIndex = 27 Then TextBox63.Text = "500"
            If ComboBox34.SelectedIndex = 28 Then TextBox63.Text = "4000"
            If ComboBox34.SelectedIndex = 29 Then TextBox63.Text = "60"
            If ComboBox34.SelectedIndex = 30 Then TextBox63.Text = "1000"
            If ComboBox34.SelectedIndex = 31 Then TextBox63.Text = "60"
            If ComboBox34.SelectedIndex = 32 Then TextBox63.Text = "55"
            If ComboBox34.SelectedIndex = 33 Then TextBox63.Text = "20"
            If ComboBox34.SelectedIndex = 34 Then TextBox63.Text = "100"
            If ComboBox34.SelectedIndex = 35 Then TextBox63.Text = "150"
            If ComboBox34.SelectedIndex = 36 Then TextBox63.Text = "60"
            If ComboBox34.SelectedIndex = 37 Then TextBox63.Text = "400"
            If ComboBox34.SelectedIndex = 38 Then TextBox63.Text = "1000"
            If ComboBox34.SelectedIndex = 39 Then TextBox63.Text = "30"
            If ComboBox34.SelectedIndex = 40 Then TextBox63.Text = "50"
            If ComboBox34.SelectedIndex = 41 Then TextBox63.Text = "53"
            If ComboBox34.SelectedIndex = 42 Then TextBox63.Text = "3000"
            If ComboBox34.SelectedIndex = 43 Then TextBox63.Text = "5000"
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' While the pointer is over the button, PictureBox63 is shown filling its container and placed
    ''' above sibling controls.
    ''' </summary>
    Private Sub ToolStripButton43_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton43.MouseHover
        Try
            PictureBox63.Visible = True
            PictureBox63.Dock = DockStyle.Fill
            PictureBox63.BringToFront()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Only visibility is reset, so the Fill docking set on hover stays in place for the next
    ''' hover.
    ''' </summary>
    Private Sub ToolStripButton43_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton43.MouseLeave
        Try
            PictureBox63.Visible = False
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Switches the inputs between two shape variants. Indices 0 and 1 show PictureBox66 with the
    ''' diameter label, and index 2 shows PictureBox65 with the width label and presets TextBox64 to
    ''' 50. Only index 0 presets TextBox70 and TextBox64 and shows DomainUpDown1, so changing to
    ''' index 1 keeps the earlier values.
    ''' </summary>
    Private Sub ComboBox35_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox35.SelectedIndexChanged
        Try
            If ComboBox35.SelectedIndex = 0 Then
                Label219.Text = "Диаметр стержня, D:"
                PictureBox65.Visible = False
                PictureBox66.Visible = True
                TextBox70.Text = "1,5"
                TextBox64.Text = "14"
                DomainUpDown1.Visible = True
                ' If this changes the index, DomainUpDown1_SelectedItemChanged writes 1.5 * 1 into
                ' TextBox70, matching the "1,5" set just above.
                DomainUpDown1.SelectedIndex = 0
            End If
            If ComboBox35.SelectedIndex = 1 Then
                Label219.Text = "Диаметр стержня, D:"
                PictureBox65.Visible = False
                PictureBox66.Visible = True
                DomainUpDown1.Visible = False
            End If
            If ComboBox35.SelectedIndex = 2 Then
                Label219.Text = "Ширина полки, b:"
                PictureBox65.Visible = True
                PictureBox66.Visible = False
                TextBox64.Text = "50"
                DomainUpDown1.Visible = False
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ComboBox36_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox36.SelectedIndexChanged
        Try
            ' In a single-line If, the statement after the colon belongs to the Else branch.
            ' TextBox69 is therefore cleared only when it is disabled, and it keeps its text when
            ' index 0 enables it.
            If ComboBox36.SelectedIndex = 0 Then TextBox69.Enabled = True Else TextBox69.Enabled = False : TextBox69.Text = ""
        Catch ex As Exception

        End Try
    End Sub

    Private Sub DomainUpDown1_SelectedItemChanged(sender As Object, e As EventArgs) Handles DomainUpDown1.SelectedItemChanged
        Try
            ' The Double product is turned into text using the current culture. Example: index 2
            ' gives 1.5 * 3 = 4.5. Under a culture with a period separator that arrives as "4.5",
            ' and TextBox70_TextChanged turns it into "4,5". Setting the text also calls OCHIS
            ' through that handler.
            TextBox70.Text = 1.5 * (DomainUpDown1.SelectedIndex + 1)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Suppresses every typed key except digits, comma, period and backspace by setting Handled.
    ''' Text assigned in code does not pass through this filter.
    ''' </summary>
    Private Sub TextBox61_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox61.KeyPress
        If (Not Char.IsDigit(e.KeyChar) AndAlso Not (e.KeyChar = ",") AndAlso Not (e.KeyChar = ".")) Then
            If e.KeyChar <> Microsoft.VisualBasic.ChrW(Keys.Back) Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Rewrites periods as commas so that the box always holds the comma decimal form. The
    ''' replacement keeps the length the same, so the saved caret position stays valid. Assigning
    ''' Text raises TextChanged again, but the second pass finds no period and stops. Example:
    ''' typing "3." gives "3,".
    ''' </summary>
    Private Sub TextBox61_TextChanged(sender As Object, e As EventArgs) Handles TextBox61.TextChanged
        Try
            Dim qq As Integer
            qq = TextBox61.SelectionStart
            If TextBox61.Text.Contains(".") Then
                TextBox61.Text = TextBox61.Text.Replace(".", ",")
                TextBox61.SelectionStart = qq
            End If
        Catch ex As Exception

        End Try
        ' OCHIS runs on every change, and twice when a period was replaced, because the
        ' reassignment raises this event again.
        Try
            OCHIS()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same key filter as TextBox61_KeyPress, applied to TextBox70.
    ''' </summary>
    Private Sub TextBox70_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox70.KeyPress
        If (Not Char.IsDigit(e.KeyChar) AndAlso Not (e.KeyChar = ",") AndAlso Not (e.KeyChar = ".")) Then
            If e.KeyChar <> Microsoft.VisualBasic.ChrW(Keys.Back) Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same comma rewrite and result clearing as TextBox61_TextChanged. This box also receives
    ''' values set in code by ComboBox35 and DomainUpDown1, and those values are normalised here as
    ''' well.
    ''' </summary>
    Private Sub TextBox70_TextChanged(sender As Object, e As EventArgs) Handles TextBox70.TextChanged
        Try
            Dim qq As Integer
            qq = TextBox70.SelectionStart
            If TextBox70.Text.Contains(".") Then
                TextBox70.Text = TextBox70.Text.Replace(".", ",")
                TextBox70.SelectionStart = qq
            End If
        Catch ex As Exception

        End Try
        Try
            OCHIS()
        Catch ex As Exception

        End Try
    End Sub

End Class

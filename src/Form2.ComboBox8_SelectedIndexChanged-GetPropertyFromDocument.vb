' Partial Form2 code that reacts to edits on a calculation grid, DataGridView1. Changing ComboBox5
' recomputes column 7 of the grid and slot 7 of Tablica. Each new value is a column-14 value from
' Первоначальная_База.DataGridView5 times a factor from poprkof, and base rows are matched by
' cable mark text. Most input handlers then blank result columns 11–14 and set Button1 to yellow
' "РАСЧЕТ", so stale results are wiped until the next calculation. The row layout for "Все" in
' ComboBox8 relies on the shared kol, and most handlers swallow exceptions in empty Catch blocks.
Imports DocumentFormat.OpenXml.Packaging

Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    Friend WithEvents Button1 As System.Windows.Forms.Button
    ''' <summary>
    ''' Its BackColor is the only record of whether the table is collapsed, so the click handler
    ''' tests the colour rather than a flag.
    ''' </summary>
    Friend WithEvents ToolStripButton4 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripProgressBar1 As System.Windows.Forms.ToolStripProgressBar

#Region "#1"
    ' --- 1 ---
    Private Sub ComboBox8_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox8.TextChanged
        ' Any text change on ComboBox8 marks Button3 yellow. ComboBox8_SelectedIndexChanged_1
        ' turns it green again only when the selected text equals chep.
        Button3.BackColor = Color.Yellow
    End Sub

    ''' <summary>
    ''' Each preset menu item writes a fixed value into TextBox12. That fires TextBox12_TextChanged,
    ''' which clears the result columns just as typing would.
    ''' </summary>
    Private Sub ToolStripMenuItem7_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem7.Click
        Try
            TextBox12.Text = "230"
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ToolStripMenuItem8_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem8.Click
        Try
            TextBox12.Text = "400"
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ToolStripMenuItem9_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem9.Click
        Try
            TextBox12.Text = "6000"
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ToolStripMenuItem10_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem10.Click
        Try
            TextBox12.Text = "10000"
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ToolStripMenuItem11_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem11.Click
        Try
            TextBox12.Text = "20000"
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ToolStripMenuItem12_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem12.Click
        Try
            TextBox12.Text = "35000"
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ToolStripButton7_Click(sender As Object, e As EventArgs) Handles ToolStripButton7.Click
        ' The system-modal box blocks until dismissed. Only then is the progress bar hidden and
        ' reset to 0.
        MsgBox("Перспектива!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Сообщение")
        ToolStripProgressBar1.Visible = False
        ToolStripProgressBar1.Value = 0
    End Sub
#End Region
#Region "#2"
    ' --- 2 ---
    Private Sub ComboBox5_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox5.SelectedIndexChanged
        ' Runs in three phases: recompute visible grid column 7, recompute Tablica slot 7 for
        ' every block, then clear the results.
        Try


            ' Only rows whose column 7 already holds something are recomputed, so empty rows stay
            ' empty.
            For i As Integer = 0 To DataGridView1.Rows.Count - 1
                If DataGridView1.Rows(i).Cells(7).Value <> Nothing Then

                    'チェック
                    Try
                        For j As Integer = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                            ' Выполняем цикл для поиска переменной в базе.
                            If Первоначальная_База.DataGridView5(1, j).Value.ToString & " " & Первоначальная_База.DataGridView5(2, j).Value.ToString = DataGridView1.Rows(i).Cells(4).Value Then
                                ' Поиск по марке провода.


                                Dim tem As Double = 1 'умножение на коэффициенты
                                Try
                                    ' poprkof is read as a two-column table: column 0 is compared
                                    ' to ComboBox5.Text and column 1 is the multiplier. The first
                                    ' match wins, and if none matches, column 7 is left unchanged.
                                    For l As Object = 0 To poprkof.GetUpperBound(0)
                                        If ComboBox5.Text = poprkof(l, 0) Then

                                            tem = poprkof(l, 1)
                                            ' WinForms refuses to make a cell in a hidden row
                                            ' current, so the cell is selected only when its row
                                            ' is visible.
                                            If DataGridView1.Rows(i).Visible Then DataGridView1.CurrentCell = DataGridView1.Rows(i).Cells(7)
                                            ' Dots become commas so the base text converts to a
                                            ' number under a comma-decimal culture. Under such a
                                            ' culture, 12.5 with factor 1.2 gives 15, written as
                                            ' "15,0".
                                            DataGridView1.Rows(i).Cells(7).Value = Format(Первоначальная_База.DataGridView5.Rows(j).Cells(14).Value.ToString.Replace(".", ",") * tem, "0.0")
                                            Exit For
                                        End If
                                        'ЭТО расчет по 99 по коэффцициентам


                                    Next

                                Catch ex As Exception

                                End Try

                                ' Stops after the first base row whose mark matches, so later
                                ' duplicates in the base are ignored.
                                Exit For
                            End If
                        Next
                    Catch ex As Exception

                    End Try
                End If
            Next


            'расчет всего
            Try

                ' k starts at 1, skipping index 0. g runs over ComboBox8.Items.Count - 1 blocks,
                ' the same blocks that v1 - 1 addresses in the clearing loop below.
                For k As Integer = 1 To kol - 1
                    For g As Integer = 0 To ComboBox8.Items.Count - 2
                        Try
                            For i As Integer = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1


                                If Первоначальная_База.DataGridView5(1, i).Value.ToString & " " & Первоначальная_База.DataGridView5(2, i).Value.ToString = Tablica(k, g, 4) Then
                                    ' Поиск по марке провода.

                                    Dim tem As Double = 1 'умножение на коэффициенты
                                    Try
                                        For l As Object = 0 To poprkof.GetUpperBound(0)
                                            If ComboBox5.Text = poprkof(l, 0) Then

                                                tem = poprkof(l, 1)

                                                ' Same formula as for the grid, but the result goes
                                                ' into Tablica so that blocks not currently shown
                                                ' are updated too.
                                                Tablica(k, g, 7) = Format(Первоначальная_База.DataGridView5.Rows(i).Cells(14).Value.ToString.Replace(".", ",") * tem, "0.0")

                                                Exit For
                                            End If
                                            'ЭТО расчет по 99 по коэффцициентам


                                        Next
                                    Catch ex As Exception

                                    End Try

                                    Exit For
                                End If
                            Next
                        Catch ex As Exception

                        End Try
                    Next

                Next
            Catch ex As Exception

            End Try

        Catch ex As Exception
        End Try
        Try
            Button1.Text = "РАСЧЕТ"
            Button1.BackColor = Color.Yellow
            ' With "Все" the grid holds kol rows per ComboBox8 item after the first. Block v1
            ' starts at row kol*(v1-1), and its first row (l1 = 0) is kept. For example, kol = 5
            ' and v1 = 2 clear rows 6–9 and keep row 5.
            If ComboBox8.Text = "Все" Then
                For v1 As Integer = 1 To ComboBox8.Items.Count - 1

                    For l1 As Integer = 0 To kol - 1
                        'Корявое
                        If l1 = 0 Then
                        Else

                            DataGridView1.Rows(l1 + kol * (v1 - 1)).Cells(11).Value = ""
                            DataGridView1.Rows(l1 + kol * (v1 - 1)).Cells(12).Value = ""
                            DataGridView1.Rows(l1 + kol * (v1 - 1)).Cells(13).Value = ""
                            DataGridView1.Rows(l1 + kol * (v1 - 1)).Cells(14).Value = ""
                        End If
                    Next


                Next

            Else

                ' For a single selection, every row except row 0 is cleared.
                For v1 As Integer = 1 To DataGridView1.Rows.Count - 1

                    DataGridView1.Rows(v1).Cells(11).Value = ""
                    DataGridView1.Rows(v1).Cells(12).Value = ""
                    DataGridView1.Rows(v1).Cells(13).Value = ""
                    DataGridView1.Rows(v1).Cells(14).Value = ""

                Next
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' A change of ComboBox7 invalidates results the same way, by clearing columns 11–14 and
    ''' marking Button1 yellow.
    ''' </summary>
    Private Sub ComboBox7_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox7.SelectedIndexChanged
        Try


            Button1.Text = "РАСЧЕТ"
            Button1.BackColor = Color.Yellow
            If ComboBox8.Text = "Все" Then
                For v1 As Integer = 1 To ComboBox8.Items.Count - 1

                    For l1 As Integer = 0 To kol - 1
                        'Корявое
                        If l1 = 0 Then
                        Else

                            DataGridView1.Rows(l1 + kol * (v1 - 1)).Cells(11).Value = ""
                            DataGridView1.Rows(l1 + kol * (v1 - 1)).Cells(12).Value = ""
                            DataGridView1.Rows(l1 + kol * (v1 - 1)).Cells(13).Value = ""
                            DataGridView1.Rows(l1 + kol * (v1 - 1)).Cells(14).Value = ""
                        End If
                    Next


                Next

            Else

                For v1 As Integer = 1 To DataGridView1.Rows.Count - 1

                    DataGridView1.Rows(v1).Cells(11).Value = ""
                    DataGridView1.Rows(v1).Cells(12).Value = ""
                    DataGridView1.Rows(v1).Cells(13).Value = ""
                    DataGridView1.Rows(v1).Cells(14).Value = ""


                Next
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Shared by five boxes: only digits and Backspace (Chr(8)) pass, and any other key is
    ''' swallowed by setting Handled.
    ''' </summary>
    Private Sub TextBox12_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox12.KeyPress, TextBox101.KeyPress, TextBox102.KeyPress, TextBox104.KeyPress, TextBox105.KeyPress
        'Разрешаем клавишу Backspace (ascii-код #8)
        If Not Char.IsDigit(e.KeyChar) Then
            If e.KeyChar <> Chr(8) Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Edits to TextBox12 or TextBox13 invalidate the results with the same clearing logic used for
    ''' the combo boxes.
    ''' </summary>
    Private Sub TextBox12_TextChanged(sender As Object, e As EventArgs) Handles TextBox12.TextChanged, TextBox13.TextChanged
        Try


            Button1.Text = "РАСЧЕТ"
            Button1.BackColor = Color.Yellow
            If ComboBox8.Text = "Все" Then
                For v1 As Integer = 1 To ComboBox8.Items.Count - 1

                    For l1 As Integer = 0 To kol - 1
                        'Корявое
                        If l1 = 0 Then
                        Else

                            DataGridView1.Rows(l1 + kol * (v1 - 1)).Cells(11).Value = ""
                            DataGridView1.Rows(l1 + kol * (v1 - 1)).Cells(12).Value = ""
                            DataGridView1.Rows(l1 + kol * (v1 - 1)).Cells(13).Value = ""
                            DataGridView1.Rows(l1 + kol * (v1 - 1)).Cells(14).Value = ""
                        End If
                    Next


                Next

            Else

                For v1 As Integer = 1 To DataGridView1.Rows.Count - 1

                    DataGridView1.Rows(v1).Cells(11).Value = ""
                    DataGridView1.Rows(v1).Cells(12).Value = ""
                    DataGridView1.Rows(v1).Cells(13).Value = ""
                    DataGridView1.Rows(v1).Cells(14).Value = ""


                Next
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Allows digits, Backspace, dot and comma, so decimal values can be typed in these boxes.
    ''' </summary>
    Private Sub TextBox57_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox57.KeyPress, TextBox13.KeyPress, TextBox19.KeyPress
        'Разрешаем стирать ключ Backspace (ascii-код #8), точку и запятую
        If Not Char.IsDigit(e.KeyChar) Then
            If Not e.KeyChar = "." Then
                If Not e.KeyChar = "," Then
                    If e.KeyChar <> Chr(8) Then
                        e.Handled = True
                    End If
                End If

            End If

        End If
    End Sub

    Private Sub TextBox57_TextChanged(sender As Object, e As EventArgs) Handles TextBox57.TextChanged
        Try
            'замена
            Dim sel As Integer = TextBox57.SelectionStart
            If TextBox57.Text.Contains(".") = True Then
                ' The assignment fires this handler again, but the second pass finds no dot and
                ' leaves the text as it is.
                TextBox57.Text = TextBox57.Text.Replace(".", ",")
                TextBox57.SelectionStart = sel 'Восстановление каретки
            End If

        Catch ex As Exception

        End Try
        Try


            For m = 1 To DataGridView1.RowCount - 1
                ' Row 0 is skipped, and each checked column-14 cell gets a tooltip naming the
                ' current limit.
                DataGridView1.Item(14, m).ToolTipText = "ΔU должно быть < " & TextBox57.Text & " %"
                If DataGridView1.Item(14, m).Value <> "" Then
                    ' A value at or above the limit turns red and anything below turns light
                    ' green, while empty cells keep their colour. If TextBox57 does not convert to
                    ' a number, CDbl throws and the empty Catch leaves the remaining rows
                    ' uncoloured.
                    If CDbl(DataGridView1.Item(14, m).Value) >= CDbl(TextBox57.Text) Then
                        DataGridView1.Rows(m).Cells(14).Style.BackColor = Color.Red
                    Else
                        DataGridView1.Rows(m).Cells(14).Style.BackColor = Color.FromArgb(192, 255, 192)
                    End If

                End If

            Next

        Catch ex As Exception

        End Try
    End Sub

#End Region
#Region "#3"
    ' --- 3 ---
    Private Sub ToolStripButton4_Click(sender As Object, e As EventArgs) Handles ToolStripButton4.Click
        ' Light green means the table is expanded, so this click collapses it and flips the colour
        ' and caption.
        If ToolStripButton4.BackColor = Color.FromArgb(192, 255, 192) Then
            ToolStripButton4.BackColor = Color.FromArgb(255, 192, 192)
            ToolStripButton4.Text = "Развернуть таблицу"
            Try

                For i As Integer = 0 To DataGridView1.RowCount - 1
                    ' A row stays visible if column 0 is yellow or light green, or column 15 is
                    ' not empty. Every other row is hidden.
                    If DataGridView1.Rows(i).Cells(0).Style.BackColor = Color.Yellow _
                        Or DataGridView1.Rows(i).Cells(0).Style.BackColor = Color.FromArgb(192, 255, 192) _
                          Or DataGridView1.Rows(i).Cells(15).Value <> "" Then
                    Else
                        DataGridView1.Rows(i).Visible = False
                    End If
                Next

            Catch ex As Exception

            End Try
        Else
            ToolStripButton4.BackColor = Color.FromArgb(192, 255, 192)
            ToolStripButton4.Text = "Свернуть таблицу"
            Try
                For i As Integer = 0 To DataGridView1.RowCount - 1
                    ' Expanding simply shows every row again, with no test on colour.
                    DataGridView1.Rows(i).Visible = True
                Next

            Catch ex As Exception

            End Try
        End If
    End Sub

    Private Sub ComboBox8_SelectedIndexChanged_1(sender As Object, e As EventArgs) Handles ComboBox8.SelectedIndexChanged
        Try
            ' Green means the ComboBox8 selection equals chep, and yellow means it differs.
            If ComboBox8.Text = chep Then
                Button3.BackColor = Color.Green
            Else
                Button3.BackColor = Color.Yellow
            End If
        Catch ex As Exception

        End Try
    End Sub
#End Region
#Region "4 общий парс"
    Private Sub ToolStripButton9_Click(sender As Object, e As EventArgs) Handles ToolStripButton9.Click
        Try
            ' Shows an information box only; nothing else runs.
            MsgBox("В РАБОТЕ!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")

        Catch ex As Exception

        End Try

    End Sub

#End Region
#Region "5 свойства"
    ''' <summary>
    ''' Results come back through the ByRef parameters: Description goes into autor and Category
    ''' into categ. If opening or reading fails, the empty Catch leaves both with whatever the
    ''' caller passed in.
    ''' </summary>
    Public Sub GetPropertyFromDocument(document As String, ByRef autor As String, ByRef categ As String)
        Try
            Dim xmlDoc = New System.Xml.XmlDocument


            'Создаём связь с word-документом, для этого ссылаемся на WordprocessingDocument
            Using myDoc = WordprocessingDocument.Open(document, False)
                autor = myDoc.PackageProperties.Description
                categ = myDoc.PackageProperties.Category


            End Using

        Catch ex As Exception

        End Try

    End Sub
#End Region

End Class

''' <summary>
''' Editor of a pipe's parameters for column 17 of Кабель_редактор.DataGridView1, with the fields
''' that Кабель_редактор.SOHRANENIE writes into the pipe block: scheme^diameter^spacing to line
''' 2^spacing to line 3 from line 1^plan length of slabs^installed length of slabs^plan length of
''' the casing^installed length of the casing^casing diameter. vid is the row's element type.
''' </summary>
Public Class Кабель_редактор4
    Public vid As String = ""

    Private Sub Кабель_редактор4_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Try
            Кабель_редактор.Enabled = True
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>The third line needs the second; spacings are shown for the lines ticked.</summary>
    Private Sub CheckBox23_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox23.CheckedChanged, CheckBox22.CheckedChanged, ComboBox1.SelectedIndexChanged
        Dim casing As Boolean = ComboBox1.SelectedIndex = 2
        CheckBox23.Enabled = Not casing
        CheckBox22.Enabled = CheckBox23.Checked And Not casing
        TextBox45.Enabled = CheckBox23.Checked And Not casing
        TextBox43.Enabled = CheckBox23.Checked And CheckBox22.Checked And Not casing
        TextBox46.Enabled = ComboBox1.SelectedIndex = 1
        TextBox42.Enabled = casing
        TextBox48.Enabled = casing
    End Sub

    ''' <summary>
    ''' The column 17 text for the pipe shown. Field 3 is the distance from line 1 to line 3:
    ''' spacings 1000 and 500 give 1500.
    ''' </summary>
    Public Function PARAMETRY() As String
        Dim lines As Integer = 0
        If CheckBox23.Checked Then lines = 1
        If CheckBox23.Checked And CheckBox22.Checked Then lines = 2
        Dim scheme As String
        Select Case ComboBox1.SelectedIndex
            Case 1
                scheme = {"6) Под дорогой 1 Линия", "7) Под дорогой 2 Линии", "8) Под дорогой 3 Линии"}(lines)
            Case 2
                scheme = "4) С футляром d710"
            Case Else
                scheme = {"1) На 1 ЛИНИЮ", "2) На 2 ЛИНИИ", "3) На 3 ЛИНИИ"}(lines)
        End Select
        Return String.Join("^", {scheme, TextBox40.Text, TextBox45.Text, CStr(CDbl(TextBox45.Text) + CDbl(TextBox43.Text)),
                                 TextBox47.Text, TextBox46.Text, TextBox41.Text, TextBox42.Text, TextBox48.Text})
    End Function

    Private Sub Zapis(i As Integer, txt As String)
        Dim g As DataGridView = Кабель_редактор.DataGridView1
        g(6, i).Value = ComboBox1.Text
        g(17, i).Value = txt
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Try
            Zapis(Кабель_редактор.DataGridView1.CurrentCell.RowIndex, PARAMETRY())
            Me.Close()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>Writes the parameters to every marked, visible row of the same element type.</summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Try
            Dim txt As String = PARAMETRY()
            Dim g As DataGridView = Кабель_редактор.DataGridView1
            For i = 0 To g.Rows.Count - 1
                If g(1, i).Value = True And g.Rows(i).Visible = True And g(6, i).Value = vid Then Zapis(i, txt)
            Next
            Me.Close()
        Catch ex As Exception
        End Try
    End Sub
End Class

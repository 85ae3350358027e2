''' <summary>
''' Editor of a cable line's layout for column 17 of Кабель_редактор.DataGridView1: lines 1 and 3
''' beside the always present line 2 (CheckBox12, CheckBox11, spacings TextBox21, TextBox20) and
''' a fibre-optic line over each (CheckBox9, 10, 8; offsets TextBox19, 18, 17; sides Button6, 5,
''' 4). The fields are those that Кабель_редактор.SOHRANENIE writes into the block:
''' scheme^24^26^32^13^38^40^15^41, the last three "1" for a side button whose Tag is "0".
''' </summary>
Public Class Кабель_редактор2

    Public Sub New()
        InitializeComponent()
        For Each b As Button In {Button4, Button5, Button6}
            b.BackgroundImage = My.Resources.Back.ToBitmap
            b.BackgroundImageLayout = ImageLayout.Zoom
        Next
    End Sub

    Private Sub Кабель_редактор2_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Try
            Кабель_редактор.Enabled = True
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>Shows the spacing and fibre-optic inputs of the lines that are ticked.</summary>
    Private Sub CheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox8.CheckedChanged, CheckBox9.CheckedChanged, CheckBox10.CheckedChanged, CheckBox11.CheckedChanged, CheckBox12.CheckedChanged
        CheckBox9.Visible = CheckBox12.Checked
        TextBox21.Visible = CheckBox12.Checked
        CheckBox8.Visible = CheckBox11.Checked
        TextBox20.Visible = CheckBox11.Checked
        Dim v9 As Boolean = CheckBox12.Checked And CheckBox9.Checked
        Dim v8 As Boolean = CheckBox11.Checked And CheckBox8.Checked
        TextBox19.Visible = v9
        Button6.Visible = v9
        TextBox17.Visible = v8
        Button4.Visible = v8
        TextBox18.Visible = CheckBox10.Checked
        Button5.Visible = CheckBox10.Checked
    End Sub

    ''' <summary>Turns the fibre-optic line to the other side of its cable line.</summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click, Button5.Click, Button6.Click
        Dim b As Button = sender
        If b.Tag = "0" Then
            b.BackgroundImage = My.Resources.Back.ToBitmap
            b.Tag = "1"
        Else
            b.BackgroundImage = My.Resources.Forward.ToBitmap
            b.Tag = "0"
        End If
    End Sub

    Private Shared Function Storona(b As Button) As String
        If b.Tag = "0" Then Return "1" Else Return "0"
    End Function

    ''' <summary>
    ''' The column 17 text for the layout shown, by the rules the cable form (Кабель_основная)
    ''' uses for the same controls. Two lines share the spacing evenly: 1,5 gives 0,75 and 0,75.
    ''' </summary>
    Public Function PARAMETRY() As String
        Dim p() As String = {"1) 1 Линия", "0", "0", "0", "0", "0", "0", "0", "0"}
        Dim c8 As Boolean = CheckBox8.Checked, c9 As Boolean = CheckBox9.Checked, c10 As Boolean = CheckBox10.Checked
        Dim c11 As Boolean = CheckBox11.Checked, c12 As Boolean = CheckBox12.Checked
        If Not c12 And Not c11 Then
            If c10 Then
                p(0) = "2) 1 Линия с ВОЛС"
                p(4) = TextBox18.Text
                p(7) = Storona(Button5)
            End If
        ElseIf c12 Xor c11 Then
            If c12 Then p(1) = CStr(CDbl(TextBox21.Text) / 2) Else p(1) = CStr(CDbl(TextBox20.Text) / 2)
            p(2) = p(1)
            If c9 Or (c11 And c10) Then
                If Not c11 Then
                    p(3) = TextBox19.Text
                    p(6) = Storona(Button6)
                Else
                    p(3) = TextBox18.Text
                    p(6) = Storona(Button5)
                End If
            End If
            If (c10 And c12) Or c8 Then
                If c12 Then
                    p(5) = TextBox18.Text
                    p(8) = Storona(Button5)
                Else
                    p(5) = TextBox17.Text
                    p(8) = Storona(Button4)
                End If
            End If
            If c12 And Not c9 Or Not c8 And c11 Then p(0) = "3) 2 Линии"
            If (c9 And Not c10 And c12) Or (c10 And Not c8 And c11) Then p(0) = "5) 2 Линии с ВОЛС (1 шт.в)"
            If (Not c9 And c10 And c12) Or (Not c10 And c8 And c11) Then p(0) = "6) 2 Линии с ВОЛС (1 шт.н)"
            If (c9 And c10 And c12) Or (c8 And c10 And c11) Then p(0) = "4) 2 Линии с ВОЛС (2 шт.)"
        Else
            p(1) = TextBox21.Text
            p(2) = TextBox20.Text
            If c10 Then
                p(4) = TextBox18.Text
                p(7) = Storona(Button5)
            End If
            If c9 Then
                p(3) = TextBox19.Text
                p(6) = Storona(Button6)
            End If
            If c8 Then
                p(5) = TextBox17.Text
                p(8) = Storona(Button4)
            End If
            Dim schemes() As String = {"7) 3 Линии", "11) 3 Линии с ВОЛС (1 шт. н)", "10) 3 Линии с ВОЛС (1 шт. ср)", "12) 3 Линии с ВОЛС (2 шт.нет в)",
                                       "9) 3 Линии с ВОЛС (1 шт. в)", "13) 3 Линии с ВОЛС (2 шт.нет ср)", "14) 3 Линии с ВОЛС (2 шт.нет н)", "8) 3 Линии с ВОЛС"}
            p(0) = schemes(If(c9, 4, 0) + If(c10, 2, 0) + If(c8, 1, 0))
        End If
        Return String.Join("^", p)
    End Function

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Try
            Dim g As DataGridView = Кабель_редактор.DataGridView1
            g.Rows(g.CurrentCell.RowIndex).Cells(17).Value = PARAMETRY()
            Me.Close()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>Writes the layout to every marked, visible cable line and coupling row.</summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Try
            Dim txt As String = PARAMETRY()
            Dim g As DataGridView = Кабель_редактор.DataGridView1
            For i = 0 To g.Rows.Count - 1
                If g(1, i).Value = True And g.Rows(i).Visible = True And (g(6, i).Value = "Кабельная линия" Or g(6, i).Value = "Муфта") Then
                    ' Points are edited only by hand and keep their text.
                    If Not (g(17, i).Value & "").Contains("15) Точка") Then g(17, i).Value = txt
                End If
            Next
            Me.Close()
        Catch ex As Exception
        End Try
    End Sub
End Class

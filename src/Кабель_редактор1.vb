''' <summary>
''' Editor of the lines/circuits of a route element: column 18 of Кабель_редактор.DataGridView1
''' ("name*length*coupling" rows joined by "^") and its route variant, column 24. Koffic is 1
''' while the caller fills the form; a variant chosen afterwards lists the lines that the
''' project (Кабель_редактор.MASSIVPAM) gives that variant.
''' </summary>
Public Class Кабель_редактор1
    Public Koffic As Integer = 0

    Private Sub Кабель_редактор1_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Try
            Кабель_редактор.Enabled = True
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' A project record is "key^variant fields^line rows": six fields a variant, and each line
    ''' row its name and a "1"/"0" flag a variant.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        If Koffic = 1 Then Exit Sub
        Try
            Dim g As DataGridView = Кабель_редактор.DataGridView1
            Dim key As String = g.Rows(g.CurrentCell.RowIndex).Cells(4).Value
            For Each record As String In Кабель_редактор.MASSIVPAM.Split("#"c)
                Dim f() As String = record.Split("^"c)
                If f(0) <> key Or f.Length < 3 Then Continue For
                Dim n As Integer = f(1).Split("*"c).Length \ 6 + 1
                Dim rows() As String = f(2).Split("*"c)
                DataGridView100.Rows.Clear()
                For j = 0 To rows.Length \ n - 1
                    If rows(j * n + 1 + ComboBox1.SelectedIndex) = "1" Then DataGridView100.Rows.Add(False, rows(j * n), "", "")
                Next
                GroupBox1.Text = "Вариант трассы:"
                GroupBox1.ForeColor = Color.Black
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>The column 18 text: rows with a name, each name*length (a coupling's
    ''' name*length*coupling), as the cable window's correction writes them, shown columns or not.</summary>
    Public Function NAIMENOVANIE() As String
        Dim list As New List(Of String)
        For Each r As DataGridViewRow In DataGridView100.Rows
            If r.IsNewRow OrElse CStr(r.Cells(1).Value) = "" Then Continue For
            Dim s As String = CStr(r.Cells(1).Value) + "*" + Replace(CStr(r.Cells(2).Value), ".", ",")
            If Кабель_редактор.DataGridView1(6, Кабель_редактор.DataGridView1.CurrentCell.RowIndex).Value = "Муфта" Then s += "*" + CStr(r.Cells(3).Value)
            list.Add(s)
        Next
        Return String.Join("^", list)
    End Function

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Try
            Dim g As DataGridView = Кабель_редактор.DataGridView1
            Dim row As DataGridViewRow = g.Rows(g.CurrentCell.RowIndex)
            row.Cells(18).Value = NAIMENOVANIE()
            row.Cells(24).Value = ComboBox1.Text
            Me.Close()
        Catch ex As Exception
        End Try
    End Sub
End Class

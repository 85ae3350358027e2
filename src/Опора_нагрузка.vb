' Edits pairs of numbers per row in a grid and writes each row back as one packed string into
' column 7 of the matching row on the Опора form's grid. Typing in any column after the first is
' filtered to digits and commas, and Delete and Ctrl+V act on selected cells outside column 0.
' Rows are highlighted under the mouse in colours chosen by Первоначальная.STILLEPRPO. On save,
' each pair must be either both filled or both empty; each row then becomes "a*b&c*d" and the form
' closes, which re-enables Опора. While Первоначальная.OKNO is 1, the window also snaps to the
' working-area edges when dragged within DISTANCE pixels of them.
Imports System.Drawing.Drawing2D
Imports System.Text.RegularExpressions
Imports System.Drawing.Text
Imports System.Runtime.InteropServices

Public Class Опора_нагрузка
    Const TopMostMsg As Integer = 4096 ' TopMostMessage
    ''' <summary>
    ''' Supplies the toast arguments in Button2_Click; both bounds passed there are equal, so Next
    ''' returns that bound.
    ''' </summary>
    Dim rng As New Random()

    ''' <summary>
    ''' Snap threshold in pixels: an edge that comes within this distance of the working-area edge,
    ''' or goes past it, is moved onto that edge.
    ''' </summary>
    Const DISTANCE As Integer = 10
    ''' <summary>
    ''' One tooltip, reused by CellEditing500 for every input warning.
    ''' </summary>
    Dim Tt As New ToolTip

    Protected Overrides Sub WndProc(ByRef m As Message) 'САМАЯ Первая функция!
        If m.Msg = 70 And Первоначальная.OKNO = 1 Then
            ' The structure behind LParam is read from two pointer sizes in, so X, Y, Width and
            ' Height are its position and size fields; the writes below patch X at that offset and
            ' Y four bytes further.
            Dim rc As Rectangle = CType(System.Runtime.InteropServices.Marshal.PtrToStructure(IntPtr.Add(m.LParam, System.IntPtr.Size * 2), GetType(Rectangle)), Rectangle)
            Dim r As Rectangle = Screen.FromRectangle(rc).WorkingArea
            ' A position on no screen at all, such as the one proposed on minimize, is left as is.
            If Screen.FromRectangle(rc).Bounds.IntersectsWith(rc) Then
            ' Example: with the working area starting at 0, a proposed X of 7 fails 7 > 10, so X
            ' becomes 0, while a proposed X of 40 is left alone. The right-edge test uses the
            ' proposed X, not the snapped one.
            If rc.X > r.Left + DISTANCE Then
            Else
                Marshal.WriteInt32(m.LParam, System.IntPtr.Size * 2, r.Left)
            End If
            If rc.X + rc.Width < r.Right - DISTANCE Then
            Else
                Marshal.WriteInt32(m.LParam, System.IntPtr.Size * 2, r.Right - CInt(rc.Width))
            End If
            If rc.Y > r.Top + DISTANCE Then
            Else
                Marshal.WriteInt32(m.LParam, System.IntPtr.Size * 2 + 4, r.Top)
            End If
            If rc.Y + rc.Height < r.Bottom - DISTANCE Then
            Else
                Marshal.WriteInt32(m.LParam, IntPtr.Size * 2 + 4, r.Bottom - CInt(rc.Height))
            End If
            End If
        End If
        MyBase.WndProc(m)
    End Sub
    ''' <summary>
    ''' DoubleBuffered is protected on Control, so it is set through reflection with NonPublic
    ''' binding; being Shared, it accepts any control.
    ''' </summary>
    Public Shared Sub SetDoubleBuffered(ByVal control As Control) 'Шоб двойная буфферизация - т.к. при перетаскивании таблица дергалась
        GetType(Windows.Forms.Control).InvokeMember("DoubleBuffered", System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.SetProperty, Nothing, control, New Object() {True})
    End Sub
    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            ' STILLEPRPO picks the colour scheme that CellMouseMove's row highlight also uses; 0
            ' keeps the designer colours, and any exception leaves the form as designed.
            If Первоначальная.STILLEPRPO = 0 Then
            End If
            If Первоначальная.STILLEPRPO = 1 Then
                Me.BackColor = System.Drawing.SystemColors.Control  'Стандарт
                DataGridView1.ColumnHeadersDefaultCellStyle.BackColor = System.Drawing.Color.FromArgb(64, 64, 64)
            End If
            If Первоначальная.STILLEPRPO = 2 Then
                Me.BackColor = System.Drawing.SystemColors.Control  'Стандарт
                DataGridView1.ColumnHeadersDefaultCellStyle.BackColor = System.Drawing.Color.Maroon
            End If
        Catch ex As Exception
        End Try

        Try    'Для увеличения скорости
            ' If the reflection call fails, the error is ignored and the grid simply draws without
            ' double buffering.
            SetDoubleBuffered(DataGridView1)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Runs on every close, including Me.Close at the end of Button2_Click, so Опора becomes usable
    ''' again whether or not changes were saved.
    ''' </summary>
    Private Sub Оборудование_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        Try
            Опора.Enabled = True
        Catch ex As Exception
        End Try
    End Sub
    Private Sub DataGridView1_CellMouseLeave(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellMouseLeave
        Try
            ' Index -1 means a header cell, so only data rows are repainted; every cell of the row
            ' gets white on black, which undoes CellMouseMove's highlight.
            If e.ColumnIndex <> -1 And e.RowIndex <> -1 Then
                For tahk As Integer = 0 To Me.DataGridView1.ColumnCount - 1 'Перебираем все ячейки строки и окрашиваем в белый
                    Me.DataGridView1(tahk, e.RowIndex).Style.BackColor = Color.White
                    Me.DataGridView1(tahk, e.RowIndex).Style.ForeColor = Color.Black
                Next
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub DataGridView1_CellMouseMove(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView1.CellMouseMove
        Try
            ' Paints the whole row under the pointer; when the pointer leaves a cell,
            ' CellMouseLeave restores its row. Only the background changes here.
            If e.ColumnIndex <> -1 And e.RowIndex <> -1 Then
                For tahk As Integer = 0 To Me.DataGridView1.ColumnCount - 1
                    If Первоначальная.STILLEPRPO = 0 Then Me.DataGridView1(tahk, e.RowIndex).Style.BackColor = Color.ForestGreen
                    If Первоначальная.STILLEPRPO = 1 Then Me.DataGridView1(tahk, e.RowIndex).Style.BackColor = System.Drawing.Color.FromArgb(224, 224, 224)
                    If Первоначальная.STILLEPRPO = 2 Then Me.DataGridView1(tahk, e.RowIndex).Style.BackColor = Color.Red
                Next
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub DataGridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles DataGridView1.KeyDown
        Try
            If e.KeyCode = Keys.Delete Then
                ' Column 0 is never changed by Delete or paste, which matches the editing filter
                ' that also covers only the later columns.
                For pi As Integer = 0 To Me.DataGridView1.SelectedCells.Count - 1
                    If Me.DataGridView1.SelectedCells(pi).ColumnIndex <> 0 Then
                        Me.DataGridView1.SelectedCells(pi).Value = ""
                    End If
                Next
            End If
            If e.KeyCode = Keys.V And e.Control = True Then
                For pi As Integer = 0 To Me.DataGridView1.SelectedCells.Count - 1
                    If Me.DataGridView1.SelectedCells(pi).ColumnIndex <> 0 Then
                        ' The whole clipboard text goes into every selected cell as is; it is not
                        ' split, and because Value is set directly it bypasses the CellEditing500
                        ' filter.
                        Me.DataGridView1.SelectedCells(pi).Value = Clipboard.GetText
                    End If
                Next
            End If
        Catch ex As Exception
        End Try
    End Sub
    Public Sub editStart5000(ByVal sender As Object, ByVal e As DataGridViewEditingControlShowingEventArgs) Handles DataGridView1.EditingControlShowing
        Try
            If DataGridView1.RowCount > 0 Then
                If DataGridView1.CurrentCell.ColumnIndex > 0 Then
                    ' The grid can show the same editing control again for later cells, so
                    ' removing the handler first keeps a single subscription instead of stacking
                    ' duplicates. The handler stays attached while column 0 is being edited, which
                    ' is why CellEditing500 checks the column again.
                    RemoveHandler DataGridView1.EditingControl.TextChanged, AddressOf CellEditing500
                    AddHandler DataGridView1.EditingControl.TextChanged, AddressOf CellEditing500
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
    Public Sub CellEditing500(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            If DataGridView1.CurrentCell.ColumnIndex > 0 Then
                ' The cast assumes a text-box editor; any other editor throws, and the exception
                ' is swallowed.
                Dim tb As DataGridViewTextBoxEditingControl = CType(sender, DataGridViewTextBoxEditingControl)
                Dim reg As String = "[^0-9,]"
                If System.Text.RegularExpressions.Regex.IsMatch(tb.Text, reg) Then
                    ' Example: "12.5a" with the caret at 5 has two disallowed characters before
                    ' the caret, so the text becomes "125" and the caret moves to 3. Setting Text
                    ' raises TextChanged again, but the cleaned text no longer matches, so that
                    ' nested call does nothing.
                    Dim i As Integer = tb.SelectionStart
                    Dim removed As Integer = System.Text.RegularExpressions.Regex.Matches(tb.Text.Substring(0, i), reg).Count
                    tb.Text = System.Text.RegularExpressions.Regex.Replace(tb.Text, reg, "")
                    ' Moving the caret back by the characters removed before it keeps it in place.
                    tb.SelectionStart = i - removed
                    '///////////////////////////////////////////////Выезжающий тултхинт///////////////////////////////////////////////
                    Dim wstart As Integer = Me.Height / 2
                    ' Height/2 and Width/2 place the tooltip at the form's centre: wstop is the
                    ' horizontal offset and wstart the vertical one, and the tooltip shows for
                    ' 3000 ms.
                    Dim wstop As Integer = Me.Width / 2
                    Tt.ForeColor = Color.White 'Add some color to the text
                    Tt.ToolTipIcon = ToolTipIcon.Info 'Add an icon to the tooltip
                    Tt.ToolTipTitle = "Ошибка!" 'Add a tooltip title
                    Tt.BackColor = Color.DarkRed
                    Tt.Show("Введите число через запятую!!!", Me, wstop, wstart, 3000)
                    '///////////////////////////////////////////////Выезжающий тултхинт///////////////////////////////////////////////
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        '-----Делаем заполнение обоих столбцов AN или ничего----
        Try
            Try    '--------------------Проверяем все ли ячейки правильные------------------
                ' Checks columns in pairs (1,2), (3,4) and so on; a pair with exactly one filled
                ' cell aborts the save with a message and leaves Опора unchanged.
                For yui As Integer = 0 To Me.DataGridView1.RowCount - 1
                    For kap As Integer = 1 To Me.DataGridView1.ColumnCount - 1 Step 2
                        If (Me.DataGridView1(kap, yui).Value <> "" And Me.DataGridView1(kap + 1, yui).Value = "") Or (Me.DataGridView1(kap, yui).Value = "" And Me.DataGridView1(kap + 1, yui).Value <> "") Then
                            MsgBox("Д.б. заполнены оба параметра!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                            Exit Sub
                        End If
                    Next
                Next
            Catch ex As Exception
            End Try
            '--------------------Проверяем все ли ячейки правильные------------------
            For yui As Integer = 0 To Me.DataGridView1.RowCount - 1
                '-----------------------"Распаковываем таблицу в строке"-----------------------------------
                Dim bosh As String = ""
                ' Each pair becomes "first*second", with pairs joined by "&"; a row holding the
                ' pairs 1,5/2 and empty/empty gives "1,5*2&*".
                For kap As Integer = 1 To Me.DataGridView1.ColumnCount - 1 Step 2
                    If bosh = "" Then
                        bosh = Me.DataGridView1(kap, yui).Value + "*" + Me.DataGridView1(kap + 1, yui).Value
                    Else
                        bosh = bosh + "&" + Me.DataGridView1(kap, yui).Value + "*" + Me.DataGridView1(kap + 1, yui).Value
                    End If
                Next
                ' A row whose pairs are all empty would still read "*&*", so it is reduced to an
                ' empty string. The result goes into column 7 of the Опора row with the same
                ' index, so the two grids must line up row for row.
                If bosh.Replace("&", "").Replace("*", "") = "" Then
                    bosh = ""
                End If

                Опора.DataGridView1(7, yui).Value = bosh
            Next

            Try
                ' Both Next calls have equal bounds, so the toast always gets 2000 and a height of
                ' 100; if showing it fails, the form still closes.
                Dim toast As ToastForm = New ToastForm(rng.Next(2000, 2000), "Изменения параметров сохранены!!!")
                toast.Height = rng.Next(100, 100)
                toast.Show()
            Catch ex As Exception
            End Try

            ' Closing raises FormClosing, which re-enables Опора.
            Me.Close()

        Catch ex As Exception
        End Try
    End Sub
End Class

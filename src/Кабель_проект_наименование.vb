' Collects one name for one of three kinds of item, each listed in its own grid on Кабель_проект2,
' and uses that form's shared fields as its only input and output. The caller sets VID before
' showing the dialog: odd values edit the name already held in NAIMEN, and even values add a new
' name. Form1_Load chooses the caption and starting text from VID. Button1_Click, reached by the
' button or by Enter, validates the text and, on success, writes it to NAIMEN, sets MOZHNO to 1
' and closes. TextChanged removes a fixed set of characters as they are typed or pasted.
Imports System

Public Class Кабель_проект_наименование
    Const TopMostMsg As Int32 = &H1000
    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' VID pairs select the grid: 1 and 2 use DataGridView3, 3 and 4 use DataGridView2, and
            ' 5 and 6 use DataGridView1. Edit modes prefill the current name, while add modes show
            ' a placeholder that Button1_Click later rejects if it is left unchanged. Any other
            ' VID leaves the box empty with the default caption.
            If Кабель_проект2.VID = 1 Then
                RichTextBox1.Text = Кабель_проект2.NAIMEN
                Me.Text = "Корректировка наименования цепи/кабеля!"
            End If
            If Кабель_проект2.VID = 2 Then
                RichTextBox1.Text = "Наименование цепи..."
                Me.Text = "Добавить цепь/кабель!"
            End If
            If Кабель_проект2.VID = 3 Then
                RichTextBox1.Text = Кабель_проект2.NAIMEN
                Me.Text = "Корректировка наименования варианта!"
            End If
            If Кабель_проект2.VID = 4 Then
                RichTextBox1.Text = "Наименование варианта..."
                Me.Text = "Добавить вариант прокладки!"
            End If
            If Кабель_проект2.VID = 5 Then
                RichTextBox1.Text = Кабель_проект2.NAIMEN
                Me.Text = "Корректировка наименования линии!"
            End If
            If Кабель_проект2.VID = 6 Then
                RichTextBox1.Text = "Наименование линии..."
                Me.Text = "Добавить наименование линии!"
            End If
            ' Selecting everything lets the first keystroke replace the placeholder or the old
            ' name outright.
            RichTextBox1.SelectAll()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Each check that fails shows a message and exits with the dialog still open. Only full
    ''' success reaches the NAIMEN and MOZHNO assignments at the end. Any exception ends the handler
    ''' silently, with no message and neither field set.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Try
            If Кабель_проект2.VID = 1 Then
                ' An unchanged name in edit mode closes the dialog without touching NAIMEN or
                ' MOZHNO, so the caller can tell nothing was renamed.
                If RichTextBox1.Text = Кабель_проект2.NAIMEN Then
                    Me.Close()
                    Exit Sub
                End If
                If RichTextBox1.Text = "" Then
                    MsgBox("Заполните наименование цепи!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    Exit Sub
                End If
                ' Column 1 of each grid row holds an existing name. The row under the grid's
                ' current cell is skipped because it is the entry being edited. For example, when
                ' row 2 is edited, rows 0, 1, 3 and onward are compared, so the row never collides
                ' with itself.
                For i = 0 To Кабель_проект2.DataGridView3.RowCount - 1
                    If i <> Кабель_проект2.DataGridView3.CurrentCell.RowIndex Then
                        If RichTextBox1.Text = Кабель_проект2.DataGridView3.Item(1, i).Value Then
                            MsgBox("Такое наименование цепи уже существует!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                            Exit Sub
                        End If
                    End If

                Next
            End If
            If Кабель_проект2.VID = 2 Then
                ' The placeholder counts as empty, because Form1_Load inserted it rather than the
                ' user.
                If RichTextBox1.Text = "Наименование цепи..." Then
                    MsgBox("Заполните наименование цепи!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    Exit Sub
                End If
                If RichTextBox1.Text = "" Then
                    MsgBox("Заполните наименование цепи!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    Exit Sub
                End If
                ' Add modes compare against every row with no skip, since the new name has no row
                ' in the grid yet.
                For i = 0 To Кабель_проект2.DataGridView3.RowCount - 1

                    If RichTextBox1.Text = Кабель_проект2.DataGridView3.Item(1, i).Value Then
                        MsgBox("Такое наименование цепи уже существует!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                        Exit Sub
                    End If


                Next
            End If
            ' This branch follows the same edit flow as VID 1, but against DataGridView2.
            If Кабель_проект2.VID = 3 Then
                If RichTextBox1.Text = Кабель_проект2.NAIMEN Then
                    Me.Close()
                    Exit Sub
                End If
                If RichTextBox1.Text = "" Then
                    MsgBox("Заполните наименование варианта!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    Exit Sub
                End If
                For i = 0 To Кабель_проект2.DataGridView2.RowCount - 1
                    If i <> Кабель_проект2.DataGridView2.CurrentCell.RowIndex Then
                        If RichTextBox1.Text = Кабель_проект2.DataGridView2.Item(1, i).Value Then
                            MsgBox("Такое наименование варианта уже существует!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                            Exit Sub
                        End If
                    End If

                Next
            End If
            ' This branch follows the same add flow as VID 2, against DataGridView2, with its own
            ' placeholder.
            If Кабель_проект2.VID = 4 Then
                If RichTextBox1.Text = "Наименование варианта..." Then
                    MsgBox("Заполните наименование варианта прокладки!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    Exit Sub
                End If
                If RichTextBox1.Text = "" Then
                    MsgBox("Заполните наименование варианта прокладки!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    Exit Sub
                End If
                For i = 0 To Кабель_проект2.DataGridView2.RowCount - 1
                    If RichTextBox1.Text = Кабель_проект2.DataGridView2.Item(1, i).Value Then
                        MsgBox("Такое наименование варианта прокладки уже существует!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                        Exit Sub
                    End If
                Next
            End If
            ' This branch follows the same edit flow as VID 1, against DataGridView1.
            If Кабель_проект2.VID = 5 Then
                If RichTextBox1.Text = Кабель_проект2.NAIMEN Then
                    Me.Close()
                    Exit Sub
                End If
                If RichTextBox1.Text = "" Then
                    MsgBox("Заполните наименование линии!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    Exit Sub
                End If
                For i = 0 To Кабель_проект2.DataGridView1.RowCount - 1
                    If i <> Кабель_проект2.DataGridView1.CurrentCell.RowIndex Then
                        If RichTextBox1.Text = Кабель_проект2.DataGridView1.Item(1, i).Value Then
                            MsgBox("Такое наименование линии уже существует!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                            Exit Sub
                        End If
                    End If

                Next
            End If
            ' This branch follows the same add flow as VID 2, against DataGridView1.
            If Кабель_проект2.VID = 6 Then
                If RichTextBox1.Text = "Наименование линии..." Then
                    MsgBox("Заполните наименование линии!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    Exit Sub
                End If
                If RichTextBox1.Text = "" Then
                    MsgBox("Заполните наименование линии!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    Exit Sub
                End If
                For i = 0 To Кабель_проект2.DataGridView1.RowCount - 1
                    If RichTextBox1.Text = Кабель_проект2.DataGridView1.Item(1, i).Value Then
                        MsgBox("Такое наименование линии уже существует!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                        Exit Sub
                    End If


                Next
            End If
            Кабель_проект2.NAIMEN = RichTextBox1.Text
            Кабель_проект2.MOZHNO = 1
            ' MOZHNO = 1 is set only on this path, so the caller can treat it as the sign of an
            ' accepted name in NAIMEN.
            Me.Close()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub RichTextBox1_KeyDown(sender As Object, e As KeyEventArgs) Handles RichTextBox1.KeyDown
        Try
            ' Enter submits through Button1_Click, so keyboard entry passes exactly the same
            ' validation as the button.
            If (e.KeyCode = Keys.Enter) Then
                Me.Button1.PerformClick()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub RichTextBox1_TextChanged(sender As Object, e As EventArgs) Handles RichTextBox1.TextChanged
        Try
            ' All fifteen character codes are tested on every change. A pasted block is therefore
            ' checked as a whole, not only the last keystroke.
            If (RichTextBox1.Text.Contains(Chr(&H22)) Or RichTextBox1.Text.Contains(Chr(&H5E)) Or RichTextBox1.Text.Contains(Chr(&H2C)) _
               Or RichTextBox1.Text.Contains(Chr(&H3C)) Or RichTextBox1.Text.Contains(Chr(&H3E)) Or RichTextBox1.Text.Contains(Chr(&H2F)) _
               Or RichTextBox1.Text.Contains(Chr(&H5C)) Or RichTextBox1.Text.Contains(Chr(&H3A)) Or RichTextBox1.Text.Contains(Chr(&H3B)) _
               Or RichTextBox1.Text.Contains(Chr(&H3F)) Or RichTextBox1.Text.Contains(Chr(&H7C)) Or RichTextBox1.Text.Contains(Chr(&H2A)) _
               Or RichTextBox1.Text.Contains(Chr(&H3D)) Or RichTextBox1.Text.Contains(Chr(&H60)) Or RichTextBox1.Text.Contains(Chr(&H23))) Then
                ' The caret position is taken before Text is reassigned, because assigning Text
                ' would otherwise move the caret away from where the user was typing.
                Dim pos = RichTextBox1.SelectionStart
                MsgBox("Не допускается употребление следующих символов: # " & Chr(&H22) & " , < > / " & Chr(&H5C) & " : ; ? | * = ` ^", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                ' The Replace chain strips the same fifteen codes the test looks for, wherever
                ' they occur. The assignment raises TextChanged again, but the cleaned text no
                ' longer matches, so that second pass does nothing.
                RichTextBox1.Text = RichTextBox1.Text.Replace(Chr(&H2C), "").Replace(Chr(&H5E), "").Replace(Chr(&H3C), "").Replace(Chr(&H3E), "") _
                         .Replace(Chr(&H2F), "").Replace(Chr(&H5C), "").Replace(Chr(&H22), "").Replace(Chr(&H3A), "").Replace(Chr(&H3B), "") _
                        .Replace(Chr(&H3F), "").Replace(Chr(&H2A), "").Replace(Chr(&H7C), "").Replace(Chr(&H60), "").Replace(Chr(&H23), "") _
                        .Replace(Chr(&H3D), "")
                ' The caret goes back to the captured position. This is measured in the text
                ' before removal, so it can sit past characters that were stripped ahead of it.
                RichTextBox1.SelectionStart = pos
                RichTextBox1.Focus()
            End If
        Catch ex As Exception

        End Try
    End Sub

End Class

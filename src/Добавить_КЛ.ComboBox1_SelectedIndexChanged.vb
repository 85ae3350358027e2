' Rebuilds the second combo box whenever the first one's selection changes, filling it with
' distinct values from a table of a shared dataset. The field Varint decides which form's dataset
' is read: 80 selects Form1, and any other value selects Кабель_основная. The first combo box
' picks the table and filter. "!Все" lists column 9 of every Каталог_для_КЛ row, "!Кабельная
' продукция" lists column 4 of Кабель, and any other item lists column 9 only of Каталог_для_КЛ
' rows whose column 3 equals the chosen text. Each rebuild also clears the third combo box's text.
Imports System.Data.OleDb
Imports System.Data.SqlServerCe

Imports System.Linq
Partial Public Class Добавить_КЛ
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Chooses the data source in ComboBox1_SelectedIndexChanged, so it must be set before the
    ''' first combo box changes; only the exact value 80 picks Form1.
    ''' </summary>
    Public Varint As Integer
    Friend WithEvents ComboBox3 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox

    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        Try
            ' The two branches below differ only in which form's Database1DataSet1 they read, so a
            ' change made in one must be repeated in the other.
            If Varint = 80 Then
                If (ComboBox1.SelectedItem = "!Все") Then
                    ComboBox2.Items.Clear()
                    ComboBox2.Items.Add("!Все")
                    For k As Integer = 0 To Form1.Database1DataSet1.Каталог_для_КЛ.Rows.Count - 1
                        ' Contains keeps each value once, in order of first appearance: column 9
                        ' values A, B, A give the items "!Все", A, B.
                        If ComboBox2.Items.Contains(Form1.Database1DataSet1.Каталог_для_КЛ.Rows(k)(9)) = False Then
                            ComboBox2.Items.Add(Form1.Database1DataSet1.Каталог_для_КЛ.Rows(k)(9))
                        End If
                    Next
                    ' Selects the "!Все" entry, which is always added first after the list is
                    ' cleared.
                    ComboBox2.SelectedItem = "!Все"
                Else
                    If (ComboBox1.SelectedItem = "!Кабельная продукция") Then
                        ComboBox2.Items.Clear()
                        ComboBox2.Items.Add("!Все")
                        For k As Integer = 0 To Form1.Database1DataSet1.Кабель.Rows.Count - 1
                            If ComboBox2.Items.Contains(Form1.Database1DataSet1.Кабель.Rows(k)(4)) = False Then
                                ComboBox2.Items.Add(Form1.Database1DataSet1.Кабель.Rows(k)(4))
                            End If
                        Next
                        ComboBox2.SelectedItem = "!Все"
                    Else
                        ComboBox2.Items.Clear()
                        ComboBox2.Items.Add("!Все")
                        For k As Integer = 0 To Form1.Database1DataSet1.Каталог_для_КЛ.Rows.Count - 1
                            ' Comparing column 3 with the chosen text narrows the list to matching
                            ' rows; And evaluates both sides for every row.
                            If ComboBox2.Items.Contains(Form1.Database1DataSet1.Каталог_для_КЛ.Rows(k)(9)) = False And ComboBox1.Text = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(k)(3) Then
                                ComboBox2.Items.Add(Form1.Database1DataSet1.Каталог_для_КЛ.Rows(k)(9))
                            End If
                        Next
                        ComboBox2.SelectedItem = "!Все"
                    End If
                End If
                ' Clears the third box so it does not keep a value that belonged to the previous
                ' list.
                ComboBox3.Text = ""
            Else
                If (ComboBox1.SelectedItem = "!Все") Then

                    ComboBox2.Items.Clear()
                    ComboBox2.Items.Add("!Все")
                    For k As Integer = 0 To Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows.Count - 1
                        If ComboBox2.Items.Contains(Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(k)(9)) = False Then
                            ComboBox2.Items.Add(Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(k)(9))
                        End If
                    Next
                    ComboBox2.SelectedItem = "!Все"

                Else
                    If (ComboBox1.SelectedItem = "!Кабельная продукция") Then
                        ComboBox2.Items.Clear()
                        ComboBox2.Items.Add("!Все")
                        For k As Integer = 0 To Кабель_основная.Database1DataSet1.Кабель.Rows.Count - 1
                            If ComboBox2.Items.Contains(Кабель_основная.Database1DataSet1.Кабель.Rows(k)(4)) = False Then
                                ComboBox2.Items.Add(Кабель_основная.Database1DataSet1.Кабель.Rows(k)(4))
                            End If
                        Next
                        ComboBox2.SelectedItem = "!Все"
                    Else
                        ComboBox2.Items.Clear()
                        ComboBox2.Items.Add("!Все")
                        For k As Integer = 0 To Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows.Count - 1
                            If ComboBox2.Items.Contains(Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(k)(9)) = False And ComboBox1.Text = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(k)(3) Then
                                ComboBox2.Items.Add(Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(k)(9))
                            End If
                        Next
                        ComboBox2.SelectedItem = "!Все"
                    End If
                End If
                ComboBox3.Text = ""
            End If

        Catch ex As Exception
            ' ComboBox2 may be left partly filled if a row read or comparison throws, but the
            ' selection and the third box are still reset before the message is shown.
            ComboBox2.SelectedItem = "!Все"
            ComboBox3.Text = ""
            MsgBox(ex.Message)
        End Try

    End Sub

End Class

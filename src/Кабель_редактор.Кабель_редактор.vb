' On load, the form selects the first entry of ComboBox3 and collapses the second panel of two
' split containers, ignoring any error raised along the way.
Imports System.Data.SqlClient
Partial Public Class Кабель_редактор
    Inherits System.Windows.Forms.Form

    Friend WithEvents ComboBox3 As System.Windows.Forms.ComboBox
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer

    Private Sub Кабель_редактор_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

    End Sub
    ''' <summary>
    ''' Загрузка формы
    ''' </summary>
    Private Sub Кабель_редактор_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' If ComboBox3 has no items, setting SelectedIndex to 0 throws; the empty catch swallows
        ' it, so neither panel gets collapsed.
        Try
            '  Обнулим
            ComboBox3.SelectedIndex = 0

            'Панельки
            SplitContainer2.Panel2Collapsed = True
            SplitContainer3.Panel2Collapsed = True
        Catch ex As Exception
        End Try

    End Sub

End Class

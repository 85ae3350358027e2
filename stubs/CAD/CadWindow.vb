' Part of the CAD stand-in: the person at the screen. A CAD that the program makes visible shows
' this small window; it lists the open drawings (a click makes one active), opens a drawing file
' and makes it the active one (the file chosen in a dialog, or the next line of the picks file),
' saves the chosen one (CadDocument.Save) and selects in it (its pickfirst set, answered as a pick:
' handles, an empty answer clears), as the user does in the CAD. It shows the active drawing's current
' space, and "Модель" makes model space current, as the CAD's Model tab does. Not the CAD's own window.
Imports System.Windows.Forms

Namespace TELREVAN.CadStub

    Friend Class CadWindow
        Inherits Form
        Private ReadOnly _app As CadApplication
        Private ReadOnly _list As New ListBox With {.Dock = DockStyle.Fill, .DisplayMember = "Name"}
        Private ReadOnly _space As New Label With {.Dock = DockStyle.Top, .Height = 18}
        Private ReadOnly _timer As New Timer With {.Interval = 1000, .Enabled = True}

        Friend Sub New(app As CadApplication)
            _app = app
            Text = "CAD"
            Size = New Drawing.Size(360, 205)
            Dim button As New Button With {.Text = "Сохранить", .Dock = DockStyle.Bottom}
            AddHandler button.Click, Sub() If _list.SelectedItem IsNot Nothing Then CType(_list.SelectedItem, CadDocument).Save()
            Dim open As New Button With {.Text = "Открыть", .Dock = DockStyle.Bottom}
            AddHandler open.Click, Sub() OpenDrawing()
            Dim pick As New Button With {.Text = "Выбрать", .Dock = DockStyle.Bottom}
            AddHandler pick.Click, Sub() If _list.SelectedItem IsNot Nothing Then [Select](CType(_list.SelectedItem, CadDocument).PickfirstSelectionSet)
            Dim model As New Button With {.Text = "Модель", .Dock = DockStyle.Bottom}
            AddHandler model.Click, Sub() If _app.Documents.Active IsNot Nothing Then _app.Documents.Active.ActiveSpace = 1 : Fill()
            AddHandler _list.Click, Sub() If _list.SelectedItem IsNot Nothing Then CType(_list.SelectedItem, CadDocument).Activate()
            AddHandler _timer.Tick, Sub() Fill()
            Controls.Add(_list)
            Controls.Add(button)
            Controls.Add(pick)
            Controls.Add(open)
            Controls.Add(model)
            Controls.Add(_space)
            Fill()
        End Sub

        Private Shared Sub [Select](pickfirst As CadSelectionSet)
            pickfirst.Clear()
            pickfirst.SelectOnScreen()
        End Sub

        ' The drawing file the person chooses; Documents.Open makes it the active drawing.
        Private Sub OpenDrawing()
            Dim file As String
            If String.IsNullOrEmpty(Environment.GetEnvironmentVariable(CadUtility.PicksVariable)) Then
                Using dialog As New OpenFileDialog With {.Filter = "Чертежи (*.dwg)|*.dwg|Все файлы|*.*"}
                    file = If(dialog.ShowDialog(Me) = DialogResult.OK, dialog.FileName, Nothing)
                End Using
            Else
                file = CadUtility.Answer("Откройте чертёж (путь к файлу)")
            End If
            Try
                If file IsNot Nothing Then _app.Documents.Open(file)
            Catch ex As Runtime.InteropServices.COMException
                MessageBox.Show(ex.Message, "CAD")
            End Try
            Fill()
        End Sub

        Private Sub Fill()
            _space.Text = "Пространство: " & If(_app.Documents.Active Is Nothing OrElse _app.Documents.Active.ActiveSpace = 1, "модель", "лист")
            Dim docs = _app.Documents.Cast(Of Object).ToList()
            If docs.SequenceEqual(_list.Items.Cast(Of Object)) Then Exit Sub
            _list.Items.Clear()
            _list.Items.AddRange(docs.ToArray())
            If docs.Count > 0 Then _list.SelectedItem = _app.Documents.Active
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then _timer.Dispose()
            MyBase.Dispose(disposing)
        End Sub
    End Class

End Namespace

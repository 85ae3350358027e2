' Keeps input focus on the form whenever the pointer moves onto one of a set of push buttons and
' tool strip buttons. Every MouseEnter handler runs the same two calls, Focus and then Select on
' the form itself, inside a Try block whose Catch is empty, so a failure to take focus never
' reaches the user. The handlers share no state and can fire in any order, and none of them reads
' its event arguments. The WithEvents fields hold four layout panels, a label, two tool strip
' buttons and a set of grid columns for the designer code to fill.
Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Friend WithEvents makes these fields visible across the assembly and lets Handles clauses
    ''' bind to their events; assigning a new instance to one of them moves any Handles-bound
    ''' handlers from the old object to the new one.
    ''' </summary>
    Friend WithEvents TableLayoutPanel13 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel12 As TableLayoutPanel
    Friend WithEvents Label26 As Label
    Friend WithEvents TableLayoutPanel11 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel10 As TableLayoutPanel
    Friend WithEvents ToolStripButton74 As ToolStripButton
    Friend WithEvents ToolStripButton75 As ToolStripButton
    ''' <summary>
    ''' Text and image columns for grid views; a column object can sit in only one DataGridView's
    ''' Columns collection at a time, so adding the same instance to a second grid throws instead of
    ''' sharing it.
    ''' </summary>
    Friend WithEvents DataGridViewTextBoxColumn85 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn86 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn87 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn88 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn89 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn90 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn91 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn92 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewImageColumn20 As DataGridViewImageColumn
    Friend WithEvents DataGridViewTextBoxColumn93 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn94 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewImageColumn21 As DataGridViewImageColumn
    Friend WithEvents DataGridViewImageColumn22 As DataGridViewImageColumn
    Friend WithEvents Column74 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn26 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn27 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn28 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn29 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn30 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn31 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn32 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn33 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewImageColumn12 As DataGridViewImageColumn
    Friend WithEvents Column52 As DataGridViewTextBoxColumn
    Friend WithEvents Column53 As DataGridViewTextBoxColumn
    Friend WithEvents Column54 As DataGridViewImageColumn
    Friend WithEvents Column60 As DataGridViewImageColumn
    Friend WithEvents Column73 As DataGridViewTextBoxColumn

    ''' <summary>
    ''' Focus asks Windows for input focus on the form and returns False, without raising an error,
    ''' when the form cannot take it, for instance while hidden or disabled; Select then runs the
    ''' form's selection logic, so both routes are tried, and neither result is checked.
    ''' </summary>
    Private Sub Button6_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button6.MouseEnter
        Try
            Me.Focus()
            Me.Select()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same body as the Button6 handler; sender is never read, so the result does not depend on
    ''' which control raised the event.
    ''' </summary>
    Private Sub Button4_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button4.MouseEnter
        Try
            Me.Focus()
            Me.Select()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' ToolStripButton is a ToolStripItem, not a Control, so it cannot hold focus itself; the
    ''' handler therefore acts on the form through Me rather than on the sender.
    ''' </summary>
    Private Sub ToolStripButton21_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton21.MouseEnter
        Try
            Me.Focus()
            Me.Select()

        Catch ex As Exception

        End Try
    End Sub

    Private Sub ToolStripButton22_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton22.MouseEnter
        Try
            Me.Focus()
            Me.Select()

        Catch ex As Exception

        End Try
    End Sub

    Private Sub ToolStripButton23_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton23.MouseEnter
        Try
            Me.Focus()
            Me.Select()

        Catch ex As Exception

        End Try
    End Sub

    Private Sub ToolStripButton24_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton24.MouseEnter
        Try
            Me.Focus()
            Me.Select()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' MouseEnter fires once each time the pointer crosses into the item's bounds, not on every
    ''' move inside it, so focus is requested once per entry.
    ''' </summary>
    Private Sub ToolStripButton25_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton25.MouseEnter
        Try
            Me.Focus()
            Me.Select()

        Catch ex As Exception

        End Try
    End Sub

    Private Sub ToolStripButton26_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton26.MouseEnter
        Try
            Me.Focus()
            Me.Select()

        Catch ex As Exception

        End Try
    End Sub

    Private Sub ToolStripButton20_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton20.MouseEnter
        Try
            Me.Focus()
            Me.Select()

        Catch ex As Exception

        End Try
    End Sub

    Private Sub ToolStripButton19_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton19.MouseEnter
        Try
            Me.Focus()
            Me.Select()

        Catch ex As Exception

        End Try
    End Sub

    Private Sub ToolStripButton18_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton18.MouseEnter
        Try
            Me.Focus()
            Me.Select()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' A Handles clause binds only while the field holds an object; while Button5 is Nothing it
    ''' raises no MouseEnter and this method never runs.
    ''' </summary>
    Private Sub Button5_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button5.MouseEnter
        Try
            Me.Focus()
            Me.Select()

        Catch ex As Exception

        End Try
    End Sub

    Private Sub ToolStripButton13_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton13.MouseEnter
        Try
            Me.Focus()
            Me.Select()

        Catch ex As Exception

        End Try
    End Sub

    Private Sub ToolStripButton12_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton12.MouseEnter
        Try
            Me.Focus()
            Me.Select()

        Catch ex As Exception

        End Try
    End Sub

    Private Sub ToolStripButton14_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton14.MouseEnter
        Try
            Me.Focus()
            Me.Select()

        Catch ex As Exception

        End Try
    End Sub

    Private Sub ToolStripButton15_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton15.MouseEnter
        Try
            Me.Focus()
            Me.Select()

        Catch ex As Exception

        End Try
    End Sub

    Private Sub ToolStripButton16_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton16.MouseEnter
        Try
            Me.Focus()
            Me.Select()

        Catch ex As Exception

        End Try
    End Sub

    Private Sub ToolStripButton17_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton17.MouseEnter
        Try
            Me.Focus()
            Me.Select()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Because the form, not a child control, is focused, a text box or grid cell that held focus
    ''' before the hover loses it, and any focus-leave handling on that control runs at this moment.
    ''' </summary>
    Private Sub ToolStripButton31_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton31.MouseEnter
        Try
            Me.Focus()
            Me.Select()

        Catch ex As Exception

        End Try
    End Sub

    Private Sub ToolStripButton10_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton10.MouseEnter
        Try
            Me.Focus()
            Me.Select()

        Catch ex As Exception

        End Try
    End Sub

    Private Sub ToolStripButton7_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton7.MouseEnter
        Try
            Me.Focus()
            Me.Select()

        Catch ex As Exception

        End Try
    End Sub

    Private Sub ToolStripButton8_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton8.MouseEnter
        Try
            Me.Focus()
            Me.Select()

        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Any exception thrown by Focus or Select lands in the empty Catch, and the handler returns
    ''' without rethrowing or logging anything.
    ''' </summary>
    Private Sub ToolStripButton9_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton9.MouseEnter
        Try
            Me.Focus()
            Me.Select()

        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' The order matters only in that Select runs even when Focus returned False, giving a second
    ''' attempt on the same form.
    ''' </summary>
    Private Sub Button1_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.MouseEnter
        Try
            Me.Focus()
            Me.Select()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Last of the identical hover handlers; to give another control the same behaviour, its
    ''' MouseEnter event can be listed after a comma in an existing Handles clause instead of
    ''' copying this body again.
    ''' </summary>
    Private Sub Button2_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button2.MouseEnter
        Try
            Me.Focus()
            Me.Select()

        Catch ex As Exception

        End Try
    End Sub


End Class

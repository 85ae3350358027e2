' Shows TabPage10, TabPage11 and TabPage15 in TabControl4 together with exactly one of TabPage16
' to TabPage21, and the button clicked decides which one. Every click handler runs the same steps.
' It hides the tab control, calls TabShow to put all nine pages back at indexes 0 to 8, calls
' TabShow again to remove five of the six alternatives, selects index 3 and shows the control
' again. TabShow is the only code here that edits the page collection. Because each handler first
' restores every page, the result does not depend on which button was clicked before, and repeated
' clicks change nothing further.
Imports System.Data.SQLite
Imports System.Data.SqlServerCe
Imports System.Drawing.Printing

Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Makes TabControlName hold the page exactly when ShowHide_True_False is True. Adding a page
    ''' that is already present, or removing one that is already absent, does nothing, so callers
    ''' can request the final state without checking the current one.
    ''' </summary>
    Sub TabShow(TabControlName As TabControl,
                           TabPageName As Control,
                           ShowHide_True_False As Boolean,
                           Optional Index As Integer = 0)


        If ShowHide_True_False = True Then

            ' Contains searches the tab control's child controls, where every inserted TabPage
            ' sits, so it tells whether the page is currently shown.
            If TabControlName.Contains(TabPageName) = False Then

                ' TabPageName is typed Control, but it is handed to TabPages.Insert and Remove, so
                ' it has to be a TabPage at run time.
                TabControlName.TabPages.Insert(Index, TabPageName)

            End If

        ElseIf ShowHide_True_False = False Then

            If TabControlName.Contains(TabPageName) = True Then

                ' Index is not read on this branch, so the 0 that callers pass when hiding has no
                ' effect.
                TabControlName.TabPages.Remove(TabPageName)

            End If

        End If

    End Sub

    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click

        ' An exception is dropped by the empty Catch, and the Visible = True step is then skipped,
        ' so the tab control stays hidden after a failure.
        Try

            ' Hiding the control while pages are inserted and removed keeps the intermediate sets
            ' of tabs from being drawn.
            TabControl4.Visible = False

            ' Inserting in ascending index order restores the designed order whatever the previous
            ' click left. For example, after a click that left TabPage10, 11, 15 and 17, TabPage16
            ' goes in at index 3 ahead of TabPage17, and TabPage18 to TabPage21 are appended at 5
            ' to 8.
            TabShow(TabControl4, TabPage10, True, 0)
            TabShow(TabControl4, TabPage11, True, 1)
            TabShow(TabControl4, TabPage15, True, 2)
            TabShow(TabControl4, TabPage16, True, 3)
            TabShow(TabControl4, TabPage17, True, 4)
            TabShow(TabControl4, TabPage18, True, 5)
            TabShow(TabControl4, TabPage19, True, 6)
            TabShow(TabControl4, TabPage20, True, 7)
            TabShow(TabControl4, TabPage21, True, 8)

            ' These five removals spare TabPage17, leaving TabPage10, 11, 15 and 17. The other
            ' handlers differ from this one only in which of TabPage16 to TabPage21 they spare.
            TabShow(TabControl4, TabPage16, False, 0)
            TabShow(TabControl4, TabPage18, False, 0)
            TabShow(TabControl4, TabPage19, False, 0)
            TabShow(TabControl4, TabPage20, False, 0)
            TabShow(TabControl4, TabPage21, False, 0)

            ' Index 3 is the fourth tab, which after the steps above is the single alternative
            ' page kept, provided TabControl4 holds no pages besides the nine handled here.
            TabControl4.SelectedIndex = 3

            TabControl4.Visible = True

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Same sequence as Button8_Click, but TabPage16 is the alternative page kept.
    ''' </summary>
    Private Sub Button9_Click(sender As Object, e As EventArgs) Handles Button9.Click

        Try

            TabControl4.Visible = False

            TabShow(TabControl4, TabPage10, True, 0)
            TabShow(TabControl4, TabPage11, True, 1)
            TabShow(TabControl4, TabPage15, True, 2)
            TabShow(TabControl4, TabPage16, True, 3)
            TabShow(TabControl4, TabPage17, True, 4)
            TabShow(TabControl4, TabPage18, True, 5)
            TabShow(TabControl4, TabPage19, True, 6)
            TabShow(TabControl4, TabPage20, True, 7)
            TabShow(TabControl4, TabPage21, True, 8)

            ' With TabPage17 to TabPage21 gone, TabPage16 stays at index 3, where the restore step
            ' placed it.
            TabShow(TabControl4, TabPage17, False, 0)
            TabShow(TabControl4, TabPage18, False, 0)
            TabShow(TabControl4, TabPage19, False, 0)
            TabShow(TabControl4, TabPage20, False, 0)
            TabShow(TabControl4, TabPage21, False, 0)

            TabControl4.SelectedIndex = 3

            TabControl4.Visible = True

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Same sequence, keeping TabPage18, which the restore step put at index 5 and which drops to 3
    ''' once TabPage16 and TabPage17 are removed.
    ''' </summary>
    Private Sub Button10_Click(sender As Object, e As EventArgs) Handles Button10.Click

        Try

            TabControl4.Visible = False

            TabShow(TabControl4, TabPage10, True, 0)
            TabShow(TabControl4, TabPage11, True, 1)
            TabShow(TabControl4, TabPage15, True, 2)
            TabShow(TabControl4, TabPage16, True, 3)
            TabShow(TabControl4, TabPage17, True, 4)
            TabShow(TabControl4, TabPage18, True, 5)
            TabShow(TabControl4, TabPage19, True, 6)
            TabShow(TabControl4, TabPage20, True, 7)
            TabShow(TabControl4, TabPage21, True, 8)

            TabShow(TabControl4, TabPage16, False, 0)
            TabShow(TabControl4, TabPage17, False, 0)
            TabShow(TabControl4, TabPage19, False, 0)
            TabShow(TabControl4, TabPage20, False, 0)
            TabShow(TabControl4, TabPage21, False, 0)


            TabControl4.SelectedIndex = 3

            TabControl4.Visible = True

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Removes the same five pages as Button8_Click, so it also ends with TabPage17 selected.
    ''' </summary>
    Private Sub Button11_Click(sender As Object, e As EventArgs) Handles Button11.Click

        Try

            TabControl4.Visible = False

            TabShow(TabControl4, TabPage10, True, 0)
            TabShow(TabControl4, TabPage11, True, 1)
            TabShow(TabControl4, TabPage15, True, 2)
            TabShow(TabControl4, TabPage16, True, 3)
            TabShow(TabControl4, TabPage17, True, 4)
            TabShow(TabControl4, TabPage18, True, 5)
            TabShow(TabControl4, TabPage19, True, 6)
            TabShow(TabControl4, TabPage20, True, 7)
            TabShow(TabControl4, TabPage21, True, 8)

            TabShow(TabControl4, TabPage16, False, 0)
            TabShow(TabControl4, TabPage18, False, 0)
            TabShow(TabControl4, TabPage19, False, 0)
            TabShow(TabControl4, TabPage20, False, 0)
            TabShow(TabControl4, TabPage21, False, 0)

            TabControl4.SelectedIndex = 3

            TabControl4.Visible = True

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Same sequence, keeping TabPage19.
    ''' </summary>
    Private Sub Button14_Click(sender As Object, e As EventArgs) Handles Button14.Click

        Try

            TabControl4.Visible = False

            TabShow(TabControl4, TabPage10, True, 0)
            TabShow(TabControl4, TabPage11, True, 1)
            TabShow(TabControl4, TabPage15, True, 2)
            TabShow(TabControl4, TabPage16, True, 3)
            TabShow(TabControl4, TabPage17, True, 4)
            TabShow(TabControl4, TabPage18, True, 5)
            TabShow(TabControl4, TabPage19, True, 6)
            TabShow(TabControl4, TabPage20, True, 7)
            TabShow(TabControl4, TabPage21, True, 8)

            ' Removing TabPage16, 17 and 18 moves TabPage19 from index 6 down to 3, and TabPage20
            ' and TabPage21 are removed after it.
            TabShow(TabControl4, TabPage16, False, 0)
            TabShow(TabControl4, TabPage17, False, 0)
            TabShow(TabControl4, TabPage18, False, 0)
            TabShow(TabControl4, TabPage20, False, 0)
            TabShow(TabControl4, TabPage21, False, 0)

            TabControl4.SelectedIndex = 3

            TabControl4.Visible = True

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Removes the same five pages as Button10_Click, so it also ends with TabPage18 selected.
    ''' </summary>
    Private Sub Button13_Click(sender As Object, e As EventArgs) Handles Button13.Click

        Try

            TabControl4.Visible = False

            TabShow(TabControl4, TabPage10, True, 0)
            TabShow(TabControl4, TabPage11, True, 1)
            TabShow(TabControl4, TabPage15, True, 2)
            TabShow(TabControl4, TabPage16, True, 3)
            TabShow(TabControl4, TabPage17, True, 4)
            TabShow(TabControl4, TabPage18, True, 5)
            TabShow(TabControl4, TabPage19, True, 6)
            TabShow(TabControl4, TabPage20, True, 7)
            TabShow(TabControl4, TabPage21, True, 8)

            TabShow(TabControl4, TabPage16, False, 0)
            TabShow(TabControl4, TabPage17, False, 0)
            TabShow(TabControl4, TabPage19, False, 0)
            TabShow(TabControl4, TabPage20, False, 0)
            TabShow(TabControl4, TabPage21, False, 0)

            TabControl4.SelectedIndex = 3

            TabControl4.Visible = True

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Same sequence, keeping TabPage20, which slides from index 7 to 3 once the four pages before
    ''' it are removed.
    ''' </summary>
    Private Sub Button12_Click(sender As Object, e As EventArgs) Handles Button12.Click

        Try

            TabControl4.Visible = False

            TabShow(TabControl4, TabPage10, True, 0)
            TabShow(TabControl4, TabPage11, True, 1)
            TabShow(TabControl4, TabPage15, True, 2)
            TabShow(TabControl4, TabPage16, True, 3)
            TabShow(TabControl4, TabPage17, True, 4)
            TabShow(TabControl4, TabPage18, True, 5)
            TabShow(TabControl4, TabPage19, True, 6)
            TabShow(TabControl4, TabPage20, True, 7)
            TabShow(TabControl4, TabPage21, True, 8)

            TabShow(TabControl4, TabPage16, False, 0)
            TabShow(TabControl4, TabPage17, False, 0)
            TabShow(TabControl4, TabPage18, False, 0)
            TabShow(TabControl4, TabPage19, False, 0)
            TabShow(TabControl4, TabPage21, False, 0)

            TabControl4.SelectedIndex = 3

            TabControl4.Visible = True

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Removes the same five pages as Button14_Click, so it also ends with TabPage19 selected.
    ''' </summary>
    Private Sub Button16_Click(sender As Object, e As EventArgs) Handles Button16.Click

        Try

            TabControl4.Visible = False

            TabShow(TabControl4, TabPage10, True, 0)
            TabShow(TabControl4, TabPage11, True, 1)
            TabShow(TabControl4, TabPage15, True, 2)
            TabShow(TabControl4, TabPage16, True, 3)
            TabShow(TabControl4, TabPage17, True, 4)
            TabShow(TabControl4, TabPage18, True, 5)
            TabShow(TabControl4, TabPage19, True, 6)
            TabShow(TabControl4, TabPage20, True, 7)
            TabShow(TabControl4, TabPage21, True, 8)

            TabShow(TabControl4, TabPage16, False, 0)
            TabShow(TabControl4, TabPage17, False, 0)
            TabShow(TabControl4, TabPage18, False, 0)
            TabShow(TabControl4, TabPage20, False, 0)
            TabShow(TabControl4, TabPage21, False, 0)

            TabControl4.SelectedIndex = 3

            TabControl4.Visible = True

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Same sequence, keeping TabPage21, the last alternative page.
    ''' </summary>
    Private Sub Button15_Click(sender As Object, e As EventArgs) Handles Button15.Click

        Try

            TabControl4.Visible = False

            TabShow(TabControl4, TabPage10, True, 0)
            TabShow(TabControl4, TabPage11, True, 1)
            TabShow(TabControl4, TabPage15, True, 2)
            TabShow(TabControl4, TabPage16, True, 3)
            TabShow(TabControl4, TabPage17, True, 4)
            TabShow(TabControl4, TabPage18, True, 5)
            TabShow(TabControl4, TabPage19, True, 6)
            TabShow(TabControl4, TabPage20, True, 7)
            TabShow(TabControl4, TabPage21, True, 8)

            ' Only pages before TabPage21 are removed here, so it moves from index 8 to 3 and no
            ' page follows it.
            TabShow(TabControl4, TabPage16, False, 0)
            TabShow(TabControl4, TabPage17, False, 0)
            TabShow(TabControl4, TabPage18, False, 0)
            TabShow(TabControl4, TabPage19, False, 0)
            TabShow(TabControl4, TabPage20, False, 0)

            TabControl4.SelectedIndex = 3

            TabControl4.Visible = True

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Removes the same five pages as Button12_Click, so it also ends with TabPage20 selected.
    ''' </summary>
    Private Sub Button18_Click(sender As Object, e As EventArgs) Handles Button18.Click

        Try

            TabControl4.Visible = False

            TabShow(TabControl4, TabPage10, True, 0)
            TabShow(TabControl4, TabPage11, True, 1)
            TabShow(TabControl4, TabPage15, True, 2)
            TabShow(TabControl4, TabPage16, True, 3)
            TabShow(TabControl4, TabPage17, True, 4)
            TabShow(TabControl4, TabPage18, True, 5)
            TabShow(TabControl4, TabPage19, True, 6)
            TabShow(TabControl4, TabPage20, True, 7)
            TabShow(TabControl4, TabPage21, True, 8)

            TabShow(TabControl4, TabPage16, False, 0)
            TabShow(TabControl4, TabPage17, False, 0)
            TabShow(TabControl4, TabPage18, False, 0)
            TabShow(TabControl4, TabPage19, False, 0)
            TabShow(TabControl4, TabPage21, False, 0)

            ' As in every handler, the selection is set before the control is shown again, so the
            ' chosen page is the first one drawn.
            TabControl4.SelectedIndex = 3

            TabControl4.Visible = True

        Catch ex As Exception

        End Try

    End Sub


End Class

''' <summary>
''' A dialog that edits one set of profile display options, stored as string flags and numbers on
''' one of three other forms chosen by VIBOR. Load copies those values into radio buttons, combo
''' boxes and TextBox1 and sets the target's DA to "0". Button1_Click writes the controls back, sets
''' DA to "1" and closes the form. VIBOR must therefore be set before the form loads and must not
''' change before the click. Separately, WndProc snaps the window to its screen's working area while
''' Первоначальная.OKNO is 1, and STILLEPRPO picks the background colour.
''' </summary>
Public Class Профиль_отметка
    ''' <summary>
    ''' Selects the target form. Only Load and Button1_Click read it, so it takes effect only if set
    ''' before the form is shown.
    ''' </summary>
    Public VIBOR As Integer = 0
    Private Const TopMostMsg As Integer = &H1000S
    ''' <summary>
    ''' Snap distance in pixels. A window edge within this distance of a working-area edge, or past
    ''' it, is moved onto that edge.
    ''' </summary>
    Private Const DISTANCE As Integer = 10
    Protected Overrides Sub WndProc(ByRef m As Message)
        ' &H46 is WM_WINDOWPOSCHANGING. Its LParam points at a WINDOWPOS structure that can still
        ' be changed before the move is applied.
        If m.Msg = &H46 And Первоначальная.OKNO = 1 Then
            ' Skipping two pointer-sized handles reaches x, y, cx and cy, which line up with
            ' Rectangle's X, Y, Width and Height.
            Dim BoundsRectangle As Rectangle = CType(System.Runtime.InteropServices.Marshal.PtrToStructure(m.LParam + (IntPtr.Size * 2), GetType(Rectangle)), Rectangle)
            Dim DisplayRectangle As Rectangle = Windows.Forms.Screen.FromRectangle(BoundsRectangle).WorkingArea
            ' A position on no screen at all, such as the one proposed on minimize, is left as is.
            If Windows.Forms.Screen.FromRectangle(BoundsRectangle).Bounds.IntersectsWith(BoundsRectangle) Then
            ' Example: working area left 0 and proposed X 7. Since 7 <= 10, X is rewritten to 0.
            If BoundsRectangle.X <= DisplayRectangle.Left + DISTANCE Then System.Runtime.InteropServices.Marshal.WriteInt32(m.LParam, IntPtr.Size * 2, DisplayRectangle.Left)
            ' This runs after the left check and overwrites its X, so a window within DISTANCE of
            ' both sides ends up flush right. Example: right 1920, width 800, X 1115; 1915 >= 1910
            ' gives X 1120.
            If BoundsRectangle.X + BoundsRectangle.Width >= DisplayRectangle.Right - DISTANCE Then System.Runtime.InteropServices.Marshal.WriteInt32(m.LParam, IntPtr.Size * 2, DisplayRectangle.Right - BoundsRectangle.Width)
            ' Y sits 4 bytes after X in WINDOWPOS. The top and bottom checks follow the same
            ' pattern as left and right.
            If BoundsRectangle.Y <= DisplayRectangle.Top + DISTANCE Then System.Runtime.InteropServices.Marshal.WriteInt32(m.LParam, IntPtr.Size * 2 + 4, DisplayRectangle.Top)
            If BoundsRectangle.Y + BoundsRectangle.Height >= DisplayRectangle.Bottom - DISTANCE Then System.Runtime.InteropServices.Marshal.WriteInt32(m.LParam, IntPtr.Size * 2 + 4, DisplayRectangle.Bottom - BoundsRectangle.Height)
            End If
        End If
        ' The message is always passed on, so the system applies the position, changed or not.
        MyBase.WndProc(m)
    End Sub

    Private Sub Кабель_редактор5_Load(sender As Object, e As EventArgs) Handles Me.Load


        ' Values other than 1 and 2 keep the designer colour.
        Try
            If Первоначальная.STILLEPRPO = 0 Then
            End If
            If Первоначальная.STILLEPRPO = 1 Then
                Me.BackColor = Color.FromArgb(64, 64, 64)

            End If
            If Первоначальная.STILLEPRPO = 2 Then
                Me.BackColor = Color.Maroon
            End If
        Catch ex As Exception

        End Try
        Try
            ' VIBOR 0 reads and writes Профиль_земля, 2 Кабель_редактор. Any other value uses Механика.
            If VIBOR = 0 Then
                ' VNssilka "0" selects RadioButton1, and any other value selects RadioButton2.
                If Профиль_земля.VNssilka = "0" Then
                    RadioButton1.Checked = True
                    RadioButton2.Checked = False
                Else
                    RadioButton1.Checked = False
                    RadioButton2.Checked = True
                End If
                ' The mapping is inverted: TriTochki "0" becomes index 1 and anything else index
                ' 0. Button1_Click reverses it.
                If Профиль_земля.TriTochki = "0" Then
                    ComboBox1.SelectedIndex = 1
                Else
                    ComboBox1.SelectedIndex = 0
                End If
                ' A Filtr outside "0" to "2" leaves ComboBox3 as it was.
                If Профиль_земля.Filtr = "0" Then ComboBox3.SelectedIndex = 0
                If Профиль_земля.Filtr = "1" Then ComboBox3.SelectedIndex = 1
                If Профиль_земля.Filtr = "2" Then ComboBox3.SelectedIndex = 2
                ' The Enabled state set here is overridden by the VID check further down, which
                ' runs afterwards.
                If Профиль_земля.VLKL = 0 Then
                    ComboBox2.Enabled = False
                Else
                    If Профиль_земля.YAcheyka = "0" Then
                        ComboBox2.SelectedIndex = 0
                    Else
                        ComboBox2.SelectedIndex = 1
                    End If

                End If
                ' A CHEREZ outside ComboBox4's item range throws. The Catch then skips the rest of
                ' this branch, so TextBox1 and DA are left unset.
                ComboBox4.SelectedIndex = Профиль_земля.CHEREZ
                TextBox1.Text = Профиль_земля.Sloy
                Профиль_земля.DA = "0"
                If Профиль_земля.VID = 1 Then
                    ComboBox2.Enabled = False
                Else
                    ComboBox2.Enabled = True
                End If
            ElseIf VIBOR = 2 Then
                ' The cable route editor (Кабель_редактор) keeps no spacing: ComboBox4 stays off.
                Dim k As Кабель_редактор = Кабель_редактор
                RadioButton1.Checked = k.VNssilka = "0"
                RadioButton2.Checked = k.VNssilka <> "0"
                If k.TriTochki = "0" Then ComboBox1.SelectedIndex = 1 Else ComboBox1.SelectedIndex = 0
                If k.Filtr = "0" Or k.Filtr = "1" Or k.Filtr = "2" Then ComboBox3.SelectedIndex = CInt(k.Filtr)
                If k.YAcheyka = "0" Then ComboBox2.SelectedIndex = 0 Else ComboBox2.SelectedIndex = 1
                ComboBox4.Enabled = False
                TextBox1.Text = k.Sloy
                k.DA = "0"
            Else
                If Механика.VNssilka = "0" Then
                    RadioButton1.Checked = True
                    RadioButton2.Checked = False
                Else
                    RadioButton1.Checked = False
                    RadioButton2.Checked = True
                End If
                If Механика.TriTochki = "0" Then
                    ComboBox1.SelectedIndex = 1
                Else
                    ComboBox1.SelectedIndex = 0
                End If
                If Механика.Filtr = "0" Then ComboBox3.SelectedIndex = 0
                If Механика.Filtr = "1" Then ComboBox3.SelectedIndex = 1
                If Механика.Filtr = "2" Then ComboBox3.SelectedIndex = 2
     
                ' Механика's YAcheyka is not read, so ComboBox2 always starts at index 0 for this
                ' target.
                ComboBox2.SelectedIndex = 0
                ComboBox4.SelectedIndex = Механика.CHEREZ
                TextBox1.Text = Механика.Sloy
                Механика.DA = "0"
            End If
         
        Catch ex As Exception

        End Try

    End Sub
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Any exception ends the handler silently, keeping the writes already made and leaving the
        ' form open.
        Try

        ' The readers split Sloy on CR LF; under Mono, Enter ends a line in LF alone.
        TextBox1.Text = TextBox1.Text.Replace(vbCrLf, vbLf).Replace(vbLf, vbCrLf)
       
        If VIBOR = 0 Then
            Профиль_земля.Sloy = TextBox1.Text
            Профиль_земля.DA = "1"
            If RadioButton1.Checked = True Then
                Профиль_земля.VNssilka = "0"
            Else
                Профиль_земля.VNssilka = "1"
            End If
            If ComboBox1.SelectedIndex = 0 Then
                Профиль_земля.TriTochki = "1"
            Else
                Профиль_земля.TriTochki = "0"
            End If
            If ComboBox2.SelectedIndex = 0 Then
                Профиль_земля.YAcheyka = "0"
            Else
                Профиль_земля.YAcheyka = "1"
            End If
            ' A SelectedIndex of -1 matches none of these checks, so the old Filtr is kept.
            If ComboBox3.SelectedIndex = 0 Then
                Профиль_земля.Filtr = "0"
            End If
            If ComboBox3.SelectedIndex = 1 Then
                Профиль_земля.Filtr = "1"
            End If
            If ComboBox3.SelectedIndex = 2 Then
                Профиль_земля.Filtr = "2"
            End If
            Профиль_земля.CHEREZ = ComboBox4.SelectedIndex
        ElseIf VIBOR = 2 Then
            ' Unlike the other branches, ComboBox4 is not written back here, which matches its
            ' disabled state on load.
            Dim k As Кабель_редактор = Кабель_редактор
            k.Sloy = TextBox1.Text
            k.DA = "1"
            If RadioButton1.Checked = True Then k.VNssilka = "0" Else k.VNssilka = "1"
            If ComboBox1.SelectedIndex = 0 Then k.TriTochki = "1" Else k.TriTochki = "0"
            If ComboBox2.SelectedIndex = 0 Then k.YAcheyka = "0" Else k.YAcheyka = "1"
            ' Index 0 to 2 becomes "0" to "2"; -1 (no selection) keeps the old value.
            If ComboBox3.SelectedIndex >= 0 Then k.Filtr = CStr(ComboBox3.SelectedIndex)
        Else
            Механика.Sloy = TextBox1.Text
            ' Only this target also stores the text in user settings, which are saved at once.
            My.Settings.Профильслой = TextBox1.Text
            My.Settings.Save()


            Механика.DA = "1"
            If RadioButton1.Checked = True Then
                Механика.VNssilka = "0"
            Else
                Механика.VNssilka = "1"
            End If
            If ComboBox1.SelectedIndex = 0 Then
                Механика.TriTochki = "1"
            Else
                Механика.TriTochki = "0"
            End If
            If ComboBox3.SelectedIndex = 0 Then
                Механика.Filtr = "0"
            End If
            If ComboBox3.SelectedIndex = 1 Then
                Механика.Filtr = "1"
            End If
            If ComboBox3.SelectedIndex = 2 Then
                Механика.Filtr = "2"
            End If
        
            If ComboBox2.SelectedIndex = 0 Then
                Механика.YAcheyka = "0"
            Else
                Механика.YAcheyka = "1"
            End If

            Механика.CHEREZ = ComboBox4.SelectedIndex
        End If

        ' Reached only when every write above has succeeded.
        Close()
        Catch ex As Exception

        End Try
    End Sub

End Class

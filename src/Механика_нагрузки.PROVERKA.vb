' Checks that each numeric input box on the load-mechanics form holds a value convertible to
' Double, painting empty or unparsable boxes yellow and valid ones white. The result is gathered
' in the form-level flag ISXODN, which is reset to 0 at the start of the pass and set to 1 by any
' failing box. After every box is checked, ToolStripButton1 is shown only when at least one
' failure was recorded, so the button's visibility and ISXODN always describe the most recent
' pass.
Partial Public Class Механика_нагрузки
    Inherits System.Windows.Forms.Form

    Sub PROVERKA()
        Try
            ' Hiding the button first means a pass with no failures leaves it hidden, even if an
            ' earlier pass had shown it.
            Me.ToolStripButton1.Visible = False
            ' Resetting the flag is required because the checks below only ever set it to 1;
            ' without this, one old failure would keep the button visible forever.
            ISXODN = 0
            ' Each box has its own Try so that a conversion failure in one box does not skip the
            ' checks of the boxes after it.
            Try
                ' The assignment to a Double is only a parse test and the value is discarded; the
                ' implicit String-to-Double conversion throws on text like "abc", which sends
                ' control to the Catch below. An empty string is tested first and marked directly,
                ' so it never reaches the conversion.
                If Me.TextBox6.Text = "" Then Me.TextBox6.BackColor = Color.Yellow : ISXODN = 1 : Else : Dim q As Double = Me.TextBox6.Text : Me.TextBox6.BackColor = Color.White
            Catch EX As Exception
                Me.TextBox6.BackColor = Color.Yellow
                ISXODN = 1
            End Try
            Try
                If Me.TextBox7.Text = "" Then Me.TextBox7.BackColor = Color.Yellow : ISXODN = 1 : Else : Dim q As Double = Me.TextBox7.Text : Me.TextBox7.BackColor = Color.White
            Catch EX As Exception
                Me.TextBox7.BackColor = Color.Yellow
                ISXODN = 1
            End Try
            Try
                If Me.TextBox11.Text = "" Then Me.TextBox11.BackColor = Color.Yellow : ISXODN = 1 : Else : Dim q As Double = Me.TextBox11.Text : Me.TextBox11.BackColor = Color.White
            Catch EX As Exception
                Me.TextBox11.BackColor = Color.Yellow
                ISXODN = 1
            End Try
            Try
                If Me.TextBox13.Text = "" Then Me.TextBox13.BackColor = Color.Yellow : ISXODN = 1 : Else : Dim q As Double = Me.TextBox13.Text : Me.TextBox13.BackColor = Color.White
            Catch EX As Exception
                Me.TextBox13.BackColor = Color.Yellow
                ISXODN = 1
            End Try
            Try
                If Me.TextBox14.Text = "" Then Me.TextBox14.BackColor = Color.Yellow : ISXODN = 1 : Else : Dim q As Double = Me.TextBox14.Text : Me.TextBox14.BackColor = Color.White
            Catch EX As Exception
                Me.TextBox14.BackColor = Color.Yellow
                ISXODN = 1
            End Try
            Try
                If Me.TextBox15.Text = "" Then Me.TextBox15.BackColor = Color.Yellow : ISXODN = 1 : Else : Dim q As Double = Me.TextBox15.Text : Me.TextBox15.BackColor = Color.White
            Catch EX As Exception
                Me.TextBox15.BackColor = Color.Yellow
                ISXODN = 1
            End Try
            Try
                If Me.TextBox16.Text = "" Then Me.TextBox16.BackColor = Color.Yellow : ISXODN = 1 : Else : Dim q As Double = Me.TextBox16.Text : Me.TextBox16.BackColor = Color.White
            Catch EX As Exception
                Me.TextBox16.BackColor = Color.Yellow
                ISXODN = 1
            End Try
            Try
                If Me.TextBox4.Text = "" Then Me.TextBox4.BackColor = Color.Yellow : ISXODN = 1 : Else : Dim q As Double = Me.TextBox4.Text : Me.TextBox4.BackColor = Color.White
            Catch EX As Exception
                Me.TextBox4.BackColor = Color.Yellow
                ISXODN = 1
            End Try
            Try
                If Me.TextBox5.Text = "" Then Me.TextBox5.BackColor = Color.Yellow : ISXODN = 1 : Else : Dim q As Double = Me.TextBox5.Text : Me.TextBox5.BackColor = Color.White
            Catch EX As Exception
                Me.TextBox5.BackColor = Color.Yellow
                ISXODN = 1
            End Try
            Try
                If Me.TextBox10.Text = "" Then Me.TextBox10.BackColor = Color.Yellow : ISXODN = 1 : Else : Dim q As Double = Me.TextBox10.Text : Me.TextBox10.BackColor = Color.White
            Catch EX As Exception
                Me.TextBox10.BackColor = Color.Yellow
                ISXODN = 1
            End Try
            Try
                If Me.TextBox8.Text = "" Then Me.TextBox8.BackColor = Color.Yellow : ISXODN = 1 : Else : Dim q As Double = Me.TextBox8.Text : Me.TextBox8.BackColor = Color.White
            Catch EX As Exception
                Me.TextBox8.BackColor = Color.Yellow
                ISXODN = 1
            End Try
            Try
                If Me.TextBox9.Text = "" Then Me.TextBox9.BackColor = Color.Yellow : ISXODN = 1 : Else : Dim q As Double = Me.TextBox9.Text : Me.TextBox9.BackColor = Color.White
            Catch EX As Exception
                Me.TextBox9.BackColor = Color.Yellow
                ISXODN = 1
            End Try
            ' The boxes are checked in a fixed order, but since each check only sets flags and
            ' colours, the order does not change the outcome.
            Try
                If Me.TextBox1.Text = "" Then Me.TextBox1.BackColor = Color.Yellow : ISXODN = 1 : Else : Dim q As Double = Me.TextBox1.Text : Me.TextBox1.BackColor = Color.White
            Catch EX As Exception
                Me.TextBox1.BackColor = Color.Yellow
                ISXODN = 1
            End Try
            Try
                If Me.TextBox2.Text = "" Then Me.TextBox2.BackColor = Color.Yellow : ISXODN = 1 : Else : Dim q As Double = Me.TextBox2.Text : Me.TextBox2.BackColor = Color.White
            Catch EX As Exception
                Me.TextBox2.BackColor = Color.Yellow
                ISXODN = 1
            End Try
            Try
                If Me.TextBox3.Text = "" Then Me.TextBox3.BackColor = Color.Yellow : ISXODN = 1 : Else : Dim q As Double = Me.TextBox3.Text : Me.TextBox3.BackColor = Color.White
            Catch EX As Exception
                Me.TextBox3.BackColor = Color.Yellow
                ISXODN = 1
            End Try
            ' ISXODN is 1 here if any single box failed, for example one empty box among otherwise
            ' valid entries.
            If ISXODN = 1 Then Me.ToolStripButton1.Visible = True

        Catch ex As Exception

        End Try


    End Sub


End Class

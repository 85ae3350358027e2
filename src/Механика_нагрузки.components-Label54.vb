' Declares part of a Windows Forms form: one component container and a batch of control fields
' (picture boxes, labels, table layout panels and text boxes), with no logic of its own. Most
' controls come in sets that share a P-number from 6 to 14, such as TextBoxP9, LabelP9 and
' PictureBox55, each set following a TableLayoutPanel and a numbered Label.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Механика_нагрузки
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only declared here, so it stays Nothing until some code assigns it.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Because these fields are WithEvents, assigning a new control to one detaches any
    ''' Handles-clause handlers from the old instance and attaches them to the new one.
    ''' </summary>
    Friend WithEvents PictureBox53 As System.Windows.Forms.PictureBox
    Friend WithEvents LabelP6 As System.Windows.Forms.Label
    ''' <summary>
    ''' From here the fields run in sets: a table layout panel, a plain label, then the P-numbered
    ''' text box, picture box and label.
    ''' </summary>
    Friend WithEvents TableLayoutPanel47 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents TextBoxP9 As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox55 As System.Windows.Forms.PictureBox
    Friend WithEvents LabelP9 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel48 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents TextBoxP8 As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox56 As System.Windows.Forms.PictureBox
    Friend WithEvents LabelP8 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel50 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents TextBoxP11 As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox58 As System.Windows.Forms.PictureBox
    Friend WithEvents LabelP11 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel49 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents TextBoxP10 As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox57 As System.Windows.Forms.PictureBox
    Friend WithEvents LabelP10 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel51 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents TextBoxP12 As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox59 As System.Windows.Forms.PictureBox
    Friend WithEvents LabelP12 As System.Windows.Forms.Label
    ''' <summary>
    ''' In this set and the next, the plain label comes after the P-numbered controls rather than
    ''' before them.
    ''' </summary>
    Friend WithEvents TableLayoutPanel53 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TextBoxP14 As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox61 As System.Windows.Forms.PictureBox
    Friend WithEvents LabelP14 As System.Windows.Forms.Label
    Friend WithEvents Label56 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel52 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TextBoxP13 As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox60 As System.Windows.Forms.PictureBox
    Friend WithEvents LabelP13 As System.Windows.Forms.Label
    ''' <summary>
    ''' This is the last control field and it belongs to no P-numbered set.
    ''' </summary>
    Friend WithEvents Label54 As System.Windows.Forms.Label

End Class

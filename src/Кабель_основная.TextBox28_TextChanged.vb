' Mirrors the form's text boxes into attributes of a block reference and then resizes that block's
' dynamic properties to fit the text. When TextBox28 changes and koff is 0, the handler writes the
' attribute text and sets the text heights to RAZgnb. It then measures the horizontal text spans
' and stores the widest one in dynamic properties 60 and 62. Property 14 is cleared during that
' step and put back before BlockPAM is updated. Errors at every stage are swallowed, so a failing
' step leaves the block partly updated.
Imports System.Data.SQLite
Imports System.Management

Partial Public Class Кабель_основная
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Late-bound array of the block's attributes, addressed by position (5, 6, 8, 9 and DISTANCE);
    ''' it must be filled before this handler runs.
    ''' </summary>
    Public varAttributesBlPAM As Object

    Private Sub TextBox28_TextChanged(sender As Object, e As EventArgs) Handles TextBox28.TextChanged
        Try
            ' Nothing is written or updated unless koff is 0.
            If koff = 0 Then
                Try
                    If TextBox28.Visible = False Then
                        ' With TextBox28 hidden, only attribute 6 is written and attribute 5 keeps
                        ' its previous text.
                        varAttributesBlPAM(6).TextString = TextBox44.Text
                    Else
                        ' Attribute 5 holds TextBox44 and TextBox28 joined with \P between them,
                        ' while attribute 6 holds TextBox44 alone.
                        varAttributesBlPAM(5).TextString = TextBox44.Text + "\P" + TextBox28.Text
                        varAttributesBlPAM(6).TextString = TextBox44.Text
                    End If
                Catch ex As Exception
                End Try

                ' Starts at 0, so if reading property 14 fails, the restore step at the end writes
                ' 0.
                Dim UnderEarth As Double = 0
                Try
                    ' Property 14 is zeroed while the text spans are measured and put back
                    ' afterwards, even if something in the width block throws.
                    UnderEarth = vardynamicblockpropertiesBlPAM(14).value
                    vardynamicblockpropertiesBlPAM(14).value = 0.0
                Catch ex As Exception
                End Try

                Try
                    ' Heights are set before the spans below are read, so the measured widths use
                    ' the RAZgnb height.
                    varAttributesBlPAM(5).Height = CDbl(RAZgnb)
                    varAttributesBlPAM(6).Height = CDbl(RAZgnb)
                    varAttributesBlPAM(8).Height = CDbl(RAZgnb)
                    varAttributesBlPAM(9).Height = CDbl(RAZgnb)
                    varAttributesBlPAM(DISTANCE).Height = CDbl(RAZgnb)
                Catch ex As Exception
                End Try

                '------------------------------
                Try
                    ' Property 13 picks which attributes to compare. Any value outside the seven
                    ' strings tested leaves properties 60 and 62 unchanged.
                    If vardynamicblockpropertiesBlPAM(13).value = "1) ГНБ 1 прокол" Or vardynamicblockpropertiesBlPAM(13).value = "4) ГШБ 1 прокол" Then
                        ' Span is the absolute X distance from insertion point to alignment point.
                        ' For example, L1 = 12.5 and L2 = 8 gives property 60 = 25 and property 62
                        ' = 12.5.
                        Dim L1 As Double = Math.Abs(varAttributesBlPAM(6).InsertionPoint(0) - varAttributesBlPAM(6).TextAlignmentPoint(0))
                        Dim L2 As Double = Math.Abs(varAttributesBlPAM(8).InsertionPoint(0) - varAttributesBlPAM(8).TextAlignmentPoint(0))

                        If L1 > L2 Then
                            vardynamicblockpropertiesBlPAM(60).value = L1 * 2
                            vardynamicblockpropertiesBlPAM(62).value = vardynamicblockpropertiesBlPAM(60).value / 2
                        Else
                            vardynamicblockpropertiesBlPAM(60).value = L2 * 2
                            vardynamicblockpropertiesBlPAM(62).value = vardynamicblockpropertiesBlPAM(60).value / 2
                        End If


                    End If
                    '------------------------------
                    If vardynamicblockpropertiesBlPAM(13).value = "2) ГНБ 2 прокола" Or vardynamicblockpropertiesBlPAM(13).value = "5) ГШБ 2 прокола" Then
                        Dim L1 As Double = Math.Abs(varAttributesBlPAM(6).InsertionPoint(0) - varAttributesBlPAM(6).TextAlignmentPoint(0))
                        Dim L3 As Double = Math.Abs(varAttributesBlPAM(9).InsertionPoint(0) - varAttributesBlPAM(9).TextAlignmentPoint(0))

                        If L1 > L3 Then
                            vardynamicblockpropertiesBlPAM(60).value = L1 * 2
                            vardynamicblockpropertiesBlPAM(62).value = vardynamicblockpropertiesBlPAM(60).value / 2
                        Else
                            vardynamicblockpropertiesBlPAM(60).value = L3 * 2
                            vardynamicblockpropertiesBlPAM(62).value = vardynamicblockpropertiesBlPAM(60).value / 2
                        End If


                    End If
                    '------------------------------
                    If vardynamicblockpropertiesBlPAM(13).value = "3) ГНБ 3 прокола" Or vardynamicblockpropertiesBlPAM(13).value = "6) ГШБ 3 прокола" Then
                        ' Same rule as above, but comparing attribute 6 against attribute
                        ' DISTANCE.
                        Dim L2 As Double = Math.Abs(varAttributesBlPAM(6).InsertionPoint(0) - varAttributesBlPAM(6).TextAlignmentPoint(0))
                        Dim L4 As Double = Math.Abs(varAttributesBlPAM(DISTANCE).InsertionPoint(0) - varAttributesBlPAM(DISTANCE).TextAlignmentPoint(0))

                        If L2 > L4 Then
                            vardynamicblockpropertiesBlPAM(60).value = L2 * 2
                            vardynamicblockpropertiesBlPAM(62).value = vardynamicblockpropertiesBlPAM(60).value / 2
                        Else
                            vardynamicblockpropertiesBlPAM(60).value = L4 * 2
                            vardynamicblockpropertiesBlPAM(62).value = vardynamicblockpropertiesBlPAM(60).value / 2
                        End If

                    End If
                    '------------------------------
                    If vardynamicblockpropertiesBlPAM(13).value = "7) Кривое ГНБ" Then
                        ' This case has only one span, so attribute 6 alone sets the width.
                        Dim L1 As Double = Math.Abs(varAttributesBlPAM(6).InsertionPoint(0) - varAttributesBlPAM(6).TextAlignmentPoint(0))
                        vardynamicblockpropertiesBlPAM(60).value = L1 * 2
                        vardynamicblockpropertiesBlPAM(62).value = vardynamicblockpropertiesBlPAM(60).value / 2
                    End If

                Catch ex As Exception
                End Try

                Try
                    ' Runs even if the width block threw, because each stage has its own Try.
                    vardynamicblockpropertiesBlPAM(14).value = UnderEarth
                Catch ex As Exception
                End Try

                ' Called once after all attribute and property edits.
                BlockPAM.Update()


            End If
        Catch ex As Exception
        End Try
    End Sub

End Class

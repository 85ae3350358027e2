' Brings the profile drawing into view and marks the selected block. The CAD check runs first.
' Then the profile document is activated, the view is zoomed around BlockPAM, and the block is
' selected or highlighted depending on the CAD program. After that, Form1.FunActiv runs and a
' toast is shown.
Imports System
Imports Newtonsoft.Json
Partial Public Class Механика_редактор_профиля
    Inherits System.Windows.Forms.Form

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Try

            Dim resultCode As Integer = 0
            Form1.FunCADminus(resultCode, AcadApp)
            ' A result code of 1 from FunCADminus stops the handler before the drawing is touched.
            If resultCode = 1 Then Exit Sub


            ' If activation fails, the profile document is treated as closed.
            Try
                Механика.Activdoc99.Activate()
            Catch ex As Exception
                MsgBox("Профиль был закрыт!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                Exit Sub
            End Try


            Try
                Dim p1(2) As Double
                Dim p2(2) As Double

                Dim insertionPoint = BlockPAM.Insertionpoint

                p1(0) = insertionPoint(0) - DISTANCE
                ' The window spans DISTANCE on each side horizontally, and 5 units plus dynamic
                ' properties 5 and 7 vertically. For example, insertion Y 50, property 5 = 10 and
                ' property 7 = 20 give Y from 35 to 75.
                p1(1) = insertionPoint(1) - 5 - CDbl(vardynamicblockpropertiesBlPAM(5).value)
                p2(0) = insertionPoint(0) + DISTANCE
                p2(1) = insertionPoint(1) + 5 + CDbl(vardynamicblockpropertiesBlPAM(7).value)

                Механика.Activdoc99.Application.ZoomWindow(p1, p2)

                Try
                    Try
                        AcadApp.Update()
                    Catch ex As Exception

                    End Try

                    ' The handent expression resolves the block by its handle at the command line,
                    ' while NanoCAD highlights the block instead.
                    Dim sendcommand As String = "(handent " & Chr(34) & BlockPAM.Handle & Chr(34) & ")" & vbCr
                    If Form1.progIDstr = "AutoCAD.Application" Then
                        Механика.Activdoc99.SendCommand("_SELECT" & vbCr & sendcommand & vbCr)
                    End If
                    If Form1.progIDstr = "NanoCAD.Application" Then
                        BlockPAM.Highlight(True)
                    End If
                    If Form1.progIDstr = "BricscadApp.AcadApplication" Then
                        Механика.Activdoc99.SendCommand(Chr(27) & Chr(27))
                        Механика.Activdoc99.SendCommand("_SELECT" & vbCr & sendcommand & vbCr)
                    End If
                Catch ex As Exception

                End Try

            Catch ex As Exception
                MsgBox("Опора удалена!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                Exit Sub
            End Try

            Form1.FunActiv()
            Try
                ' Next(2000, 2000) always yields 2000, and Next(100, 100) always yields 100.
                Dim toaster As New ToastForm(rng.Next(2000, 2000), "Смотрите на профиль!!!") With {.Height = rng.Next(100, 100)}
                toaster.Show()
            Catch

            End Try

        Catch ex As Exception

        End Try

    End Sub

End Class

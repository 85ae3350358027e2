' Every command of the lighting window can be reached: a toolbar item laid on the strip stands
' clear of the others (under Mono "Поделить ещё" was laid under the step box, in neither place).
Public Class LightingToolbarTests
    <Fact>
    Public Sub EveryItemOnStripStandsClear()
        Dim osv = TELREVAN.My.MyProject.Forms.Освещение
        osv.Show()
        Application.DoEvents()
        Dim naStripe = osv.ToolStrip1.Items.Cast(Of ToolStripItem).Where(Function(i) i.Placement = ToolStripItemPlacement.Main).ToList()
        For Each a In naStripe
            Assert.DoesNotContain(naStripe, Function(b) b IsNot a AndAlso b.Bounds.IntersectsWith(a.Bounds))
        Next
        osv.Hide()
    End Sub
End Class

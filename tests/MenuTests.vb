''' <summary>
''' Drives the ruler through right-click menus the way a user would: each part opens only its own
''' menu, and choosing entries changes that part's color, style, size, readout and handle position.
''' Two tests check that Lock Length and Lock Angle constrain drags until they are released, and one
''' checks that a locked handle stays put while the base moves. The coordinates rely on a new
''' ruler's base at (300,300) and its handle at (400,300).
''' </summary>
Public Class MenuTests

    Private Shared ReadOnly ReadoutSpot As New Point(268, 281)

    <Fact>
    Public Sub ARightClickOnEachPartOpensItsOwnMenuOnly()
        Ui.Run(Sub()
                   Dim r As New Ruler
                   Dim lineSpot As New Point(350, 300)
                   ' Each spot maps to the first item of the menu that its part should open.
                   Dim firsts As New Dictionary(Of Point, String) From {
                       {r.Form.BasePoint, "Ring Color"}, {r.HandlePoint, "Handle Color"},
                       {lineSpot, "Line Color"}, {ReadoutSpot, "Readout Style"}}
                   For Each spot As KeyValuePair(Of Point, String) In firsts
                       Dim menu As ContextMenuStrip = r.RightClick(spot.Key)
                       Assert.Equal(spot.Value, menu.Items(0).Text)
                       ' Closing the menu and pumping before the next spot keeps only one menu
                       ' open, which RightClick asserts.
                       menu.Close()
                       Pump()
                   Next
               End Sub)
    End Sub

    <Fact>
    Public Sub ChoosingAnItemChangesThatPart()
        Ui.Run(Sub()
                   Dim r As New Ruler
                   Choose(r.RightClick(New Point(350, 300)), "Line Color", "Red")
                   Assert.Equal(QColors.Red.ToArgb, r.Handle.LineColor.ToArgb)
                   Choose(r.RightClick(r.HandlePoint), "Handle Style", "HalfSquare")
                   Assert.Equal(EndDotTypes.HalfSquare, r.Form.Configs.DotStyle)
                   Choose(r.RightClick(r.Form.BasePoint), "Base Size", "50 px")
                   ' The size is measured from the base path's bounds, so 50 px is the drawn size.
                   Assert.Equal(50, r.Form.BaseDotPath.GetBounds(r.Form.CreateGraphics).Width, 0)
                   Choose(r.RightClick(r.Form.BasePoint), "Readout Corner", "BottomRight")
                   Assert.Equal(ReadoutLocs.BottomRight, r.Base.ReadoutLocation)
                   ' With the readout in the bottom right corner, a point 20 px right of and below
                   ' the base hits it.
                   Choose(r.RightClick(New Point(r.Form.BasePoint.X + 20, r.Form.BasePoint.Y + 20)), "Readout Style", "XandY")
                   ' The XandY style's first line gives the handle's X offset from the base: 400
                   ' minus 300 is 100.
                   Assert.Equal("X: 100" & r.Form.ScaleUnits, r.Readout()(0))
                   Choose(r.RightClick(r.Form.BasePoint), "Handle Position", "90" & Chr(176))
                   Assert.Equal(New Point(300, 400), r.HandlePoint)
               End Sub)
    End Sub

    <Fact>
    Public Sub LockLengthKeepsTheDistanceUntilChosenAgain()
        Ui.Run(Sub()
                   Dim r As New Ruler
                   Choose(r.RightClick(r.Form.BasePoint), "Handle Position", "Lock Length")
                   ' Dragging toward (380,420) with the length locked keeps the handle 100 px from
                   ' the base, so the handle moves round that circle rather than to the pointer.
                   r.Drag(r.HandlePoint, New Point(380, 420))
                   Assert.Equal(100, Distance(r.Form.BasePoint, r.HandlePoint), 0)
                   Assert.NotEqual(New Point(400, 300), r.HandlePoint)
                   Dim menu As ContextMenuStrip = r.RightClick(r.Form.BasePoint)
                   Dim positions As ToolStripMenuItem = menu.Items.OfType(Of ToolStripMenuItem).First(Function(i) i.Text = "Handle Position")
                   Assert.True(CType(positions.DropDownItems.Cast(Of ToolStripItem).First(Function(i) i.Text = "Lock Length"), ToolStripMenuItem).Checked)
                   ' Choosing the checked lock again frees it, and the next drag lands exactly at
                   ' the pointer.
                   Choose(menu, "Handle Position", "Lock Length")
                   r.Drag(r.HandlePoint, New Point(300, 500))
                   Assert.Equal(New Point(300, 500), r.HandlePoint)
               End Sub)
    End Sub

    <Fact>
    Public Sub LockAngleKeepsTheBearingWhileTheLengthFollows()
        Ui.Run(Sub()
                   Dim r As New Ruler
                   Choose(r.RightClick(r.Form.BasePoint), "Handle Position", "45" & Chr(176))
                   Choose(r.RightClick(r.Form.BasePoint), "Handle Position", "Lock Angle")
                   ' The pointer ends about 233 px from the base, off the 45° bearing; the readout
                   ' still shows 45.00° while the distance grows past 200.
                   r.Drag(r.HandlePoint, New Point(500, 420))
                   Assert.Equal("45.00" & Chr(176), r.Readout()(1))
                   Assert.True(Distance(r.Form.BasePoint, r.HandlePoint) > 200)
               End Sub)
    End Sub

    <Fact>
    Public Sub ALockedHandleStaysWhenTheBaseIsDragged()
        Ui.Run(Sub()
                   Dim r As New Ruler
                   Dim handle As Point = r.HandlePoint
                   ' Lock Handle is on the handle's own menu.
                   Choose(r.RightClick(handle), "Lock Handle")
                   r.Drag(r.Form.BasePoint, New Point(250, 350))
                   Assert.Equal(New Point(250, 350), r.Form.BasePoint)
                   Assert.Equal(handle, r.HandlePoint)
               End Sub)
    End Sub
End Class

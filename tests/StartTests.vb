''' <summary>
''' Checks the ruler window's startup state and its direct mouse and keyboard behaviour. Each test
''' builds a fresh Ruler inside Ui.Run, acts on it with drags, clicks, key chords or raised mouse
''' events, then checks the base point, the handle point and the two readout lines. Most expected
''' values are taken from the points read before acting, so the tests hold for any stored
''' configuration.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub StartsAtTheStoredPointsWithTheReadoutComputedFromThem()
        Ui.Run(Sub()
                   Dim r As New Ruler
                   Assert.True(r.Form.Visible)
                   Assert.True(r.Form.TopMost)
                   Assert.Equal(r.Form.Configs.BaseLocation, r.Form.BasePoint)
                   Assert.Equal(r.Form.Configs.DotLocation, r.HandlePoint)
                   Assert.Equal(Screen.PrimaryScreen.Bounds, r.Form.Bounds)
                   Dim length As Double = Distance(r.Form.BasePoint, r.HandlePoint)
                   Assert.Equal(Math.Round(length).ToString & r.Form.ScaleUnits, r.Readout()(0))
                   Assert.Equal(r.Form.MakeAngle(r.HandlePoint).ToPlusMinus.ToString("0.00") & Chr(176), r.Readout()(1))
               End Sub)
    End Sub

    <Fact>
    Public Sub DraggingTheBaseCarriesTheHandle()
        Ui.Run(Sub()
                   Dim r As New Ruler
                   Dim base As Point = r.Form.BasePoint
                   Dim handle As Point = r.HandlePoint
                   ' Moving the base by (40, 30) must shift the handle by the same offset, so the
                   ' line keeps its length and angle.
                   r.Drag(base, New Point(base.X + 40, base.Y + 30))
                   Assert.Equal(New Point(base.X + 40, base.Y + 30), r.Form.BasePoint)
                   Assert.Equal(New Point(handle.X + 40, handle.Y + 30), r.HandlePoint)
               End Sub)
    End Sub

    <Fact>
    Public Sub DraggingTheHandleMovesItTheLineAndTheReadout()
        Ui.Run(Sub()
                   Dim r As New Ruler
                   ' A target 150 pixels straight below the base gives a length of 150 and, with Y
                   ' growing downward, an angle of 90.00.
                   Dim target As New Point(r.Form.BasePoint.X, r.Form.BasePoint.Y + 150)
                   r.Drag(r.HandlePoint, target)
                   Assert.Equal(target, r.HandlePoint)
                   ' The point 75 pixels below the base is halfway along the new line, so the line
                   ' path must follow the moved handle.
                   Assert.True(r.Handle.LinePath.IsVisible(r.Form.BasePoint.X, r.Form.BasePoint.Y + 75))
                   Assert.Equal("150" & r.Form.ScaleUnits, r.Readout()(0))
                   Assert.Equal("90.00" & Chr(176), r.Readout()(1))
               End Sub)
    End Sub

    <Fact>
    Public Sub ClickingTheLinePutsTheHandleThere()
        Ui.Run(Sub()
                   Dim r As New Ruler
                   ' Integer division rounds the midpoint down, so the clicked point is on the
                   ' line or beside it.
                   Dim middle As New Point((r.Form.BasePoint.X + r.HandlePoint.X) \ 2, (r.Form.BasePoint.Y + r.HandlePoint.Y) \ 2)
                   r.Click(middle)
                   Assert.Equal(middle, r.HandlePoint)
               End Sub)
    End Sub

    <Fact>
    Public Sub CtrlZPutsTheLastMovedPartBack()
        Ui.Run(Sub()
                   Dim r As New Ruler
                   Dim handle As Point = r.HandlePoint
                   ' Ctrl+Z follows each single move, so each undo must restore only the part just
                   ' moved: first the handle, then the base.
                   r.Drag(handle, New Point(handle.X + 60, handle.Y + 60))
                   r.Key(Keys.Control Or Keys.Z)
                   Assert.Equal(handle, r.HandlePoint)
                   Dim base As Point = r.Form.BasePoint
                   r.Drag(base, New Point(base.X - 50, base.Y))
                   r.Key(Keys.Control Or Keys.Z)
                   Assert.Equal(base, r.Form.BasePoint)
               End Sub)
    End Sub

    <Fact>
    Public Sub DoubleClickMinimizesToTheStoredPointAndRestores()
        Ui.Run(Sub()
                   Dim r As New Ruler
                   Dim base As Point = r.Form.BasePoint
                   ' A click count of 2 makes a double-click. The first moves the base to the
                   ' configured minimize point, and the second, sent at that new point, puts the
                   ' base back.
                   r.Mouse("OnMouseDoubleClick", base, MouseButtons.Left, 2)
                   Assert.True(r.Form.IsMinimized)
                   Assert.Equal(r.Form.Configs.MinimizePoint, r.Form.BasePoint)
                   r.Mouse("OnMouseDoubleClick", r.Form.BasePoint, MouseButtons.Left, 2)
                   Assert.False(r.Form.IsMinimized)
                   Assert.Equal(base, r.Form.BasePoint)
               End Sub)
    End Sub

    <Fact>
    Public Sub CtrlNMakesACloneThatShowsNoReadout()
        Ui.Run(Sub()
                   Dim r As New Ruler
                   r.Key(Keys.Control Or Keys.N)
                   ' Single fails unless exactly one other frmAnchor is open, so Ctrl+N must open
                   ' one window and no more.
                   Dim clone As frmAnchor = Application.OpenForms.OfType(Of frmAnchor).Single(Function(f) f IsNot r.Form)
                   Assert.True(clone.IsClone)
                   Assert.False(New Ruler(clone).Base.ShowReadout)
                   Assert.True(r.Base.ShowReadout)
               End Sub)
    End Sub
End Class

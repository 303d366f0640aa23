''' <summary>
''' Tests the two tool windows a ruler opens: the controller, which shows and edits the handle's
''' length and angle, and the scale dialog, which sets how many units a pixel count equals.
''' Controller tests open it through a shared helper, then work its text boxes and check boxes.
''' Scale tests register a WhenShown callback that fills in and closes the dialog, then call
''' ShowScaleTool so the callback acts once it appears. The expected numbers assume the base starts
''' at (300, 300) and the handle at (400, 300).
''' </summary>
Public Class ControllerTests

    Private Shared Function Controller(ByVal r As Ruler) As frmControl
        ' The Controller property is read only after Pump, once ShowController has taken effect.
        r.Form.ShowController()
        Pump()
        Return r.Form.Controller
    End Function

    <Fact>
    Public Sub ShowsTheHandlesLengthAndAngle()
        Ui.Run(Sub()
                   Dim r As New Ruler
                   ' From the base at (300, 300), the point (300, 380) lies 80 pixels straight
                   ' down, so the fields should read 80 and 90.00.
                   r.Drag(r.HandlePoint, New Point(300, 380))
                   Dim c As frmControl = Controller(r)
                   Assert.True(c.Visible)
                   Assert.Equal("80", Find(Of TextBox)(c, "txtLength").Text)
                   Assert.Equal("90.00", Find(Of TextBox)(c, "txtAngle").Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub EnteringALengthOrAngleMovesTheHandle()
        Ui.Run(Sub()
                   Dim r As New Ruler
                   Dim c As frmControl = Controller(r)
                   ' A length of 150 at the starting angle of 0 puts the handle at (450, 300). An
                   ' angle of 90 with that length then swings it to (300, 450).
                   PressEnter(Find(Of TextBox)(c, "txtLength"), "150")
                   Assert.Equal(New Point(450, 300), r.HandlePoint)
                   PressEnter(Find(Of TextBox)(c, "txtAngle"), "90")
                   Assert.Equal(New Point(300, 450), r.HandlePoint)
               End Sub)
    End Sub

    <Fact>
    Public Sub AnEmptyOrNonNumericEntryMovesNothing()
        Ui.Run(Sub()
                   Dim r As New Ruler
                   Dim c As frmControl = Controller(r)
                   ' An empty entry and a non-numeric one, in either field, must leave the handle
                   ' at (400, 300).
                   For Each entry As String In {"", "abc"}
                       PressEnter(Find(Of TextBox)(c, "txtLength"), entry)
                       PressEnter(Find(Of TextBox)(c, "txtAngle"), entry)
                       Assert.Equal(New Point(400, 300), r.HandlePoint)
                   Next
               End Sub)
    End Sub

    <Fact>
    Public Sub LockLengthHoldsWhileDraggingAndShowsTheBaseMenusLock()
        Ui.Run(Sub()
                   Dim r As New Ruler
                   Dim c As frmControl = Controller(r)
                   ' With the length locked, the drag toward (350, 450) may only turn the line, so
                   ' the distance stays 100 when rounded to zero decimals.
                   Raise(Find(Of CheckBox)(c, "chkLockLength"), "OnClick", EventArgs.Empty)
                   r.Drag(r.HandlePoint, New Point(350, 450))
                   Assert.Equal(100, Distance(r.Form.BasePoint, r.HandlePoint), 0)
                   ' Lock Angle chosen from the base's right-click menu must show in the
                   ' controller and clear the length lock, so the two locks are never on together.
                   Choose(r.RightClick(r.Form.BasePoint), "Handle Position", "Lock Angle")
                   Assert.True(Find(Of CheckBox)(c, "chkLockAngle").Checked)
                   Assert.False(Find(Of CheckBox)(c, "chkLockLength").Checked)
               End Sub)
    End Sub

    <Fact>
    Public Sub ClosesWithTheRuler()
        Ui.Run(Sub()
                   Dim r As New Ruler
                   Dim c As frmControl = Controller(r)
                   r.Form.Close()
                   Pump()
                   Assert.False(c.Visible)
               End Sub)
    End Sub
End Class

Public Class ScaleToolTests

    Private Shared Sub SetScale(ByVal pixels As Integer, ByVal units As Single, ByVal name As String, ByVal button As String)
        WhenShown(Of frmScale)(Sub(s)
                                   s.PixelVal = pixels
                                   s.EqualsVal = units
                                   s.ScaleUnits = name
                                   Find(Of Button)(s, button).PerformClick()
                               End Sub)
    End Sub

    <Fact>
    Public Sub OkSetsTheScaleOfTheReadoutsAndCancelKeepsIt()
        Ui.Run(Sub()
                   Dim r As New Ruler
                   ' 200 pixels equal 10 mm, so the 100-pixel line reads 5mm. SetScale runs before
                   ' ShowScaleTool so that its callback is already waiting.
                   SetScale(200, 10, "mm", "btnOK")
                   r.Form.ShowScaleTool()
                   Assert.Equal("5mm", r.Readout()(0))
                   ' The ScalePixels style adds the raw pixel count as a second line.
                   Choose(r.RightClick(New Point(268, 281)), "Readout Style", "ScalePixels")
                   Assert.Equal({"5mm", "100 px"}, r.Readout())
                   ' Cancel with other values must keep the 5mm scale.
                   SetScale(50, 1, "in", "btnCancel")
                   r.Form.ShowScaleTool()
                   Assert.Equal("5mm", r.Readout()(0))
               End Sub)
    End Sub

    <Fact>
    Public Sub DraggingTheEndSliderChangesThePixelCount()
        Ui.Run(Sub()
                   Dim r As New Ruler
                   Dim pixels As Integer
                   WhenShown(Of frmScale)(Sub(s)
                                              s.PixelVal = 100
                                              Dim slider As Control = Find(Of Control)(s, "sldEnd")
                                              ' The end grip is grabbed 5 pixels past the value of
                                              ' 100. Dragging it 60 pixels right should make the
                                              ' count 160, and the label shows it.
                                              Dim tip As Integer = s.PixelVal + 5
                                              Raise(slider, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, tip, 8, 0))
                                              Raise(slider, "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, tip + 60, 8, 0))
                                              Raise(slider, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, tip + 60, 8, 0))
                                              ' The count is copied out before closing, because
                                              ' the check that needs it runs after ShowScaleTool.
                                              pixels = s.PixelVal
                                              Assert.Equal("160", Find(Of Label)(s, "lblPixels").Text)
                                              s.Close()
                                          End Sub)
                   r.Form.ShowScaleTool()
                   Assert.Equal(160, pixels)
               End Sub)
    End Sub

    <Fact>
    Public Sub AUnitCountOfZeroIsRefused()
        Ui.Run(Sub()
                   Dim r As New Ruler
                   Dim stayed As Boolean
                   WhenShown(Of frmScale)(Sub(s)
                                              s.PixelVal = 200
                                              ' A unit count of 0 is refused, so OK leaves the
                                              ' dialog open. The readout keeps the 100-pixel
                                              ' length in the current units.
                                              s.EqualsVal = 0
                                              Find(Of Button)(s, "btnOK").PerformClick()
                                              stayed = s.Visible
                                              s.Close()
                                          End Sub)
                   r.Form.ShowScaleTool()
                   Assert.True(stayed)
                   Assert.Equal("100" & r.Form.ScaleUnits, r.Readout()(0))
               End Sub)
    End Sub
End Class

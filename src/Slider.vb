' Draws an arrow-shaped thumb on a custom control and lets the left mouse button drag it sideways,
' raising ThumbMoved whenever its tip moves. The tip point drives everything: CalcPoints rebuilds
' the drawn polygon and the hit-test path from it, and UpdateMe runs that before repainting.
' PixelOffset and PositionMe relate the tip to the parent's coordinates through Left.
Imports System.Drawing
Imports System.Drawing.Drawing2D

Public Class Slider
    Inherits Control
    Private _slideroffset As Integer
    ''' <summary>
    ''' Tip of the thumb in control coordinates; only X changes after construction, and Y stays at
    ''' the thumb height.
    ''' </summary>
    Private _sliderpoint As Point
    Private _points() As Point
    Private _thumbwidth As Integer
    Private _thumbheight As Integer
    Private _thumbbrush As SolidBrush
    Private _moving As Boolean
    ''' <summary>
    ''' Only X is used: the gap between tip and cursor at press time, so the thumb keeps its grip
    ''' point instead of jumping to the cursor.
    ''' </summary>
    Private _cursoroff As Point
    Private _thumbpath As GraphicsPath

    Public Event ThumbMoved()

    ''' <summary>
    ''' The thumb starts at the left end with its tip on the thumb's height; the control's own
    ''' mouse events drag it.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        _thumbwidth = 10
        _thumbheight = 16
        _points = New Point(4) {}
        _thumbpath = New GraphicsPath
        _thumbbrush = New SolidBrush(Color.Black)
        ' With width 10 and height 16 the tip starts at (5, 16), the polygon's bottom point.
        _sliderpoint = New Point(CInt(_thumbwidth / 2), _thumbheight)
        AddHandler MouseDown, AddressOf Thumb_MouseDown
        AddHandler MouseMove, AddressOf Thumb_MouseMove
        AddHandler MouseUp, AddressOf Thumb_MouseUp
        CalcPoints()
    End Sub

    Public Property PixelOffset() As Integer
        Get
            ' Converts the tip to parent coordinates, e.g. Left 96 and tip X 5 give 101.
            Return Left + _sliderpoint.X
        End Get
        Set(ByVal Value As Integer)
            ' The value is stored as given, without the range limit that dragging applies.
            _sliderpoint.X = Value - Left
            UpdateMe()
        End Set
    End Property

    Public ReadOnly Property SliderPoint() As Point
        Get
            Return _sliderpoint
        End Get
    End Property

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim g As Graphics = e.Graphics
        g.FillPolygon(_thumbbrush, _points)
    End Sub

    Private Sub UpdateMe()
        CalcPoints()
        Invalidate()
    End Sub

    Public Sub PositionMe(ByVal originX As Integer)
        ' For the 10-pixel thumb this sets Left to originX minus 4, e.g. originX 100 gives Left
        ' 96.
        Left = CInt(originX - _thumbwidth / 2 + 1)
    End Sub

    Private Sub CalcPoints()
        ' Points run top-left, top-right, right shoulder 8 pixels above the tip, tip, left
        ' shoulder; with tip (5, 16) they are (0,0), (10,0), (10,8), (5,16), (0,8).
        Dim off As Integer = CInt(_thumbwidth / 2)

        _points(0).X = _sliderpoint.X - off
        _points(0).Y = _sliderpoint.Y - _thumbheight

        _points(1).X = _sliderpoint.X + off
        _points(1).Y = _sliderpoint.Y - _thumbheight

        _points(2).X = _sliderpoint.X + off
        _points(2).Y = _sliderpoint.Y - 8

        _points(3).X = _sliderpoint.X
        _points(3).Y = _sliderpoint.Y

        _points(4).X = _sliderpoint.X - off
        _points(4).Y = _sliderpoint.Y - 8

        ' Refilling the path keeps the mouse handlers' hit tests matched to the drawn thumb.
        _thumbpath.Reset()
        _thumbpath.AddPolygon(_points)
    End Sub

    Private Sub Thumb_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs)
        ' Presses outside the thumb polygon never start a drag.
        If (Not _thumbpath.IsVisible(e.Location)) Then Exit Sub

        If (e.Button = Windows.Forms.MouseButtons.Left) Then
            _cursoroff.X = _sliderpoint.X - e.X
            _moving = True
        End If
    End Sub

    Private Sub Thumb_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs)
        If (_thumbpath.IsVisible(e.Location)) Then
            Cursor = Windows.Forms.Cursors.VSplit
        Else
            Cursor = Windows.Forms.Cursors.Default
        End If

        If (Not _moving) Then Exit Sub

        Dim tipX As Integer = e.X + _cursoroff.X

        ' Keeps the whole thumb inside the control: on a 200-pixel-wide control the tip stays
        ' between 5 and 195.
        If (tipX < _thumbwidth / 2) Then
            tipX = CInt(_thumbwidth / 2)
        ElseIf (tipX > Width - _thumbwidth / 2) Then
            tipX = CInt(Width - _thumbwidth / 2)
        End If

        ' ThumbMoved is raised only when the clamped tip actually changes.
        If (tipX <> _sliderpoint.X) Then
            _sliderpoint.X = tipX
            UpdateMe()
            RaiseEvent ThumbMoved()
        End If
    End Sub

    Private Sub Thumb_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If (Not _moving) Then Exit Sub
        _moving = False
    End Sub
End Class

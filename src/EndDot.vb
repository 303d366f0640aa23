' Draws a draggable end handle, together with the line its private _line field holds, and keeps
' the handle's size, colour, style and guide setting in step with the parent form's Configs. The
' constructor reads the saved location and settings, and from then on every change goes through
' Update, which rebuilds the hit and paint regions in OnLayout, updates the line and refreshes the
' form. The parent form forwards mouse events to the three mouse handlers, which run a drag: the
' press saves undo state and warps the cursor onto the centre, each move constrains the point and
' redraws, and the release puts the cursor back. While dragging, reversible guide lines are drawn
' toward the form edges and must be erased before each redraw.
Partial Public Class EndDot

    ''' <summary>
    ''' Bounding square of the handle, centred on _location; OnLayout rebuilds it from _dotsize each
    ''' time.
    ''' </summary>
    Dim _dot As Rectangle = New Rectangle()
    Private _dotsize As Integer = 30
    ''' <summary>
    ''' Requested diameter of the hole in the HollowDot style; OnLayout shrinks it so that at least
    ''' _mingrab pixels of ring remain across the handle.
    ''' </summary>
    Private _hollowdot As Integer = 10
    Private _mingrab As Integer = 6
    Private _brush As SolidBrush = New SolidBrush(Color.Orange)
    ''' <summary>
    ''' Filled shape that is painted and hit-tested; unlike _extentpath, it has the hole or
    ''' crosshair cut out.
    ''' </summary>
    Private _path As Region = New Region()
    Private _extentpath As Region = New Region()
    Private _dottype As EndDotTypes = EndDotTypes.SimpleDot
    Private _location As Point = New Point
    Private _parent As frmAnchor

    Public ReadOnly Property CenterPoint() As Point
        Get
            Return _location
        End Get
    End Property

    Private Property DotWidth() As Integer
        Get
            Return _dotsize
        End Get
        Set(ByVal value As Integer)
            _dotsize = value
            ' Each setter below writes the new value back to Configs so it persists, then relays
            ' out and repaints.
            ParentForm.Configs.DotSize = value
            Me.Update()
        End Set
    End Property

    Private Enum MenuItems
        DotColorChange
        DotSizeChange
        DotStyleChange
        LockDot
        Help
        ShowOptions
        ShowGuides
    End Enum

    Public ReadOnly Property ClipPath() As Region
        Get
            Return _path
        End Get
    End Property

    Public ReadOnly Property LinePath() As Region
        Get
            Return _line.ClipPath
        End Get
    End Property

    Public ReadOnly Property ExtentPath() As Region
        Get
            Return _extentpath
        End Get
    End Property

    Private Property DotColor() As Color
        Get
            Return _brush.Color
        End Get
        Set(ByVal value As Color)
            ' Color.Empty is ignored, so it leaves both the brush and the stored setting
            ' unchanged.
            If value = Color.Empty Then
                Exit Property
            End If
            _brush.Color = value
            ParentForm.Configs.EndDotColor = value
            Me.Update()
        End Set
    End Property

    Private Property DotStyle() As EndDotTypes
        Get
            Return _dottype
        End Get
        Set(ByVal value As EndDotTypes)
            _dottype = value
            ParentForm.Configs.DotStyle = value
            Update()
        End Set
    End Property

    Private _crossonmove As Boolean = True
    Private Property CrossCursor() As Boolean
        Get
            Return _crossonmove
        End Get
        Set(ByVal value As Boolean)
            _crossonmove = value
            ParentForm.Configs.CrossOnMoveEnd = value
        End Set
    End Property

    Public Property Location() As Point
        Get
            Return _location
        End Get
        Set(ByVal value As Point)
            ' The parent form may move the requested point, and undo is saved only when the
            ' constrained point differs from the current one, so a no-op set adds no undo entry.
            Dim newloc As Point = ParentForm.ConstrainDotMovement(Me, value)

            If Not (newloc.Equals(_location)) Then
                ParentForm.SaveUndo(Me, _location)
            End If
            Update(newloc)
        End Set
    End Property

    Private ReadOnly Property ParentForm() As frmAnchor
        Get
            Return _parent
        End Get
    End Property

    Public ReadOnly Property LineColor() As System.Drawing.Color
        Get
            Return _line.LineColor
        End Get
    End Property

    Public Property Name() As String
        Get
            Return _name
        End Get
        Set(ByVal value As String)
            _name = value
        End Set
    End Property

    Private _rightclickloc As Point
    Private _locked As Boolean = False

    Private Property Locked() As Boolean
        Get
            Return _locked
        End Get
        Set(ByVal value As Boolean)
            _locked = value
        End Set
    End Property

#Region "Move Handler Members"
    Private m_Moving As Boolean = False
    Private m_CursorOffset As Point
    Private m_top_out, m_top_in As Point
    Private m_right_out, m_right_in As Point
    Private m_bottom_out, m_bottom_in As Point
    Private m_left_out, m_left_in As Point
    Private m_step As Integer = 14
#End Region

    Private _line As RuleLine
    Public ReadOnly Property IsMoving As Boolean
        Get
            Return m_Moving
        End Get
    End Property

    Private m_firstpos As Point
    Private _name As String

    Public Sub New(ByVal owner As frmAnchor)
        _parent = owner
        _location = ParentForm.Configs.DotLocation
        SetConfigs()
        Initialize()
    End Sub

    Public Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        _line.OnPaint(e)
        e.Graphics.FillRegion(_brush, _path)
    End Sub

    Private Sub OnLayout()
        ' Centres the square on the location, e.g. size 30 at (100,100) gives X = Y = 85; for odd
        ' sizes CInt rounds half to even, so size 31 at 100 gives 84.5, which rounds to 84.
        _dot.X = CInt(_location.X - (_dotsize / 2))
        _dot.Y = CInt(_location.Y - (_dotsize / 2))
        _dot.Width = _dotsize
        _dot.Height = _dotsize

        ' Both regions are reused, so they are emptied before the chosen style's shapes are added;
        ' otherwise old shapes would accumulate.
        _path.MakeEmpty()
        _extentpath.MakeEmpty()

        Select Case _dottype
            Case EndDotTypes.SimpleDot
                _path.Union(QPath.MakeElipse(_dot))
                _extentpath.Union(QPath.MakeElipse(_dot))

            Case EndDotTypes.Crosshairs
                _path.Union(QPath.MakeElipse(_dot))
                ' Cuts a crosshair out of the disc, using a quarter of the handle width as its
                ' size argument, while the extent stays the full disc.
                _path.Exclude(QPath.MakeCrosshairs(_dot, CInt(_dot.Width / 4)))
                _extentpath.Union(QPath.MakeElipse(_dot))

            Case EndDotTypes.HollowDot
                _path.Union(QPath.MakeElipse(_dot))

                Dim hollow As Rectangle = _dot
                ' With the defaults, 10 < 30 - 6, so the hole is 10 pixels wide; for a 14-pixel
                ' handle, 10 < 8 fails and the hole becomes 8 pixels, leaving a 3-pixel ring on
                ' each side.
                If _hollowdot < _dot.Width - _mingrab Then
                    hollow.Width = _hollowdot
                    hollow.Height = _hollowdot
                    hollow.X = CInt(_location.X - (_hollowdot / 2))
                    hollow.Y = CInt(_location.Y - (_hollowdot / 2))
                Else
                    hollow.Width = _dot.Width - _mingrab
                    hollow.Height = _dot.Width - _mingrab
                    hollow.X = CInt(_location.X - (hollow.Width / 2))
                    hollow.Y = CInt(_location.Y - (hollow.Height / 2))
                End If
                _path.Exclude(QPath.MakeElipse(hollow))
                _extentpath.Union(QPath.MakeElipse(_dot))

            Case EndDotTypes.HalfSquare
                _path.Union(QPath.MakeHalfSquare(_dot))
                _extentpath.Union(QPath.MakeHalfSquare(_dot))

        End Select
    End Sub

    Private Sub Update(ByVal ptNewLoc As Point)
        _location = ptNewLoc
        Update()
    End Sub

    Private Sub Update()
        OnLayout()
        _line.Update(False)

        ' Refreshes the whole parent form rather than only the handle's area, because the attached
        ' line changes too.
        ParentForm.Refresh()
    End Sub

    Public Sub EndDot_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If ClipPath.IsVisible(e.Location) = True Then
            If e.Button = MouseButtons.Left Then
                m_firstpos = _location
                ParentForm.StartEndMove(Me)
                ' Undo is saved at the press, before any movement, so one undo step restores the
                ' position the drag started from.
                ParentForm.SaveUndo(Me, _location)

                ' Remembers where inside the handle the press landed, then moves the cursor to the
                ' exact centre so later mouse positions can be used directly as the new location.
                m_CursorOffset.X = _location.X - e.X
                m_CursorOffset.Y = _location.Y - e.Y
                Cursor.Position = _location
                m_Moving = True
                DrawCross(_location)

            ElseIf e.Button = MouseButtons.Right Then
                _rightclickloc = e.Location
                PopupMenu().Show(ParentForm, e.Location)
            End If
        End If
    End Sub

    Public Sub EndDot_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ' While dragging, moves are followed even if the pointer leaves the handle's shape;
        ' otherwise only the cursor changes when it hovers over the handle.
        If (ClipPath.IsVisible(e.Location) = True) Or m_Moving Then
            ParentForm.Cursor = Cursors.Cross
            If m_Moving Then
                Dim newloc As New Point(e.X, e.Y)
                ' With Shift held, the point is locked to one axis through the drag start, and
                ' ConstrainDotMovement is not applied.
                If (Control.ModifierKeys And Keys.Shift) <> 0 Then
                    newloc = ShiftConstrain(newloc)
                Else
                    newloc = ParentForm.ConstrainDotMovement(Me, newloc)
                End If
                If Not (_location.Equals(newloc)) Then
                    Update(newloc)
                    ' The old guides must be erased with the stored endpoints before DrawCross
                    ' overwrites them; reversible lines vanish only when drawn a second time at
                    ' the same place.
                    UndrawCross()
                    DrawCross(newloc)
                End If
            End If
        End If
    End Sub

    Public Sub EndDot_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If e.Button = MouseButtons.Left Then
        End If
        If (ClipPath.IsVisible(e.Location) = True) Or m_Moving Then
            If m_Moving Then
                UndrawCross()
                ' Restores the cursor's original offset from the centre, e.g. pressed at (105,98)
                ' on a handle at (100,100), the offset is (-5,2), so after dragging the handle to
                ' (200,100) the cursor lands at (205,98).
                Dim reposition As New Point(_location.X - m_CursorOffset.X, _location.Y - m_CursorOffset.Y)
                Cursor.Position = reposition
                m_Moving = False
            End If
        End If
    End Sub

    Private Sub UndrawCross()
        ' Checks the same flag as DrawCross, so a draw and its erase are always paired unless the
        ' setting changes during a drag.
        If _crossonmove = False Then Exit Sub
        ControlPaint.DrawReversibleLine(m_top_out, m_top_in, Color.Black)
        ControlPaint.DrawReversibleLine(m_right_in, m_right_out, Color.Black)
        ControlPaint.DrawReversibleLine(m_bottom_out, m_bottom_in, Color.Black)
        ControlPaint.DrawReversibleLine(m_left_out, m_left_in, Color.Black)
    End Sub

    Private Sub DrawCross(ByVal pt As Point)
        If _crossonmove = False Then Exit Sub
        ' Each guide starts at a form edge in line with the point; the inner end starts at that
        ' edge too, and AdjustForVisible then moves it inward.
        m_top_out.X = pt.X
        m_top_out.Y = 0
        m_top_in = m_top_out

        m_right_out.X = ParentForm.Width
        m_right_out.Y = pt.Y
        m_right_in = m_right_out

        m_bottom_out.X = pt.X
        m_bottom_out.Y = ParentForm.Height
        m_bottom_in = m_bottom_out

        m_left_out.X = 0
        m_left_out.Y = pt.Y
        m_left_in = m_left_out

        AdjustForVisible()

        ControlPaint.DrawReversibleLine(m_top_out, m_top_in, Color.Black)
        ControlPaint.DrawReversibleLine(m_right_in, m_right_out, Color.Black)
        ControlPaint.DrawReversibleLine(m_bottom_out, m_bottom_in, Color.Black)
        ControlPaint.DrawReversibleLine(m_left_out, m_left_in, Color.Black)
    End Sub

    Private Sub AdjustForVisible()
        Dim formRegion As Region = ParentForm.Region

        ' Steps each inner end from its edge toward the handle in steps of m_step until it reaches
        ' a visible point of the form region or passes the handle, then backs up one step. For
        ' example, with the region visible from Y = 30, the top end tries 0, 14, 28, 42, stops at
        ' 42 and settles at 28.
        While Not (formRegion.IsVisible(m_top_in) Or m_top_in.Y >= _location.Y)
            m_top_in.Y += m_step
        End While
        m_top_in.Y -= m_step

        While Not (formRegion.IsVisible(m_right_in) Or m_right_in.X <= _location.X)
            m_right_in.X -= m_step
        End While
        m_right_in.X += m_step

        While Not (formRegion.IsVisible(m_bottom_in) Or m_bottom_in.Y <= _location.Y)
            m_bottom_in.Y -= m_step
        End While
        m_bottom_in.Y += m_step

        While Not (formRegion.IsVisible(m_left_in) Or m_left_in.X >= _location.X)
            m_left_in.X += m_step
        End While
        m_left_in.X -= m_step
    End Sub

    Private Function ShiftConstrain(ByVal pt As Point) As Point
        ' Keeps the axis with the larger distance from the drag start, e.g. start (100,100) and
        ' pointer (130,110) gives (130,100); on a tie, X is locked instead.
        If Math.Abs(pt.X - m_firstpos.X) > Math.Abs(pt.Y - m_firstpos.Y) Then
            pt.Y = m_firstpos.Y
        Else
            pt.X = m_firstpos.X
        End If
        Return pt
    End Function

    Private Sub HandleMyMenu(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The menu item's tag selects the action; Help and ShowOptions have no case here, so
        ' choosing them does nothing in this handler.
        Dim menuTag As QTag = QTag.FromMenuItem(sender)
        Select Case menuTag.EnumedItem
            Case MenuItems.DotColorChange
                DotColor = DirectCast(menuTag.ItemValue, QColor).Color
            Case MenuItems.DotSizeChange
                ' A positive tag value is used directly as the size; zero or less asks for a size
                ' in a dialog placed at the point where the menu was opened.
                If menuTag.ItemValue > 0 Then
                    DotWidth = CInt(menuTag.ItemValue)
                Else
                    Using dialog As qDialog = New qDialog("Enter new handle size (in pixels)", CStr(DotWidth), "New Dot Width")
                        dialog.Location = ParentForm.PointToScreen(_rightclickloc)
                        If dialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                            DotWidth = CInt(dialog.InputValue)
                        End If
                    End Using
                End If

            Case MenuItems.DotStyleChange
                DotStyle = CType(menuTag.ItemValue, EndDotTypes)
            Case MenuItems.LockDot
                ' Writes the field directly, so the locked state is not stored in Configs.
                _locked = CBool(menuTag.ItemValue)
            Case MenuItems.ShowGuides
                CrossCursor = Not CrossCursor
        End Select
    End Sub

    Public Sub HandleMove(ByVal sender As Object, ByVal e As qRule2.QEvents.BaseMoveEventArgs)
        If Not (_locked) Then
            ' MoveTo carries an absolute point; any other move type treats NewPoint as an offset
            ' added to the current location. A locked handle ignores both but still relays out and
            ' repaints.
            If e.MoveType = QEvents.MoveTypes.MoveTo Then
                Update(e.NewPoint)
            Else
                _location.X += e.NewPoint.X
                _location.Y += e.NewPoint.Y
                Update()
            End If
        Else
            Update()
        End If
    End Sub

    ''' <summary>
    ''' Copies stored settings into the fields without calling the setters, so nothing is written
    ''' back to Configs and no repaint happens here.
    ''' </summary>
    Private Sub SetConfigs()
        _dotsize = ParentForm.Configs.DotSize
        _brush.Color = ParentForm.Configs.EndDotColor
        _dottype = ParentForm.Configs.DotStyle
        _crossonmove = ParentForm.Configs.CrossOnMoveEnd
    End Sub

    Public Sub RefreshConfigs()
        SetConfigs()
        ' Relays out so a changed size or style takes effect, then lets the line reload its own
        ' settings.
        OnLayout()
        _line.RefreshConfigs()
    End Sub

End Class

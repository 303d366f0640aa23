' Two cooperating drawing parts: Readout shows one end dot's length, angle or X/Y offset from the
' base point, and RuleBase owns the base dot plus a ReadoutCollection, stacking each readout's
' ellipse around the base and dragging the base with the mouse. RuleBase.OnLayout positions the
' readout rectangles, hands each Readout its Rectangle and then its PaintRegion, and unions those
' regions into ClipPath. Both classes read and write the owning frmAnchor's Configs, so their
' setters both persist a choice and repaint. Moving an end dot under a lock needs StartEndMove
' first, so ConstrainDot has a saved length and angle to hold.
Imports System.Drawing.Drawing2D

Partial Public Class Readout

    Private _enddot As EndDot                                   'The EndDot the readout in on
    Private _type As ReadoutTypes = ReadoutTypes.LengthAngle   'type of protrustion readout
    ''' <summary>
    ''' Full ellipse area this readout may paint, already clipped against earlier readouts and the
    ''' base dot by RuleBase.LayoutReadouts.
    ''' </summary>
    Private _region As Region
    ''' <summary>
    ''' Inner ellipse (from _inrect) intersected with _region; the ring between it and _region is
    ''' drawn in the line color.
    ''' </summary>
    Private _inreg As Region

    Private _order As Integer               'order the readout is showing in
    Private _shape As Rectangle             'Dimensions of the readout
    Private _inrect As Rectangle            'inner rectangle is where text goes
    Private _backbrush As New SolidBrush(Color.DarkTurquoise)      'Brush Color for readout background
    ''' <summary>
    ''' Border thickness in pixels, subtracted from each side of _shape to get _inrect.
    ''' </summary>
    Private _outline As Integer
    Private _font As New Font(FontFamily.GenericSansSerif, 8, FontStyle.Regular)
    Private _fontbrush As New SolidBrush(Color.Black)        'Brush Color for readout text
    Private _readindent As Integer = 14    'size of offset between text and edge of readout


    Private _parent As frmAnchor
    ''' <summary>
    ''' Decimal places used when a scaled value is rounded; overwritten from
    ''' Configs.ReadoutPrecision.
    ''' </summary>
    Private _digits As Integer = 2          'Aligned with precision variable to go here
    Private _constraint As ConstraintTypes = ConstraintTypes.None

    ''' <summary>
    ''' Snapshot of the dot's raw pixel length and MakeAngle().Angle taken by StartEndMove, held
    ''' fixed by ConstrainDot while a lock is active.
    ''' </summary>
    Private _startlen As Integer, _startang As Double
    Private _compassangle As Boolean = False

    Public ReadOnly Property DotLocation() As Point
        Get
            Return _enddot.CenterPoint
        End Get
    End Property

    Public ReadOnly Property LineColor() As Color
        Get
            Return _enddot.LineColor
        End Get
    End Property
    Public Property PaintRegion() As Region
        Get
            Return _region
        End Get
        Set(ByVal value As Region)
            ' Both old regions are disposed here, so the caller hands over ownership of value and
            ' must not dispose it.
            If _region IsNot Nothing Then _region.Dispose()
            _region = value
            If _inreg IsNot Nothing Then _inreg.Dispose()
            ' Built from _inrect, so Rectangle must be set before PaintRegion; LayoutReadouts
            ' keeps that order.
            _inreg = New Region(QPath.MakeElipse(_inrect))
            _inreg.Intersect(_region)
        End Set
    End Property

    Public Property DisplayOrder() As Integer
        Get
            Return _order
        End Get
        Set(ByVal value As Integer)
            _order = value
        End Set
    End Property

    Public Property Rectangle() As Rectangle
        Get
            Return _shape
        End Get
        Set(ByVal value As Rectangle)
            _shape = value
            ' The inner rectangle shrinks by the outline on every side, e.g. shape (10,20) 72x46
            ' with outline 3 gives inner (13,23) 66x40.
            _inrect.X = _shape.X + _outline
            _inrect.Y = _shape.Y + _outline
            _inrect.Width = _shape.Width - (_outline * 2)
            _inrect.Height = _shape.Height - (_outline * 2)

        End Set
    End Property

    Public Property OutlineWidth() As Integer
        Get
            Return _outline
        End Get
        Set(ByVal value As Integer)
            _outline = value
        End Set
    End Property
    Public Property FontColor() As Color
        Get
            Return _fontbrush.Color
        End Get
        Set(ByVal value As Color)
            _fontbrush.Color = value
            ' Each style setter also saves the choice to Configs and repaints at once, without
            ' waiting for a form refresh.
            ParentForm.Configs.ReadoutForeColor = value
            PaintMe()
        End Set
    End Property


    Public Property FontSize() As Single
        Get
            Return _font.Size
        End Get
        Set(ByVal value As Single)
            ' Font is rebuilt because a Font's size cannot be changed in place; family and style
            ' carry over.
            _font = New Font(_font.FontFamily, value, _font.Style)
            PaintMe()

        End Set
    End Property


    Public Property BackColor() As Color
        Get
            Return _backbrush.Color
        End Get
        Set(ByVal value As Color)
            _backbrush.Color = value
            ParentForm.Configs.ReadoutBackColor = value
            PaintMe()
        End Set
    End Property

    Public Property ReadoutStyle() As ReadoutTypes
        Get
            Return _type
        End Get
        Set(ByVal value As ReadoutTypes)
            _type = value
            ParentForm.Configs.ReadoutType = value
            PaintMe()
        End Set

    End Property

    Private ReadOnly Property ParentForm() As frmAnchor
        Get
            Return _parent
        End Get
    End Property
    Public ReadOnly Property Dot() As EndDot
        Get
            Return _enddot
        End Get
    End Property

    Public Property DotConstraint() As ConstraintTypes
        Get
            Return _constraint
        End Get
        Set(ByVal value As ConstraintTypes)
            ' Setting the lock that is already active turns it off, so the same menu choice
            ' toggles it.
            If _constraint = value Then 'reverses setting
                _constraint = ConstraintTypes.None
            Else
                _constraint = value
            End If
            ' Re-snapshots length and angle so a newly set lock holds the dot where it is now.
            StartEndMove()
            ParentForm.Controller.RefreshMe()
        End Set
    End Property


    Public Property DotAngle() As Single
        Get
            ' Read from the dot's current position each time, not stored, using MakeAngle's
            ' ToPlusMinus form.
            Return ParentForm.MakeAngle(DotLocation).ToPlusMinus
        End Get
        Set(ByVal value As Single)
            SetDotAngle(value)
        End Set

    End Property

    Public Property DotDistance() As Integer
        Get
            ' Raw pixel distance from the base point, ignoring ScaleRate; the Integer return
            ' rounds it.
            Return CalcLength(True)
        End Get
        Set(ByVal value As Integer)
            SetDotDistance(value)
        End Set
    End Property

    Public Sub New(ByVal dDot As EndDot, ByVal owner As frmAnchor)
        _parent = owner
        _enddot = dDot
        SetConfigs()
    End Sub

    Public Sub SetDotLocation(ByVal pPoint As Point)

    End Sub
    Public Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)

        ' A copy of _region is taken so excluding the inner ellipse does not alter the stored
        ' region.
        Using linereg As Region = New Region(_region.GetRegionData())
            linereg.Exclude(_inreg)
            Using myline As New SolidBrush(LineColor)
                e.Graphics.FillRegion(myline, linereg)
            End Using
        End Using
        e.Graphics.FillRegion(_backbrush, _inreg)

        ' Two text lines, the second 14 px below the first, both indented _readindent from the
        ' left edge.
        e.Graphics.DrawString(ValueOne, _font, _fontbrush, _shape.X + _readindent, _shape.Y + 9)
        e.Graphics.DrawString(ValueTwo, _font, _fontbrush, _shape.X + _readindent, _shape.Y + 9 + 14) 'arbitrary for now, setup for 2 only
    End Sub
    Private Sub PaintMe()
        ' Draws straight onto the form's surface outside the normal paint cycle, with the form
        ' bounds as clip rectangle.
        Using g As Graphics = ParentForm.CreateGraphics
            OnPaint(New PaintEventArgs(g, ParentForm.Bounds))
        End Using
    End Sub

    Public Sub Readout_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        ' Every readout is hooked to the form's MouseDown, so each ignores clicks outside its own
        ' region.
        If Not PaintRegion.IsVisible(e.Location) Then Exit Sub

        If e.Button = MouseButtons.Left Then

        ElseIf e.Button = MouseButtons.Right Then
            PopupMenu.Show(ParentForm, e.Location)
        End If
    End Sub

    Private Function ValueOne() As String
        Dim strTemp As String = ""
        Dim dtemp As Double = 0


        Select Case _type
            ' ScalePixels shows the scaled length here and the raw pixel length in ValueTwo.
            Case ReadoutTypes.LengthAngle, ReadoutTypes.ScalePixels
                dtemp = CalcLength()
                strTemp = dtemp.ToString
            Case ReadoutTypes.XandY
                dtemp = DotLocation.X - ParentForm.BasePoint.X
                ' With a rate of 1 the pixel offset is shown unrounded, as it is already a whole
                ' number.
                If ParentForm.ScaleRate <> 1 Then
                    dtemp *= ParentForm.ScaleRate
                    dtemp = Math.Round(dtemp, _digits)
                End If
                strTemp = "X: " + dtemp.ToString
        End Select

        ' Units are appended for both length and X lines; a ReadoutTypes value not listed above
        ' yields just the units text or an empty string.
        If ParentForm.ShowUnits Then
            strTemp += ParentForm.ScaleUnits
        End If

        Return strTemp

    End Function
    Private Function ValueTwo() As String
        Dim strTemp As String = ""
        Dim dtemp As Double = 0

        Select Case _type
            Case ReadoutTypes.LengthAngle
                If _compassangle Then
                    ' Chr(176) is the degree sign; the compass setting picks ToDegrees over the
                    ' plus/minus form.
                    strTemp = ParentForm.MakeAngle(DotLocation).ToDegrees.ToString("0.00") & Chr(176)
                Else
                    strTemp = ParentForm.MakeAngle(DotLocation).ToPlusMinus.ToString("0.00") & Chr(176)
                End If
            Case ReadoutTypes.XandY
                dtemp = DotLocation.Y - ParentForm.BasePoint.Y
                If ParentForm.ScaleRate <> 1 Then
                    dtemp *= ParentForm.ScaleRate
                    dtemp = Math.Round(dtemp, _digits)
                End If
                strTemp = "Y: " + dtemp.ToString
                If ParentForm.ShowUnits Then
                    strTemp += ParentForm.ScaleUnits
                End If
            Case ReadoutTypes.ScalePixels
                dtemp = CalcLength(True)
                ' Pixel line is rounded to whole pixels and always labelled px, regardless of
                ' ShowUnits.
                strTemp = Math.Round(dtemp, 0).ToString & " px"
        End Select

        Return strTemp

    End Function

    Private Function CalcLength(Optional ByVal bPixels As Boolean = False) As Double

        Return CalcLength(DotLocation, bPixels)
    End Function

    Private Function CalcLength(ByVal pt As Point, ByVal bRaw As Boolean) As Double
        Dim dResult As Double = 0

        ' Euclidean distance to the base point, e.g. dot (130,140) with base (100,100):
        ' sqrt(30²+40²) = 50.
        dResult = Math.Sqrt((pt.X - ParentForm.BasePoint.X) ^ 2 + (pt.Y - ParentForm.BasePoint.Y) ^ 2)
        If bRaw Then Return dResult
        ' Unscaled lengths round to whole pixels; otherwise the example 50 with ScaleRate 0.5 and
        ' 2 digits gives 25.
        If ParentForm.ScaleRate = 1 Then
            dResult = Math.Round(dResult, 0)
        Else
            dResult *= ParentForm.ScaleRate
            dResult = Math.Round(dResult, _digits)
        End If

        Return dResult

    End Function

    Private Sub SetDotAngle(ByVal fAngle As Single)
        Dim dLen As Double = CalcLength(True)
        Dim newloc As Point
        ' Degrees to radians, then Cos/Sin place the dot at the same distance; e.g. 90° at length
        ' 50 puts it at (base.X, base.Y+50), straight below because screen Y grows downward.
        Dim dAngle As Double = fAngle * 2 * Math.PI / 360
        newloc.X = ParentForm.BasePoint.X + CInt(Math.Round((Math.Cos(dAngle) * dLen), 0))
        newloc.Y = ParentForm.BasePoint.Y + CInt(Math.Round((Math.Sin(dAngle) * dLen), 0))
        _enddot.Location = newloc
    End Sub
    Private Sub SetDotDistance(ByVal iDistance As Integer)
        ' Keeps the current direction (MakeAngle's Angle less a quarter turn, the same convention
        ' ConstrainDot uses) and only changes the distance.
        Dim dAngle As Double = ParentForm.MakeAngle(DotLocation).Angle - (Math.PI / 2)
        Dim newloc As Point
        newloc.X = ParentForm.BasePoint.X + CInt(Math.Round((Math.Cos(dAngle) * iDistance), 0))
        newloc.Y = ParentForm.BasePoint.Y + CInt(Math.Round((Math.Sin(dAngle) * iDistance), 0))
        _enddot.Location = newloc

    End Sub

    Private Enum MenuItems
        ShowOptions
        ReadoutStyle
        ReadoutBackColor
        ReadoutForeColor
        SetDotAngle
        ReadoutScale
        Help
        PositionDot
    End Enum

    Private Sub HandleReadoutMenu(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim myItem As QTag = QTag.FromMenuItem(sender)

        ' Readout menu items are told apart by the enum stored in each item's QTag, with any
        ' chosen value in ItemValue.
        Select Case myItem.EnumedItem
            Case MenuItems.ReadoutBackColor
                BackColor = CType(myItem.ItemValue, QColor).Color
            Case MenuItems.ReadoutForeColor
                FontColor = CType(myItem.ItemValue, QColor).Color
            Case MenuItems.ReadoutStyle
                ReadoutStyle = CType(myItem.ItemValue, ReadoutTypes)
            Case MenuItems.ReadoutScale
                ParentForm.ShowScaleTool()
            Case MenuItems.PositionDot
                _enddot.Location = New Point(400, 400)
        End Select

    End Sub

    ''' <summary>
    ''' Returns where a dragged end dot may go: an angle lock keeps the saved angle and uses the
    ''' cursor's distance, a length lock keeps the saved length and uses the cursor's direction, no
    ''' lock returns pt unchanged.
    ''' </summary>
    Public Function ConstrainDot(ByVal pt As Point) As Point

        Dim dAngle As Double
        Dim iHypo As Integer

        If _constraint = ConstraintTypes.Angle Then
            ' Assigning to Integer rounds the distance to whole pixels.
            iHypo = CalcLength(pt, True)
            dAngle = _startang - (Math.PI / 2)
            pt.X = ParentForm.BasePoint.X + CInt(Math.Round((Math.Cos(dAngle) * iHypo), 0))
            pt.Y = ParentForm.BasePoint.Y + CInt(Math.Round((Math.Sin(dAngle) * iHypo), 0))
        ElseIf _constraint = ConstraintTypes.Length Then
            dAngle = ParentForm.MakeAngle(pt).Angle - (Math.PI / 2)
            pt.X = ParentForm.BasePoint.X + CInt(Math.Round((Math.Cos(dAngle) * _startlen), 0))
            pt.Y = ParentForm.BasePoint.Y + CInt(Math.Round((Math.Sin(dAngle) * _startlen), 0))
        End If

        Return pt

    End Function

    ''' <summary>
    ''' Must be called before a constrained drag begins, or ConstrainDot holds stale values.
    ''' </summary>
    Public Sub StartEndMove()

        _startlen = CalcLength(True)
        _startang = ParentForm.MakeAngle(DotLocation).Angle

    End Sub

    Private Sub SetConfigs()

        ' Configs override the field defaults declared above; called from the constructor and
        ' RefreshConfigs.
        _type = ParentForm.Configs.ReadoutType
        _backbrush.Color = ParentForm.Configs.ReadoutBackColor
        _fontbrush.Color = ParentForm.Configs.ReadoutForeColor
        _digits = ParentForm.Configs.ReadoutPrecision
        _font = New Font(FontFamily.GenericSansSerif, ParentForm.Configs.ReadoutFontSize, ParentForm.Configs.ReadoutBold)
        _outline = ParentForm.Configs.ReadoutBorder
        _compassangle = ParentForm.Configs.CompassAngle

    End Sub
    Public Sub RefreshConfigs()

        SetConfigs()

    End Sub

End Class

Public Class ReadoutCollection
    Inherits CollectionBase


    ''' <summary>
    ''' Shadows the base Add so each readout is built for its dot and hooked to the form's mouse
    ''' events before storing.
    ''' </summary>
    Public Shadows Sub Add(ByVal eDot As EndDot, ByVal parent As frmAnchor)

        Dim tempreadout As New Readout(eDot, parent)
        AddHandler parent.MouseDown, AddressOf tempreadout.Readout_MouseDown
        List.Add(tempreadout)

    End Sub


    Default Overloads ReadOnly Property Item(ByVal index As Integer) As Readout

        Get
            Return DirectCast(List.Item(index), Readout)
        End Get
    End Property
    ''' <summary>
    ''' Linear search by Equals; returns Nothing when the dot was never added, and RuleBase's
    ''' callers use the result directly, so dots must go through AddReadout first.
    ''' </summary>
    Default Overloads ReadOnly Property Item(ByVal dot As EndDot) As Readout

        Get
            Dim i As Integer

            For i = 0 To Me.Count - 1
                If CType(Me.List.Item(i), Readout).Dot.Equals(dot) Then
                    Return CType(Me.List.Item(i), Readout)
                End If
            Next
            Return Nothing

        End Get
    End Property
End Class
Partial Public Class RuleBase

    Private _readrect As New Rectangle
    ''' <summary>
    ''' Size of one readout ellipse in pixels; replaced from Configs in SetConfigs.
    ''' </summary>
    Private _readoutwidth As Integer = 72
    Private _readoutheight As Integer = 46
    Private _showread As Boolean = True
    ''' <summary>
    ''' Overlap in pixels between the readout block and the base centre.
    ''' </summary>
    Private _readlocoff As Integer = 4
    Private _readloc As ReadoutLocs = ReadoutLocs.TopLeft
    Private m_Moving As Boolean = False
    ''' <summary>
    ''' Vector from the grab point to the base centre, kept during a drag so the base does not jump
    ''' under the cursor.
    ''' </summary>
    Private m_CursorOffset As Point
    ''' <summary>
    ''' Base centre at drag start, the anchor for Shift axis locking.
    ''' </summary>
    Private m_firstpos As Point
    Private _parent As frmAnchor
    Private _smooth As SmoothingMode = SmoothingMode.AntiAlias
    Private _readouts As New ReadoutCollection
    Private _rightclickloc As Point
    ''' <summary>
    ''' Union of visible readout regions and the base dot's clip path, rebuilt by MakePath.
    ''' </summary>
    Private _path As New Region
    Public Event BaseMoved(ByVal sender As Object, ByVal e As qRule2.QEvents.BaseMoveEventArgs)
    Private _fadewhile As Boolean = False
    Private _basedot As BaseDot

    Public Property ReadoutLocation() As ReadoutLocs
        Get
            Return _readloc
        End Get
        Set(ByVal value As ReadoutLocs)
            _readloc = value
            ParentForm.Configs.ReadoutLoc = value
            Update()
        End Set
    End Property
    Public Property ShowReadout() As Boolean
        Get
            Return _showread
        End Get
        Set(ByVal value As Boolean)
            _showread = value
            ParentForm.Configs.ShowReadout = value
            Update()

        End Set
    End Property
    Public ReadOnly Property CenterPoint() As Point
        Get
            Return _basedot.CenterPoint
        End Get
    End Property

    Public ReadOnly Property ClipPath() As Region
        Get
            Return _path
        End Get
    End Property
    Public ReadOnly Property BasePath() As Region
        Get
            Return _basedot.ExtentPath
        End Get
    End Property
    Private ReadOnly Property ParentForm() As frmAnchor
        Get
            Return _parent
        End Get
    End Property

    Private Property DotType() As BaseDotTypes
        Get
            Return _basedot.DotType
        End Get
        Set(ByVal value As BaseDotTypes)
            _basedot.DotType = value
            Update()
        End Set
    End Property

    ''' <summary>
    ''' Default property, so rule(dot) reads that dot's lock state.
    ''' </summary>
    Default Public ReadOnly Property DotConstraint(ByVal dot As EndDot) As ConstraintTypes
        Get
            Return _readouts(dot).DotConstraint
        End Get
    End Property


    Public WriteOnly Property EndAngle(ByVal dot As EndDot) As Single

        Set(ByVal Value As Single)
            _readouts(dot).DotAngle = Value
        End Set

    End Property

    Public Property EndDistance(ByVal dot As EndDot) As Integer
        Get
            Return _readouts(dot).DotDistance
        End Get
        Set(ByVal value As Integer)
            _readouts(dot).DotDistance = value
        End Set
    End Property

    ''' <summary>
    ''' Parent must be set before the base dot and configs, as both read ParentForm.Configs.
    ''' </summary>
    Public Sub New(ByVal owner As frmAnchor)
        _parent = owner
        _basedot = New BaseDot(ParentForm.Configs.BaseLocation, owner)
        SetConfigs()
        Initialize()


    End Sub

    Public Sub AddReadout(ByVal eDot As EndDot)

        _readouts.Add(eDot, ParentForm)
        ' Relayout so the new readout gets a rectangle and paint region before it is drawn.
        OnLayout()

    End Sub

    Private Sub Update()

        OnLayout()
        ' Unlike Update(newpos), this also repaints the whole form.
        ParentForm.Refresh()

    End Sub
    Private Sub Update(ByVal newpos As Point)

        ' Offset is computed before moving the base dot, because CenterPoint reads the dot's
        ' position and would give zero afterwards.
        Dim pOff As Point = New Point(newpos.X - CenterPoint.X, newpos.Y - CenterPoint.Y)
        _basedot.Update(newpos)
        OnLayout()
        ' Listeners receive a MoveBy offset, letting them shift by the same amount.
        RaiseEvent BaseMoved(Me, New qRule2.QEvents.BaseMoveEventArgs(pOff, QEvents.MoveTypes.MoveBy))

    End Sub

    Private Sub Initialize()
        AddHandler ParentForm.MouseDown, AddressOf BaseDot_MouseDown
        AddHandler ParentForm.MouseMove, AddressOf BaseDot_MouseMove
        AddHandler ParentForm.MouseUp, AddressOf BaseDot_MouseUp
        OnLayout()
    End Sub
    Public Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)

        Dim myread As Readout
        If _showread Then
            ' Readouts paint first and the base dot last, so the base sits on top.
            For Each myread In _readouts
                myread.OnPaint(e)
            Next
        End If

        _basedot.OnPaint(e)

    End Sub
    Private Sub OnLayout()



        ' Bottom placements put the first readout just below the centre; top placements lift the
        ' block by height times count, e.g. centre (200,200), width 72, height 46, offset 4, two
        ' readouts, TopLeft: X = 132, Y = 112.
        If _readloc = ReadoutLocs.BottomLeft Then
            _readrect.X = CenterPoint.X + _readlocoff - _readoutwidth
            _readrect.Y = CenterPoint.Y - _readlocoff
        ElseIf _readloc = ReadoutLocs.BottomRight Then
            _readrect.X = CenterPoint.X - _readlocoff
            _readrect.Y = CenterPoint.Y - _readlocoff
        ElseIf _readloc = ReadoutLocs.TopLeft Then
            _readrect.X = CenterPoint.X + _readlocoff - _readoutwidth
            _readrect.Y = CenterPoint.Y + _readlocoff - (_readoutheight * _readouts.Count)
        ElseIf _readloc = ReadoutLocs.TopRight Then
            _readrect.X = CenterPoint.X - _readlocoff
            _readrect.Y = CenterPoint.Y + _readlocoff - (_readoutheight * _readouts.Count)
        End If
        _readrect.Width = _readoutwidth
        _readrect.Height = _readoutheight
        LayoutReadouts()
        MakePath()

    End Sub

    Private Sub LayoutReadouts()
        Dim i As Integer = 0
        ' A working copy, moved down for each readout while _readrect keeps the block's origin.
        Dim readrect As Rectangle = _readrect

        Using temptotal As New Region()
            temptotal.MakeEmpty()
            Dim myread As Readout

            For Each myread In _readouts
                Dim tempreg As New Region()
                tempreg.MakeEmpty()
                myread.DisplayOrder = i

                ' Adds (height − 8) × index to the running copy, so with height 46 the second
                ' readout sits 38 px below the first and the ellipses overlap by 8 px.
                readrect.Y += _readoutheight * i - (8 * i)

                myread.Rectangle = readrect

                Using temppath As New System.Drawing.Drawing2D.GraphicsPath
                    temppath.AddEllipse(readrect)
                    tempreg.Union(temppath)
                    ' Excluding the union so far keeps later ellipses from painting over earlier
                    ' ones, and the base dot extent stays clear too.
                    tempreg.Exclude(temptotal)
                    tempreg.Exclude(_basedot.ExtentPath)
                    myread.PaintRegion = tempreg
                    temptotal.Union(temppath)
                    i += 1
                End Using

            Next

        End Using
    End Sub


    Private Sub MakePath()
        _path.MakeEmpty()
        Dim myread As Readout
        ' Hidden readouts are left out, so the clip path then covers only the base dot.
        If _showread Then
            For Each myread In _readouts

                _path.Union(myread.PaintRegion)

            Next
        End If
        _path.Union(_basedot.ClipPath)

    End Sub

    Public Sub BaseDot_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        ' Only presses on the base dot start a drag or open its menu.
        If BasePath.IsVisible(e.Location) Then
            If e.Button = MouseButtons.Left Then
                m_CursorOffset.X = CenterPoint.X - e.X
                m_CursorOffset.Y = CenterPoint.Y - e.Y
                m_Moving = True
                If _fadewhile Then
                    ParentForm.Faded = True
                End If
                ' Undo is saved before any movement so DoUndo can restore the start position.
                m_firstpos = _basedot.CenterPoint
                ParentForm.SaveUndo(Me, CenterPoint)
            ElseIf e.Button = MouseButtons.Right Then
                ' Kept so the base-size dialog can open where the menu was invoked.
                _rightclickloc = e.Location
                PopupMenu.Show(ParentForm, e.Location)
            End If
        End If

    End Sub
    Public Sub BaseDot_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        If BasePath.IsVisible(e.Location) = False And m_Moving = False Then Exit Sub
        ' Nothing happens without a drag started by a left press on the base.
        If m_Moving = False Then Exit Sub

        Dim newpt As Point
        newpt = New Point(e.X + m_CursorOffset.X, e.Y + m_CursorOffset.Y)

        ' Shift locks the drag to the horizontal or vertical axis through the drag start.
        If (Control.ModifierKeys And Keys.Shift) <> 0 Then
            newpt = ShiftConstrain(newpt)
        End If

        ' Skips relayout and the BaseMoved event when the position did not change.
        If CenterPoint.Equals(newpt) = False Then
            Update(newpt)
        End If

    End Sub

    Public Sub BaseDot_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        If Not m_Moving Then Exit Sub

        m_Moving = False
        If _fadewhile Then
            ParentForm.Faded = False
            ' A full repaint is needed only to redraw in the unfaded state; otherwise the drag
            ' already laid things out.
            Update()
        End If

    End Sub

    Public Sub SetLocation(ByVal loc As Point)
        ' Programmatic moves are undoable like drags.
        ParentForm.SaveUndo(Me, CenterPoint)
        Update(loc)

    End Sub

    Private Function ShiftConstrain(ByVal pt As Point) As Point
        ' The larger displacement wins, e.g. start (100,100) and pt (130,110): 30 > 10, so Y snaps
        ' back to 100, giving (130,100).
        If Math.Abs(pt.X - m_firstpos.X) > Math.Abs(pt.Y - m_firstpos.Y) Then
            pt.Y = m_firstpos.Y
        Else
            pt.X = m_firstpos.X
        End If
        Return pt
    End Function

    Private Enum MenuItems
        DotColorChange
        RingColorChange
        ShowHideReadout
        ShowOptions
        ReadoutStyle
        ReadoutBackColor
        ReadoutForeColor
        ReadoutLocation
        SetDotSpot
        LocationDialog
        DotWidth
        DotType
        HelpIndex
        AboutForm
        Minimize
        ShowController
        UnDo
        RegisterQrule
        PurchaseQRule
        CloneNewRule
    End Enum

    Private Sub HandleMyMenu(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim myItem As QTag = QTag.FromMenuItem(sender)

        Select Case myItem.EnumedItem
            Case MenuItems.DotColorChange
                _basedot.DotColor = CType(myItem.ItemValue, QColor).Color

            Case MenuItems.RingColorChange
                _basedot.OringColor = CType(myItem.ItemValue, QColor).Color
            Case MenuItems.ShowHideReadout
                ShowReadout = Not _showread
            Case MenuItems.SetDotSpot
                SetDotSpot(myItem.ItemValue)
            Case MenuItems.LocationDialog

            Case MenuItems.ShowController
                ParentForm.ShowController()
            Case MenuItems.DotWidth
                ' A positive item value sets the size directly; otherwise the user is asked for
                ' one.
                If CInt(myItem.ItemValue) > 0 Then
                    _basedot.DotSize = myItem.ItemValue
                    ' Relayout at the same centre so readouts wrap the resized dot; this raises
                    ' BaseMoved with a zero offset.
                    Update(CenterPoint)
                Else
                    Using newbase As qDialog = New qDialog("Enter new Base size (in pixels)", CStr(_basedot.DotSize), "New Base Width")
                        newbase.Location = ParentForm.PointToScreen(_rightclickloc)
                        If newbase.ShowDialog() = Windows.Forms.DialogResult.OK Then
                            _basedot.DotSize = newbase.InputValue
                            Update(CenterPoint)
                        End If
                    End Using
                End If

            Case MenuItems.ReadoutLocation
                ReadoutLocation = myItem.ItemValue
            Case MenuItems.DotType
                DotType = myItem.ItemValue
            Case MenuItems.AboutForm
                frmAbout.ShowDialog()
            Case MenuItems.UnDo
                ParentForm.DoUndo()
            Case MenuItems.RegisterQrule
                frmReg.ShowDialog()
            Case MenuItems.PurchaseQRule
                ' Opens a web page in the default browser, passing the running application
                ' version.
                System.Diagnostics.Process.Start("http://www.vendor.example/qrule.php?bld=" & My.Application.Info.Version.ToString)
            Case MenuItems.CloneNewRule                   'Create a non-anchor protractor/ruler
                Dim NewRule As New frmAnchor
                ' Clones are flagged before Show so their SetConfigs hides readouts.
                NewRule.IsClone = True
                NewRule.Show()

        End Select

    End Sub
    Private Sub SetConfigs()

        _readloc = ParentForm.Configs.ReadoutLoc
        ' Clones never show readouts, whatever Configs says.
        If ParentForm.IsClone Then
            _showread = False
        Else
            _showread = ParentForm.Configs.ShowReadout
        End If
        _readoutwidth = ParentForm.Configs.ReadoutWidth
        _readoutheight = ParentForm.Configs.ReadoutHeight
        _fadewhile = ParentForm.Configs.FadeOnMove

    End Sub
    Public Sub RefreshConfigs()
        SetConfigs()
        _basedot.RefreshConfigs()
        For Each myreadout As Readout In _readouts
            myreadout.RefreshConfigs()
        Next
        ' Layout comes last, since width, height and location may all have changed above.
        OnLayout()

    End Sub

    Public Function ConstrainEndMovement(ByVal eDot As EndDot, ByVal pt As Point) As Point

        Return _readouts(eDot).ConstrainDot(pt)

    End Function

    Public Sub StartEndMove(ByVal eDot As EndDot)
        _readouts(eDot).StartEndMove()
    End Sub
    Public Sub SetDotSpot(ByVal dotset As QDotset)
        ' Angle and Length move the dot; the two Lock setters go through DotConstraint, so
        ' choosing an active lock again releases it.
        Select Case dotset.Setter
            Case DotSetters.Angle
                _readouts(dotset.Dot).DotAngle = dotset.Value
            Case DotSetters.Length
                _readouts(dotset.Dot).DotDistance = dotset.Value
            Case DotSetters.LockLength
                _readouts(dotset.Dot).DotConstraint = ConstraintTypes.Length
            Case DotSetters.LockAngle
                _readouts(dotset.Dot).DotConstraint = ConstraintTypes.Angle
        End Select
    End Sub

End Class

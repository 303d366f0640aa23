Imports System.Drawing.Drawing2D

Partial Public Class RuleLine

#Region "Private Members"
    Private _points As Point() '      array of 4 line corner points
    Private _linewidth As Single = 8 'width/thickness of the rule line
    Private _parent As frmAnchor '      the form owner
    Private _linebrush As New SolidBrush(Color.Blue) '      brush for drawing the line
    Private _path As New Region '      "clipping" path for determining if the mouse is over the line
    Private _rightclickloc As Point ' store the location of a mouse right-click
    Private _mydot As EndDot '            reference to the last dot added to the form
    Private _showhash As Boolean = True '   internal flag to turn off hash marks
    Private _hashoff As Integer '          internal storage for the offset between hash marks
    Private _majorhash As Integer '        internal storage indicates how often to draw a "major" hash mark

    'determines offset units along the rule for turning on/off hash marks
    Private Class HashLine
        Private _pt1, _pt2 As Point, _exceeded As Boolean = False
        Public Property Exceeded() As Boolean
            Get
                Return _exceeded
            End Get
            Set(ByVal value As Boolean)
                _exceeded = value
            End Set
        End Property
        Public ReadOnly Property StartPoint() As Point
            Get
                Return _pt1
            End Get
        End Property
        Public ReadOnly Property EndPoint() As Point
            Get
                Return _pt2
            End Get
        End Property
        Public Sub New(ByVal pt1 As Point, ByVal pt2 As Point)
            _pt1 = pt1
            _pt2 = pt2
        End Sub
    End Class

    'items of the line's context menu
    Private Enum MenuItems As Integer
        LineColorChange = 0
        LineSizeChange = 1
        ShowOptions = 2
    End Enum
#End Region

    Public ReadOnly Property ClipPath() As Region
        Get
            Return _path
        End Get
    End Property

    Public Property LineColor() As Color
        Get
            Return _linebrush.Color
        End Get
        Set(ByVal value As Color)
            _linebrush.Color = value
            'sets the default line color for the parent form
            ParentForm.Configs.LineColor = value
            Update()
        End Set
    End Property

    Private Property LineWidth() As Single
        Get
            Return _linewidth
        End Get
        Set(ByVal value As Single)
            _linewidth = value
            ' Writing to Configs makes the chosen width the default for later lines.
            ParentForm.Configs.LineWidth = value
            Update()
        End Set
    End Property

    Private ReadOnly Property BasePoint() As Point
        Get
            Return ParentForm.BasePoint
        End Get
    End Property

    Private ReadOnly Property ParentForm() As frmAnchor
        Get
            Return _parent
        End Get
    End Property

    Private ReadOnly Property EndPoint() As Point
        Get
            'base the end point off the location of the movable dot
            Return _mydot.CenterPoint
        End Get
    End Property

    Public Sub New(ByVal eDot As EndDot, ByVal owner As frmAnchor)
        ' The owner must be set before SetConfigs, which reads ParentForm.Configs. No layout runs
        ' here, so the region stays empty until Update or RefreshConfigs.
        _parent = owner
        _mydot = eDot
        _points = New Point(3) {}
        SetConfigs()
    End Sub

    Public Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        e.Graphics.FillRegion(_linebrush, _path)

        ' ###################################################################################
        ' PROCESSES THE HASH LINES
        ' EXTRACT PERPENDICULAR POINTS AT END AND BASE POINTS TO DETERMINE OFFSETS FROM
        ' THE MAIN RULE LINE
        ' THEN DRAW THE HASH MARK
        ' AS LONG AS IT'S NOT CLOSER TO EITHER POINT THAN THE WIDTH OF THE LINE
        ' ###################################################################################

        'DEFINE MY DRAWING LINE
        If _showhash = True Then

            ' The first mark is the full-width base edge of the line. Later marks come from
            ' OffsetHashMark.
            Dim hash As New HashLine(_points(0), _points(3))
            Dim icounter As Integer = 1
            ' The hash pen is the inverse of the line colour, so blue (0,0,255) gives yellow
            ' (255,255,0).
            Using pn As New Pen(Color.FromArgb(255 - _linebrush.Color.R, 255 - _linebrush.Color.G, 255 - _linebrush.Color.B), 1)
                While Not (hash.Exceeded Or hash.StartPoint.X = -1)
                    e.Graphics.DrawLine(pn, hash.StartPoint, hash.EndPoint)
                    ' Every _majorhash-th mark is major. HashMajor must be nonzero because integer
                    ' Mod by zero throws. HashOffset must be positive, or offset never reaches the
                    ' line length and this loop never ends.
                    hash = OffsetHashMark(icounter * _hashoff, icounter Mod _majorhash = 0)
                    icounter += 1
                End While
            End Using
        End If
    End Sub

    Public Sub MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        'only process mouse events if the cursor is actually on the line
        If Not _path.IsVisible(e.Location) Then Return

        If e.Button = Windows.Forms.MouseButtons.Left Then
            'if we're moving a dot (point), set its location to where the mouse button was pressed down
            _mydot.Location = e.Location
        ElseIf e.Button = Windows.Forms.MouseButtons.Right Then
            'otherwise, if the right mouse button was pressed, pop up the context menu
            _rightclickloc = e.Location
            PopupMenu().Show(ParentForm, e.Location)
        End If
    End Sub

    Public Sub MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If Not _path.IsVisible(e.Location) Then Return
    End Sub

    ''' <summary>
    ''' Pass False to recompute the geometry without repainting the form.
    ''' </summary>
    Public Sub Update(Optional ByVal bRefresh As Boolean = True)
        'because we're  off setting from the base dot and 
        'changing the end point, OnLayout() does ALL the updates
        OnLayout()
        'then refresh the form and redraw the rule line
        If bRefresh = True Then ParentForm.Refresh()
    End Sub

    Private Sub OnLayout()
        Dim rad As Double
        'determine the x and y offsets for the line width
        Dim x As Double = EndPoint.X - BasePoint.X
        Dim y As Double = EndPoint.Y - BasePoint.Y
        Dim w As Double = _linewidth / 2.0F
        Dim j As Double
        Dim k As Double

        If x = 0 Then ' if we have a vertical line, just use +- width for the offsets
            j = w
            k = 0
        ElseIf y = 0 Then ' if we have a horizontal line, just use +- width for the offsets
            j = 0
            k = w
        Else ' otherwise, use the length and width to determine the line end offsets
            Try
                'calculates the angle between the base point and the end point in radians
                rad = Math.Atan(y / x)
                j = Math.Sin(rad) * w
                k = Math.Cos(rad) * w
            Catch ex As Exception
                j = 60
                k = 80
                MsgBox(ex.Message)
            End Try
        End If

        ' the following points represent the corners of the rule line
        _points(0).X = BasePoint.X + j
        _points(0).Y = BasePoint.Y - k
        _points(1).X = EndPoint.X + j
        _points(1).Y = EndPoint.Y - k
        _points(2).X = EndPoint.X - j
        _points(2).Y = EndPoint.Y + k
        _points(3).X = BasePoint.X - j
        _points(3).Y = BasePoint.Y + k
        ' The region is rebuilt from scratch each time. The dot areas are cut out so that painting
        ' and the hit tests in MouseDown leave both dots uncovered.
        _path.MakeEmpty()
        Using gpath As New GraphicsPath
            gpath.AddPolygon(_points)
            _path.Union(gpath)
        End Using
        _path.Exclude(ParentForm.BaseDotPath)
        _path.Exclude(_mydot.ExtentPath)
    End Sub

    Private Function OffsetHashMark(ByVal offset As Integer, ByVal ismajor As Boolean) As HashLine
        'this function is the for the most part the same as 
        'the OnLayout() function and is used to find the point
        'of the hash marks by offsetting a new line from the main line
        'that are a particular distance from each other
        'then walking the length of the line until done
        Dim rad As Double
        Dim pt1, pt2 As Point
        Dim x As Double = EndPoint.X - BasePoint.X
        Dim y As Double = EndPoint.Y - BasePoint.Y
        Dim newPt As Point = BasePoint
        Dim w As Double = _linewidth / 2.0F
        Dim j As Double
        Dim k As Double
        If x = 0 Then ' if we have a vertical line, just use +- width for the offsets
            j = w
            k = 0
            If EndPoint.Y > BasePoint.Y Then
                newPt.Y = newPt.Y + offset
            Else
                newPt.Y = newPt.Y - offset
            End If
        ElseIf y = 0 Then ' if we have a horizontal line, just use +- width for the offsets
            j = 0
            k = w
            If EndPoint.X > BasePoint.X Then
                newPt.X = newPt.X + offset
            Else
                newPt.X = newPt.X - offset
            End If
        Else ' otherwise, use the length and width to determine the line end offsets
            Try
                rad = Math.Atan(y / x)
                j = Math.Sin(rad) * w
                k = Math.Cos(rad) * w
                ' Atan drops the direction when the end lies left of the base, so the step sign is
                ' chosen here. For example, base (0,0), end (-30,-40) and offset 10 give cos 0.6
                ' and sin 0.8, so newPt is (-6,-8).
                If EndPoint.X > BasePoint.X Then
                    newPt.X = CInt(newPt.X + System.Math.Cos(rad) * offset)
                    newPt.Y = CInt(newPt.Y + System.Math.Sin(rad) * offset)
                Else
                    newPt.X = CInt(newPt.X - System.Math.Cos(rad) * offset)
                    newPt.Y = CInt(newPt.Y - System.Math.Sin(rad) * offset)
                End If
            Catch ex As Exception
                j = 60
                k = 80
                MsgBox(ex.Message)
            End Try
        End If
        pt1.X = newPt.X + j
        pt1.Y = newPt.Y - k
        ' A major mark spans both edges of the line. A minor mark runs from one edge only to the
        ' centre line.
        If ismajor Then
            pt2.X = newPt.X - j
            pt2.Y = newPt.Y + k
        Else
            pt2.X = newPt.X
            pt2.Y = newPt.Y
        End If
        OffsetHashMark = New HashLine(pt1, pt2)

        'determine if the length of the hash line to draw is
        'longer than the length of the rule line; if so, kill
        'the process of the hash marks by calculating the length
        'of the rule line and see if the hash length is greater than it
        If offset >= Math.Sqrt(Math.Pow(EndPoint.X - BasePoint.X, 2) + Math.Pow(EndPoint.Y - BasePoint.Y, 2)) Then
            OffsetHashMark.Exceeded = True
        End If
    End Function

    Private Sub HandleMyMenu(ByVal sender As Object, ByVal e As EventArgs)
        'get the passed "Tag" and assign to a Qtag  object to expose the
        'ItemValue property
        Dim qt As QTag = QTag.FromMenuItem(sender)
        Select Case qt.EnumedItem
            Case MenuItems.LineColorChange
                LineColor = CType(qt.ItemValue, QColor).Color
            Case MenuItems.LineSizeChange
                'QTag.ItemValue can be a boolean denoting whether to turn the option
                'on or off or set the value of a quantity
                'check to see if it's a valid size
                If CSng(qt.ItemValue) > 0 Then
                    LineWidth = qt.ItemValue 'can use implicit conversion
                Else
                    'if its 0 or less, then request that from the user
                    Using d As New qDialog("Enter new line size (in pixels)", _
                                    LineWidth, "New Line Width")
                        ' The dialog opens where the line was right-clicked, as stored in
                        ' MouseDown.
                        d.Location = ParentForm.PointToScreen(_rightclickloc)
                        If d.ShowDialog = Windows.Forms.DialogResult.OK Then
                            ' CInt rounds the entered width to whole pixels.
                            LineWidth = CInt(d.InputValue)
                        End If
                    End Using
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Fields are assigned directly so that loading the defaults neither writes back to Configs nor
    ''' triggers a relayout.
    ''' </summary>
    Private Sub SetConfigs()
        'set my properties from the default settings
        'called from the RuleLine() constructor
        _linewidth = ParentForm.Configs.LineWidth
        _linebrush.Color = ParentForm.Configs.LineColor
        _showhash = ParentForm.Configs.ShowHash
        _hashoff = ParentForm.Configs.HashOffset
        _majorhash = ParentForm.Configs.HashMajor
    End Sub

    Public Sub RefreshConfigs()
        'after applying changes in the config dialog box
        SetConfigs()
        ' This only rebuilds the geometry; the form must be repainted for the changes to show.
        OnLayout()
    End Sub
End Class

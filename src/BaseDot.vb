''' <summary>
''' Draws a marker dot on its owner form: a filled outer ring with a smaller filled center dot, both
''' centered on one point. Sizes, colors and style are loaded from the owner's Configs, and the
''' property setters write changes back to Configs. Each layout recomputes both rectangles and
''' rebuilds two regions: a clip region shaped by DotType and an extent region covering the whole
''' ring. Size, type and center changes only re-layout, while color changes repaint at once.
''' </summary>
Public Class BaseDot

    Private _oringwidth As Integer = 30
    Private _cdotwidth As Integer = 8

    Private _cdotrect As Rectangle = Nothing
    Private _oringrect As Rectangle = Nothing

    Private _oringcolor As New SolidBrush(Color.Orange)
    Private _cdotcolor As New SolidBrush(Color.Crimson)

    Private _parent As frmAnchor

    ''' <summary>
    ''' Changed in place by OnLayout, so a caller holding the ClipPath reference sees every later
    ''' layout.
    ''' </summary>
    Private _path As New Region
    Private _extent As New Region

    Private _centerpoint As Point

    Private _dottype As BaseDotTypes = BaseDotTypes.Standard
#Region "Pub Props"
    Public Property OringColor() As Color
        Get
            Return _oringcolor.Color
        End Get
        Set(ByVal Value As Color)
            _oringcolor.Color = Value
            ' The color is stored in Configs as well, so a later RefreshConfigs reads the same
            ' value back.
            ParentForm.Configs.BaseDotColor = Value
            PaintMe()
        End Set
    End Property

    Public Property DotColor() As Color
        Get
            Return _cdotcolor.Color
        End Get
        Set(ByVal Value As Color)
            _cdotcolor.Color = Value
            ParentForm.Configs.BasePointColor = Value
            PaintMe()
        End Set
    End Property

    Public ReadOnly Property CenterPoint() As Point
        Get
            Return _centerpoint
        End Get
    End Property

    Public ReadOnly Property ClipPath() As Region
        Get
            Return _path
        End Get
    End Property

    Public ReadOnly Property ExtentPath() As Region
        Get
            Return _extent
        End Get
    End Property

    Private ReadOnly Property ParentForm() As frmAnchor
        Get
            Return _parent
        End Get
    End Property

    Public Property DotSize() As Integer
        Get
            Return _oringwidth
        End Get
        Set(ByVal Value As Integer)
            _oringwidth = Value
            ParentForm.Configs.BaseDotSize = Value
            Update()
        End Set
    End Property

    Public Property DotType() As BaseDotTypes
        Get
            Return _dottype
        End Get
        Set(ByVal Value As BaseDotTypes)
            _dottype = Value
            ParentForm.Configs.BaseDotType = Value
            Update()
        End Set
    End Property
#End Region
#Region "Initialization"
    Public Sub New(ByVal p As Point, ByVal owner As frmAnchor)
        ' Must be set before SetConfigs, which reads ParentForm.Configs.
        _parent = owner

        _centerpoint = p
        SetConfigs()
        OnLayout()
    End Sub
#End Region
#Region "Paint"
    Private Sub PaintMe()
        ' Draws outside the normal paint cycle on a temporary Graphics, disposed by Using, with
        ' the form bounds as the clip rectangle.
        Using g As Graphics = ParentForm.CreateGraphics
            OnPaint(New PaintEventArgs(g, ParentForm.Bounds))
        End Using
    End Sub

    Public Sub OnPaint(ByVal e As PaintEventArgs)
        With e
            ' The ring is filled first so the center dot is drawn on top of it.
            .Graphics.FillEllipse(_oringcolor, _oringrect)
            .Graphics.FillEllipse(_cdotcolor, _cdotrect)
        End With
    End Sub
#End Region
#Region "OnLayout"
    Private Sub OnLayout()
        ' CInt rounds to even, so a width of 8 gives offset 4, but 9 also gives 4 and 11 gives 6.
        Dim centeroffset As Integer = CInt(_cdotwidth / 2)
        _cdotrect.X = _centerpoint.X - centeroffset
        _cdotrect.Y = _centerpoint.Y - centeroffset

        _cdotrect.Width = _cdotwidth : _cdotrect.Height = _cdotwidth
        ' Keeps at least a 2-pixel ring on each side: with a dot of 8, a ring of 10 becomes 12.
        ' The clamped value stays in the field, so DotSize then reports it.
        If _oringwidth < (_cdotwidth + 4) Then _oringwidth = _cdotwidth + 4
        centeroffset = CInt(_oringwidth / 2)

        _oringrect.X = _centerpoint.X - centeroffset
        _oringrect.Y = _centerpoint.Y - centeroffset

        _oringrect.Width = _oringwidth : _oringrect.Height = _oringwidth
        _path.MakeEmpty()
        Select Case DotType
            Case BaseDotTypes.Standard
                _path.Union(QPath.MakeElipse(_oringrect))
            Case BaseDotTypes.Hollow
                _path.Union(QPath.MakeElipse(_oringrect))
                _path.Exclude(QPath.MakeElipse(_cdotrect))
            Case BaseDotTypes.Crosshairs
                _path.Union(QPath.MakeElipse(_oringrect))
                ' The argument is half the ring's width beyond the dot, e.g. (30 - 8) / 2 = 11.
                _path.Exclude(QPath.MakeCrosshairs(_oringrect, CInt((_oringwidth - _cdotwidth) / 2)))
        End Select
        ' The extent is always the full ring, whatever the DotType.
        _extent.MakeEmpty()
        _extent.Union(QPath.MakeElipse(_oringrect))

    End Sub
#End Region
#Region "Update"

    ''' <summary>
    ''' Neither overload repaints; the caller must draw again.
    ''' </summary>
    Public Sub Update(ByVal p As Point)
        _centerpoint = p
        OnLayout()
    End Sub
    Public Sub Update()
        OnLayout()
    End Sub
#End Region
#Region "Configs"
    Private Sub SetConfigs()
        _oringwidth = ParentForm.Configs.BaseDotSize
        _cdotwidth = ParentForm.Configs.BasePointSize
        _oringcolor.Color = ParentForm.Configs.BaseDotColor
        _cdotcolor.Color = ParentForm.Configs.BasePointColor
        _dottype = ParentForm.Configs.BaseDotType
    End Sub
    Public Sub RefreshConfigs()
        SetConfigs()
        OnLayout()
    End Sub
#End Region
End Class

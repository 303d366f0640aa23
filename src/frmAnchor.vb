''' <summary>
''' Hosts an on-screen ruler made of a base (RuleBase) and a draggable end dot (EndDot) on a form
''' that spans every screen. The form's Region is cut to the shapes of those parts, so only they are
''' drawn and take mouse input. Load builds the parts from a QConfig and pushes the settings into
''' them. Closing writes positions and scale back when saving applies. A companion frmControl and a
''' modal frmScale read and change this form's scale fields, which turn pixel distances into units
''' through ScaleRate. Minimizing moves the base to a stored point and shrinks the region to the
''' base alone.
''' </summary>
Public Class frmAnchor
    Private WithEvents qdot As EndDot
    Private WithEvents qbase As RuleBase
    Private ControllerForm As frmControl
    Private _scaleunits As String
    Private _scalepixels As Integer
    Private _scaledividend As Single
    Private _showunits As Boolean
    Private _scaleformloc As Rectangle
    Private _scaleorigincolor As Color
    Private _scaleendcolor As Color
    Private _minimized As Boolean
    Private _restorepoint As Point
    Private _minpoint As Point
    Private _mintotask As Boolean
    Private _controllerloc As Point
    Private _controllerminstate As Boolean
    Private _previousloc As Point
    ''' <summary>
    ''' Together with _previousobj this holds a single undo step: the location last passed to
    ''' SaveUndo and the object it belongs to; X = -1 means nothing has been saved.
    ''' </summary>
    Private _previousobj As Object
    ''' <summary>
    ''' Set during Load when the new-key dialog returns OK; the Shown handler checks it and closes
    ''' the form once it is displayed.
    ''' </summary>
    Private _closeme As Boolean
    Private _settings As QConfig
    ''' <summary>
    ''' A clone is opened with Ctrl+N and never writes settings when it closes.
    ''' </summary>
    Private _isclone As Boolean

#Region "Properties"

    Public Property IsClone() As Boolean
        Get
            Return _isclone
        End Get
        Set(ByVal Value As Boolean)
            _isclone = Value
        End Set
    End Property

    Public ReadOnly Property Configs() As QConfig
        Get
            Return _settings
        End Get
    End Property

    Public ReadOnly Property BasePoint() As Point
        Get
            Return qbase.CenterPoint
        End Get
    End Property

    Public ReadOnly Property BaseDotPath() As Region
        Get
            Return qbase.BasePath
        End Get
    End Property

    Public Property Faded() As Boolean
        Get
            Return False
        End Get
        Set(ByVal Value As Boolean)
            If Value = True Then Me.Opacity = 0.5 Else Me.Opacity = 1
        End Set
    End Property

    Public ReadOnly Property ScaleRate() As Double
        Get
            ' Gives units per pixel; for example, 10 units over 50 pixels gives 0.2. A zero
            ' dividend returns 0 without dividing, and RefreshConfigs replaces a zero pixel count
            ' with 1.
            If _scaledividend = 0 Then
                Return 0
            Else
                Return _scaledividend / _scalepixels
            End If
        End Get
    End Property

    Public ReadOnly Property ScaleUnits() As String
        Get
            Return _scaleunits
        End Get
    End Property

    Public ReadOnly Property ShowUnits() As Boolean
        Get
            Return _showunits
        End Get
    End Property

    Public ReadOnly Property ScalePixels() As Integer
        Get
            Return _scalepixels
        End Get
    End Property

    Public ReadOnly Property ScaleDividend() As Single
        Get
            Return _scaledividend
        End Get
    End Property

    Public ReadOnly Property IsMinimized() As Boolean
        Get
            Return _minimized
        End Get
    End Property

    Public ReadOnly Property Controller() As frmControl
        Get
            Return ControllerForm
        End Get
    End Property

    Public Property ControllerLocation() As Point
        Get
            ' Worked out on first read: the controller sits its own width plus 50 pixels left of
            ' the base center, at the same Y, clamped to X = 1. A center of (400,300) with a
            ' 200-pixel controller gives (150,300); a center X of 100 gives -150, clamped to 1.
            If _controllerloc.X = -1 Then
                _controllerloc.X = qbase.CenterPoint.X - (Controller.Width + 50)
                If _controllerloc.X < 1 Then _controllerloc.X = 1
                _controllerloc.Y = qbase.CenterPoint.Y
            End If
            Return _controllerloc
        End Get
        Set(ByVal Value As Point)
            _controllerloc = Value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Builds the ruler's parts from the stored settings; a clone goes through here too.
    ''' </summary>
    Private Sub frmAnchor_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Order matters: qbase and qdot must exist before AddReadout and RefreshConfigs call into
        ' them, and ControllerForm must exist before RefreshConfigs reaches Refresh, which calls
        ' ControllerForm.RefreshMe.
        _settings = New QConfig
        ' Covering the union of all screens lets the ruler be placed anywhere on the desktop.
        Bounds = ScreensRect()
        qbase = New RuleBase(Me)
        qdot = New EndDot(Me)
        qbase.AddReadout(qdot)
        ControllerForm = New frmControl
        ' X = -1 marks a location that has never been set.
        _controllerloc.X = -1
        _scaleformloc.X = -1
        _previousloc.X = -1
        _scaleorigincolor = QColors.Red
        _scaleendcolor = QColors.Green
        RefreshConfigs()
        ' A key stored for another version of the program asks for a new one.
        If QReg.Registered = False AndAlso QReg.OldKey <> "" Then
            If frmNewKey.ShowDialog() = Windows.Forms.DialogResult.OK Then _closeme = True
        End If
    End Sub

    Private Sub qbase_BaseMoved(ByVal sender As Object, ByVal e As QEvents.BaseMoveEventArgs) Handles qbase.BaseMoved
        ' Each base move is passed on to the end dot's HandleMove.
        qdot.HandleMove(sender, e)
    End Sub

    Private Sub frmAnchor_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' Settings are written only when SaveOnExit is set, the form is not a clone, and QReg
            ' reports registration. A minimized base is first moved back to its restore point, so
            ' the stored location is the working spot rather than the minimize point.
            If Configs.SaveOnExit And (Not Me.IsClone) And QReg.Registered Then
                If Me.IsMinimized Then qbase.SetLocation(_restorepoint)
                Configs.BaseLocation = qbase.CenterPoint
                Configs.DotLocation = qdot.CenterPoint
                Configs.MinimizePoint = _minpoint
                Configs.MinToTaskbar = _mintotask
                Configs.ScaleUnits = _scaleunits
                Configs.ScaleDividend = _scaledividend
                Configs.ScalePixels = _scalepixels
                Configs.Opacity = Me.Opacity
                Configs.Save()
            End If
            ControllerForm.Close()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub frmAnchor_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Ctrl+Z undoes the last saved move, F1 opens help, and Ctrl+N opens a clone ruler.
        If e.KeyCode = Keys.Z And e.Modifiers = Keys.Control Then
            DoUndo()
        ElseIf e.KeyCode = Keys.F1 Then
            Help.ShowHelp(Me, Application.StartupPath & "\qRuleHelp.chm")
        ElseIf e.KeyCode = Keys.N And e.Modifiers = Keys.Control Then
            Dim f As New frmAnchor
            f.IsClone = True
            f.Show()
        End If
    End Sub

    Private Sub frmAnchor_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDoubleClick
        MinMaxMe()
    End Sub

    Private Sub frmAnchor_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown
    End Sub

    Private Sub frmAnchor_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        ' The cursor is reset only while the dot is not being dragged.
        If Not qdot.IsMoving Then Me.Cursor = Cursors.Default
    End Sub

    Private Sub frmAnchor_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        If _closeme Then Me.Close()
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        PaintMyControls(e)
    End Sub

    Public Overrides Sub Refresh()
        ' The new region is assigned before the old one is disposed. Painting then goes straight
        ' through CreateGraphics, and the controller is refreshed afterwards.
        Dim oldRegion As Region = Me.Region
        Me.Region = MakeRegion()
        If oldRegion IsNot Nothing Then oldRegion.Dispose()
        Using g As Graphics = Me.CreateGraphics
            PaintMyControls(New System.Windows.Forms.PaintEventArgs(g, Me.Bounds))
        End Using
        ControllerForm.RefreshMe()
    End Sub

    Private Sub PaintMyControls(ByVal e As System.Windows.Forms.PaintEventArgs)
        qdot.OnPaint(e)
        qbase.OnPaint(e)
    End Sub

    Private Function ScreensRect() As Rectangle
        Dim fullscreen As Rectangle
        ' Starts from an empty rectangle at the origin and extends its edges outward to take in
        ' each screen's bounds.
        For Each s As Screen In Screen.AllScreens
            If s.Bounds.Left < fullscreen.Left Then fullscreen.X = s.Bounds.Left
            If s.Bounds.Right > fullscreen.Right Then fullscreen.Width = s.Bounds.Right
            If s.Bounds.Top < fullscreen.Top Then fullscreen.Y = s.Bounds.Top
            If s.Bounds.Bottom > fullscreen.Bottom Then fullscreen.Height = s.Bounds.Bottom
        Next
        Return fullscreen
    End Function

    Private Function MakeRegion() As Region
        ' The region starts empty and is built by union. Normally it holds the base clip, the
        ' dot's line and the dot; when minimized it holds only the base path.
        Dim rgn As New Region
        rgn.MakeEmpty()
        If Not Me.IsMinimized Then
            rgn.Union(qbase.ClipPath)
            rgn.Union(qdot.LinePath)
            rgn.Union(qdot.ClipPath)
        Else
            rgn.Union(qbase.BasePath)
        End If
        Return rgn
    End Function

    Public Function ConstrainDotMovement(ByVal eDot As EndDot, ByVal pt As Point) As Point
        Return qbase.ConstrainEndMovement(eDot, pt)
    End Function

    Public Sub StartEndMove(ByVal eDot As EndDot)
        qbase.StartEndMove(eDot)
    End Sub

    Public Sub HandleExitMenuItem(ByVal sender As Object, ByVal e As EventArgs)
        Me.Close()
    End Sub

    Public Sub HandleHelpMenuItem(ByVal sender As Object, ByVal e As EventArgs)
        Help.ShowHelp(Me, Application.StartupPath & "\qRuleHelp.chm")
    End Sub

    Public Sub HandleMinimizeMenuItem(ByVal sender As Object, ByVal e As EventArgs)
        MinMaxMe()
    End Sub

    Public Sub HandleOptionsMenuItem(ByVal sender As Object, ByVal e As EventArgs)
        Dim T As QTag = QTag.FromMenuItem(CType(sender, ToolStripMenuItem))
        frmOptions.OpenTo = CType(T.ItemValue, OptionPages)
        ' A Left of 0 is taken to mean the form has never been placed, so it is centered on the
        ' primary screen's working area only that first time.
        If frmOptions.Left = 0 Then
            frmOptions.Left = (Screen.PrimaryScreen.WorkingArea.Width / 2) - (frmOptions.Width / 2)
            frmOptions.Top = (Screen.PrimaryScreen.WorkingArea.Height / 2) - (frmOptions.Height / 2)
        End If
        frmOptions.ShowDialog(Me)
    End Sub

    Private Sub MinMaxMe()
        ' With MinToTaskbar set, the window minimizes the usual way and the internal toggle below
        ' is skipped.
        If _mintotask Then
            Me.WindowState = System.Windows.Forms.FormWindowState.Minimized
            Exit Sub
        End If
        ' Restoring moves the base back and returns the controller to its remembered visibility.
        ' Minimizing first records the base center and the controller's visibility, then moves the
        ' base to _minpoint and hides the controller.
        If _minimized Then
            qbase.SetLocation(_restorepoint)
            _minimized = False
            ControllerForm.Visible = _controllerminstate
        Else
            _restorepoint = qbase.CenterPoint
            qbase.SetLocation(_minpoint)
            _minimized = True
            _controllerminstate = ControllerForm.Visible
            ControllerForm.Visible = False
        End If
        Refresh()
    End Sub

    Public Sub ShowScaleTool()
        Dim frm As New frmScale
        ' First use centers the scale tool on the base point; later uses reuse its last bounds. A
        ' base at (500,400) with a 300x200 tool gives (350,300).
        If _scaleformloc.X = -1 Then
            _scaleformloc.X = Me.BasePoint.X - (frm.Width / 2)
            _scaleformloc.Y = Me.BasePoint.Y - (frm.Height / 2)
            _scaleformloc.Width = frm.Width
            _scaleformloc.Height = frm.Height
        End If
        frm.Bounds = _scaleformloc
        frm.OriginColor = _scaleorigincolor
        frm.ScaleEndColor = _scaleendcolor
        frm.ScaleUnits = _scaleunits
        frm.PixelVal = _scalepixels
        frm.EqualsVal = _scaledividend
        frm.lblCurrent.Text = ScaleRate.ToString("0.000") & " " & _scaleunits & " per pixel"
        ' OK copies the new scale into the fields and into Configs, which is written to storage
        ' only by Save on close. Either way, the tool's bounds and colours are kept for its next
        ' opening.
        If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
            _scalepixels = frm.PixelVal
            _scaledividend = frm.EqualsVal
            _scaleunits = frm.ScaleUnits
            Me.Configs.ScaleUnits = _scaleunits
            Me.Configs.ScalePixels = _scalepixels
            Me.Configs.ScaleDividend = _scaledividend
            Refresh()
        Else
            Refresh()
        End If
        _scaleformloc = frm.Bounds
        _scaleorigincolor = frm.OriginColor
        _scaleendcolor = frm.ScaleEndColor
        frm.Dispose()
    End Sub

    Public Sub ShowController()
        ' Acts as a toggle. Hiding stores the current position, and showing reuses it. A disposed
        ' controller is replaced, and the base and dot are handed over again on each show.
        If ControllerForm.Visible Then
            ControllerLocation = ControllerForm.Location
            ControllerForm.Hide()
        Else
            If ControllerForm.IsDisposed Then ControllerForm = New frmControl
            ControllerForm.Location = ControllerLocation
            ControllerForm.BaseObj = qbase
            ControllerForm.HandleObj = qdot
            ControllerForm.Show(Me)
        End If
    End Sub

    Public Sub RefreshConfigs()
        _minpoint = Configs.MinimizePoint
        _mintotask = Configs.MinToTaskbar
        _scalepixels = Configs.ScalePixels
        ' Zero values become 1, so by default the scale is one unit per pixel.
        If _scalepixels = 0 Then _scalepixels = 1
        _scaledividend = Configs.ScaleDividend
        If _scaledividend = 0 Then _scaledividend = 1
        _scaleunits = Configs.ScaleUnits
        _showunits = Configs.ShowUnits
        Me.Opacity = Configs.Opacity
        qbase.RefreshConfigs()
        qdot.RefreshConfigs()
        Refresh()
    End Sub

    Public Sub SaveUndo(ByVal sender As Object, ByVal location As Point)
        _previousloc = location
        _previousobj = sender
    End Sub

    Public Sub DoUndo()
        ' Only one step is kept, so repeating the undo applies the same location again. The
        ' object's type is matched by name: an EndDot is restored through Location, a RuleBase
        ' through SetLocation.
        If _previousloc.X = -1 Then Exit Sub
        If _previousobj.GetType.Name = "EndDot" Then
            CType(_previousobj, EndDot).Location = _previousloc
        ElseIf _previousobj.GetType.Name = "RuleBase" Then
            CType(_previousobj, RuleBase).SetLocation(_previousloc)
        End If
    End Sub

    Public Function MakeAngle(ByVal pLoc As Point) As QAngle
        ' The angle is measured from the base center to the given point.
        Return New QAngle(Me.BasePoint, pLoc)
    End Function
End Class

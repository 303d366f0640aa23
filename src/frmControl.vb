''' <summary>
''' Shows the handle's length and angle and sets them; Enter in a box moves the handle.
''' </summary>
Public Class frmControl
    Private _baseobj As RuleBase
    Private _handleobj As EndDot

    Public Property BaseObj() As RuleBase
        Get
            Return _baseobj
        End Get
        Set(ByVal value As RuleBase)
            _baseobj = value
        End Set
    End Property

    Public Property HandleObj() As EndDot
        Get
            Return _handleobj
        End Get
        Set(ByVal value As EndDot)
            _handleobj = value
        End Set
    End Property

    Public Sub RefreshMe()
        ' The ruler repaints before it hands the controller its parts.
        If _baseobj Is Nothing Or _handleobj Is Nothing Or Owner Is Nothing Then Exit Sub
        txtLength.Text = CStr(_baseobj.EndDistance(_handleobj))
        ' The angle as the readout shows it: 0 right of the base, 90 straight below.
        txtAngle.Text = CType(Owner, frmAnchor).MakeAngle(_handleobj.CenterPoint).ToPlusMinus.ToString("0.00")
        chkLockLength.Checked = (_baseobj.DotConstraint(_handleobj) = ConstraintTypes.Length)
        chkLockAngle.Checked = (_baseobj.DotConstraint(_handleobj) = ConstraintTypes.Angle)
    End Sub

    Private Sub frmControl_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        If Visible Then RefreshMe()
    End Sub

    Private Sub txtLength_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLength.KeyDown
        If e.KeyCode = Keys.Enter And IsNumeric(txtLength.Text) Then
            _baseobj.EndDistance(_handleobj) = CInt(txtLength.Text)
        End If
    End Sub

    Private Sub txtAngle_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAngle.KeyDown
        If e.KeyCode = Keys.Enter And IsNumeric(txtAngle.Text) Then
            _baseobj.EndAngle(_handleobj) = CSng(txtAngle.Text)
        End If
    End Sub

    Private Sub chkLockLength_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkLockLength.Click
        ' Setting the lock in force again frees it; the readout then refreshes both boxes.
        _baseobj.SetDotSpot(New QDotset(_handleobj, DotSetters.LockLength, 0))
    End Sub

    Private Sub chkLockAngle_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkLockAngle.Click
        _baseobj.SetDotSpot(New QDotset(_handleobj, DotSetters.LockAngle, 0))
    End Sub
End Class

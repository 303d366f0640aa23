''' <summary>
''' Edits the display settings of the owning frmAnchor through tabbed controls. On load it takes a
''' copy of the owner's Configs with GetCopy, and LoadAllConfigs then copies each setting into a
''' control; sliders, color swatches and combo boxes repaint small preview boxes as the user changes
''' them. Nothing reaches the owner until RefreshAllConfigs writes the controls back into Configs
''' and asks the owner to redraw; OK, Apply and the Enter key run it. Apply, Defaults and Open set
''' the dirty flag, and Cancel then restores the load-time copy, so changes already applied are
''' rolled back as well.
''' </summary>
Public Class frmOptions
    ''' <summary>
    ''' Copy of the owner's settings taken in frmOptions_Load. When dirty is set, Cancel restores
    ''' it, which undoes everything applied since the form opened.
    ''' </summary>
    Private curconfigs As QSettings
    ''' <summary>
    ''' Becomes True once Apply, Defaults or Open has changed the owner's live settings. Only then
    ''' does Cancel restore curconfigs.
    ''' </summary>
    Private dirty As Boolean = False


    ''' <summary>
    ''' Tab to select when the form loads. It is read only in frmOptions_Load, so it must be set
    ''' before the form is shown.
    ''' </summary>
    Private _opento As OptionPages = OptionPages.General
    Public Property OpenTo() As OptionPages
        Get
            Return _opento
        End Get
        Set(ByVal value As OptionPages)
            _opento = value
        End Set
    End Property

    ''' <summary>
    ''' Casts Owner to frmAnchor, so the form must be shown with a frmAnchor owner; every settings
    ''' read and write goes through it. Inside this class it hides the inherited Form.ParentForm.
    ''' </summary>
    Private ReadOnly Property ParentForm() As frmAnchor
        Get
            Return CType(Me.Owner, frmAnchor)
        End Get
    End Property
#Region "Okay/cancel/apply and form-level buttons"
    ''' <summary>
    ''' OK writes the controls to the owner and closes without setting dirty, so nothing afterwards
    ''' reverts these values.
    ''' </summary>
    Private Sub btnOkay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOkay.Click
        RefreshAllConfigs()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Example: the user applies a rule width of 4 and then cancels. dirty is True, so the owner
    ''' gets back the load-time copy and redraws with its old width. If nothing was applied, the
    ''' owner's settings were never touched and closing is enough.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        If dirty Then
            ParentForm.Configs.RestoreConfigs(curconfigs)
            RefreshRule()
        End If
        Me.Close()
    End Sub

    ''' <summary>
    ''' Applying changes the owner's live settings, so MakeDirty is needed for a later Cancel to
    ''' roll them back.
    ''' </summary>
    Private Sub btnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApply.Click
        RefreshAllConfigs()
        MakeDirty()
    End Sub


    ''' <summary>
    ''' Reset changes the owner's live settings at once. The controls are then reloaded from them
    ''' and the rule redrawn, and dirty lets Cancel undo the reset.
    ''' </summary>
    Private Sub btnDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDefault.Click
        ParentForm.Configs.Reset()
        MakeDirty()
        LoadAllConfigs()
        RefreshRule()
    End Sub

    ''' <summary>
    ''' Saves the owner's live settings. These hold only values applied so far; edits still waiting
    ''' in the controls are not included.
    ''' </summary>
    Private Sub btnSaveSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveSettings.Click
        ParentForm.Configs.SaveConfigs()
    End Sub

    Private Sub btnOpenSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenSettings.Click
        ' The parameterless RestoreConfigs reports success as a Boolean. Only on success are the
        ' controls reloaded and the change marked for Cancel to undo.
        If ParentForm.Configs.RestoreConfigs Then
            LoadAllConfigs()
            MakeDirty()
            RefreshRule()
        End If
    End Sub
#End Region
#Region "form-level events"
    Private Sub frmOptions_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.HelpButtonClicked
        Help.ShowHelp(Me, Application.StartupPath & "\qRuleHelp.chm")
    End Sub
    Private Sub frmOptions_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Enter acts like the Apply button and moves focus to it.
        If e.KeyChar = ControlChars.Cr Then
            btnApply.PerformClick()
            btnApply.Focus()
        End If
    End Sub
    Private Sub frmOptions_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The copy is taken before LoadAllConfigs or any edit, so Cancel gets the state as it was
        ' when the form opened.
        curconfigs = ParentForm.Configs.GetCopy
        LoadAllConfigs()
        ' Cancel starts in the normal text color; MakeDirty turns it red once there is something
        ' to roll back.
        btnCancel.ForeColor = SystemColors.ControlText
        ' In the unregistered branch, opening, saving, defaults and save-on-exit are disabled and
        ' a notice is shown. btnFindOld is hidden in both branches.
        If QReg.Registered = False Then
            btnOpenSettings.Enabled = False
            btnSaveSettings.Enabled = False
            btnDefault.Enabled = False
            lblNonReg1.Visible = True
            cboSave.Enabled = False
            cboSave.Text = "Save settings on exit (available in registered version)"
            btnFindOld.Visible = False
        Else
            btnOpenSettings.Enabled = True
            btnSaveSettings.Enabled = True
            btnDefault.Enabled = True
            lblNonReg1.Visible = False
            ' A cloned rule object cannot save on exit, even when registered.
            If ParentForm.IsClone = False Then
                cboSave.Enabled = True
                cboSave.Text = "Save settings on exit"
            Else
                cboSave.Enabled = False
                cboSave.Text = "(cloned rule object N/A)"
            End If
            btnFindOld.Visible = False
        End If

        tpBase.BackColor = Color.White
        tpCursors.BackColor = Color.White
        tpGeneral.BackColor = Color.White
        tpHandle.BackColor = Color.White
        tpReadout.BackColor = Color.White
        tpRule.BackColor = Color.White

        ' Selects the tab named by OpenTo, which is General unless set otherwise.
        Select Case _opento
            Case OptionPages.Base
                TabControl1.SelectedTab = tpBase
            Case OptionPages.Cursors
                TabControl1.SelectedTab = tpCursors
            Case OptionPages.General
                TabControl1.SelectedTab = tpGeneral
            Case OptionPages.Handle
                TabControl1.SelectedTab = tpHandle
            Case OptionPages.Readout
                TabControl1.SelectedTab = tpReadout
            Case OptionPages.Rule
                TabControl1.SelectedTab = tpRule
        End Select
    End Sub
#End Region
#Region "refresh data in textboxes"
    ''' <summary>
    ''' Copies every control into the owner's Configs, then has the owner redraw once at the end.
    ''' The precision, hash and opacity boxes are refilled from the current setting when left empty.
    ''' The other numeric boxes are converted directly with CInt or CSng.
    ''' </summary>
    Private Sub RefreshAllConfigs()
        ParentForm.Configs.MinToTaskbar = cboMinToTask.Checked
        ' A corner point is stored only when minimizing to a screen point rather than the taskbar.
        ' MinPoint turns the chosen entry of cmbMinLoc into coordinates.
        If cboMinToTask.Checked = False Then
            Select Case CType(cmbMinLoc.SelectedItem, qListItem).ItemValue
                Case MinimizeLocs.TopLeft
                    ParentForm.Configs.MinimizePoint = MinPoint(MinimizeLocs.TopLeft)
                Case MinimizeLocs.TopRight
                    ParentForm.Configs.MinimizePoint = MinPoint(MinimizeLocs.TopRight)
                Case MinimizeLocs.BottomRight
                    ParentForm.Configs.MinimizePoint = MinPoint(MinimizeLocs.BottomRight)
                Case MinimizeLocs.BottomLeft
                    ParentForm.Configs.MinimizePoint = MinPoint(MinimizeLocs.BottomLeft)
            End Select
        End If
        ParentForm.Configs.SaveOnExit = cboSave.Checked
        ParentForm.Configs.CrossOnMoveEnd = cboCrossEnd.Checked
        ParentForm.Configs.FadeOnMove = cboFade.Checked
        If txtSigdigits.Text.Trim.Length > 0 Then
            ' Math.Round accepts at most 15 digits, so a typed 20 is stored as 15 while the box
            ' keeps showing 20.
            ParentForm.Configs.ReadoutPrecision = Math.Min(CInt(txtSigdigits.Text), 15)
        Else
            txtSigdigits.Text = CStr(ParentForm.Configs.ReadoutPrecision)
        End If
        ParentForm.Configs.ReadoutWidth = CInt(txtReadWidth.Text)
        ParentForm.Configs.ReadoutHeight = CInt(txtReadHeight.Text)
        ParentForm.Configs.ReadoutBackColor = pbReadBackColor.BackColor
        ParentForm.Configs.ReadoutForeColor = pbReadForeColor.BackColor
        ' LoadAllConfigs added these combo items as Integer and Single values, so the conversions
        ' take the selected value as it is.
        ParentForm.Configs.ReadoutBorder = CInt(cmbReadBorder.SelectedItem)
        ParentForm.Configs.ReadoutFontSize = CSng(cmbReadFont.SelectedItem)
        ParentForm.Configs.ReadoutType = CType(CType(cmbReadType.SelectedItem, qListItem).ItemValue, ReadoutTypes)
        If cboReadBold.Checked Then
            ParentForm.Configs.ReadoutBold = FontStyle.Bold
        Else
            ParentForm.Configs.ReadoutBold = FontStyle.Regular
        End If
        ParentForm.Configs.BaseDotColor = pbRingColor.BackColor
        ParentForm.Configs.BasePointColor = pbCenterColor.BackColor
        ParentForm.Configs.BaseDotSize = CInt(txtBaseSize.Text)
        ParentForm.Configs.BasePointSize = CInt(txtCenterSize.Text)
        ParentForm.Configs.BaseDotType = CType(CType(cmbBaseType.SelectedItem, qListItem).ItemValue, BaseDotTypes)
        ParentForm.Configs.DotSize = CInt(txtHandleSize.Text)
        ParentForm.Configs.EndDotColor = pbHandleColor.BackColor
        ParentForm.Configs.DotStyle = CType(CType(cmbHandleType.SelectedItem, qListItem).ItemValue, EndDotTypes)
        ParentForm.Configs.LineColor = pbRuleColor.BackColor
        ParentForm.Configs.LineWidth = CSng(txtRuleSize.Text)
        ParentForm.Configs.ShowHash = cboShowHash.Checked
        If txtHashFreq.Text.Trim.Length > 0 Then
            ParentForm.Configs.HashOffset = CInt(txtHashFreq.Text.Trim)
        Else
            txtHashFreq.Text = CStr(ParentForm.Configs.HashOffset)
        End If
        If txtMajorFreq.Text.Trim.Length > 0 Then
            ParentForm.Configs.HashMajor = CInt(txtMajorFreq.Text)
        Else
            txtMajorFreq.Text = CStr(ParentForm.Configs.HashMajor)
        End If
        ParentForm.Configs.ShowUnits = cboShowUnits.Checked
        ParentForm.Configs.CompassAngle = cboCompass.Checked
        ' An empty box is refilled with the current setting as a percentage, for example 0.85
        ' becomes "85".
        If txtOpacity.Text.Trim.Length = 0 Then
            txtOpacity.Text = CStr(ParentForm.Configs.Opacity * 100)
        End If
        ' Clamped to 10 through 100 in the box before storing. A typed 5 becomes "10" and is
        ' stored as 0.1; a typed 250 becomes "100" and is stored as 1.0.
        Dim tmpOpacity As Integer = CInt(txtOpacity.Text)
        If tmpOpacity < 10 Then
            txtOpacity.Text = CStr(10)
        ElseIf tmpOpacity > 100 Then
            txtOpacity.Text = CStr(100)
        End If
        ParentForm.Configs.Opacity = CDbl(txtOpacity.Text) / 100

        ' The owner picks up the new values only after all of them are written.
        ParentForm.RefreshConfigs()
    End Sub
    ''' <summary>
    ''' Combo box entry that pairs display text with an enum value stored as Integer. ToString
    ''' returns the text, so the ComboBox shows it. SetSelection and RefreshAllConfigs read
    ''' ItemValue back.
    ''' </summary>
    Private Class qListItem
        Private _text As String
        Private _value As Integer
        Public ReadOnly Property ItemValue() As Integer
            Get
                Return _value
            End Get
        End Property
        Public ReadOnly Property ItemText() As String
            Get
                Return _text
            End Get
        End Property
        Public Sub New(ByVal sText As String, ByVal mEnum As Integer)
            _text = sText
            _value = mEnum
        End Sub
        Public Overrides Function ToString() As String
            Return _text
        End Function
    End Class
    ''' <summary>
    ''' Fills the controls from the owner's live Configs. Each list is cleared before refilling, so
    ''' the repeated calls from Load, Defaults and Open don't duplicate items. Each text box is
    ''' filled before its slider because the slider's value is parsed from the box. Each slider gets
    ''' its Minimum and Maximum first, so the value falls in range.
    ''' </summary>
    Private Sub LoadAllConfigs()
        cboMinToTask.Checked = ParentForm.Configs.MinToTaskbar
        pnlMinLoc.Enabled = Not cboMinToTask.Checked
        cboSave.Checked = ParentForm.Configs.SaveOnExit
        'load the combobox on Location panel
        cmbMinLoc.Items.Clear()
        ' The order added here fixes the indexes 0 to 3 used below: TopLeft, TopRight, BottomLeft,
        ' BottomRight.
        cmbMinLoc.Items.Add(New qListItem("Top left corner of work area", MinimizeLocs.TopLeft))
        cmbMinLoc.Items.Add(New qListItem("Top right corner of work area", MinimizeLocs.TopRight))
        cmbMinLoc.Items.Add(New qListItem("Bottom left corner of work area", MinimizeLocs.BottomLeft))
        cmbMinLoc.Items.Add(New qListItem("Bottom right corner of work area", MinimizeLocs.BottomRight))
        'test if any of the four minimize points match the current default
        If ParentForm.Configs.MinimizePoint.Equals(MinPoint(MinimizeLocs.TopLeft)) Then
            cmbMinLoc.SelectedIndex = 0
        ElseIf ParentForm.Configs.MinimizePoint.Equals(MinPoint(MinimizeLocs.TopRight)) Then
            cmbMinLoc.SelectedIndex = 1
        ElseIf ParentForm.Configs.MinimizePoint.Equals(MinPoint(MinimizeLocs.BottomLeft)) Then
            cmbMinLoc.SelectedIndex = 2
        ElseIf ParentForm.Configs.MinimizePoint.Equals(MinPoint(MinimizeLocs.BottomRight)) Then
            cmbMinLoc.SelectedIndex = 3
        Else
            ' A stored point that matches no corner selects the top-left entry. This can happen
            ' because MinPoint depends on the owner's current bounds.
            cmbMinLoc.SelectedIndex = 0
        End If
        cboCrossEnd.Checked = ParentForm.Configs.CrossOnMoveEnd
        cboFade.Checked = ParentForm.Configs.FadeOnMove
        txtSigdigits.Text = CStr(ParentForm.Configs.ReadoutPrecision)
        txtReadWidth.Text = CStr(ParentForm.Configs.ReadoutWidth)
        txtReadHeight.Text = CStr(ParentForm.Configs.ReadoutHeight)
        pbReadBackColor.BackColor = ParentForm.Configs.ReadoutBackColor
        pbReadForeColor.BackColor = ParentForm.Configs.ReadoutForeColor
        cmbReadBorder.Items.Clear()
        ' The items are boxed Integers. The SelectedItem assignment below therefore finds an item
        ' only when ReadoutBorder is an Integer equal to one of these values.
        cmbReadBorder.Items.Add(1I)
        cmbReadBorder.Items.Add(2I)
        cmbReadBorder.Items.Add(3I)
        cmbReadBorder.Items.Add(4I)
        cmbReadBorder.Items.Add(5I)
        cmbReadBorder.Items.Add(6I)
        cmbReadBorder.Items.Add(8I)
        cmbReadBorder.SelectedItem = ParentForm.Configs.ReadoutBorder

        cmbReadFont.Items.Clear()
        ' The "!" suffix makes these Single values, so they match a Single ReadoutFontSize the
        ' same way.
        cmbReadFont.Items.Add(6.0!)
        cmbReadFont.Items.Add(7.0!)
        cmbReadFont.Items.Add(8.0!)
        cmbReadFont.Items.Add(9.0!)
        cmbReadFont.Items.Add(10.0!)
        cmbReadFont.Items.Add(11.0!)
        cmbReadFont.Items.Add(12.0!)
        cmbReadFont.SelectedItem = ParentForm.Configs.ReadoutFontSize

        cmbReadType.Items.Clear()
        cmbReadType.Items.Add(New qListItem("Length/Angle", ReadoutTypes.LengthAngle))
        cmbReadType.Items.Add(New qListItem("X/Y Offsets", ReadoutTypes.XandY))
        cmbReadType.Items.Add(New qListItem("Scaled/Pixels", ReadoutTypes.ScalePixels))
        ' SetSelection matches on the enum value, not on the list position.
        SetSelection(cmbReadType, ParentForm.Configs.ReadoutType)

        cboReadBold.Checked = (ParentForm.Configs.ReadoutBold = FontStyle.Bold)
        ' Stored readout sizes must lie within 30 to 120 wide and 30 to 60 high, because
        ' TrackBar.Value rejects values outside Minimum to Maximum.
        trackReadwidth.Minimum = 30
        trackReadwidth.Maximum = 120
        ' When the assigned value differs from the old one, ValueChanged fires, writes the same
        ' number back to the box and repaints the preview.
        trackReadwidth.Value = CInt(txtReadWidth.Text)
        trackReadHeight.Minimum = 30
        trackReadHeight.Maximum = 60
        trackReadHeight.Value = CInt(txtReadHeight.Text)

        pbRingColor.BackColor = ParentForm.Configs.BaseDotColor
        pbCenterColor.BackColor = ParentForm.Configs.BasePointColor
        trkBaseSize.Minimum = 10
        trkBaseSize.Maximum = 100
        txtBaseSize.Text = CStr(ParentForm.Configs.BaseDotSize)
        trkBaseSize.Value = CInt(txtBaseSize.Text)
        ' The center may be 0 wide. The preview then enlarges the base to at least 4.
        trkCenterSize.Minimum = 0
        trkCenterSize.Maximum = 60
        txtCenterSize.Text = CStr(ParentForm.Configs.BasePointSize)
        trkCenterSize.Value = CInt(txtCenterSize.Text)
        cmbBaseType.Items.Clear()
        cmbBaseType.Items.Add(New qListItem("Standard", BaseDotTypes.Standard))
        cmbBaseType.Items.Add(New qListItem("Crosshairs", BaseDotTypes.Crosshairs))
        cmbBaseType.Items.Add(New qListItem("Hollow", BaseDotTypes.Hollow))
        SetSelection(cmbBaseType, ParentForm.Configs.BaseDotType)

        pbHandleColor.BackColor = ParentForm.Configs.EndDotColor
        trkHandleSizer.Minimum = 8
        trkHandleSizer.Maximum = 60
        txtHandleSize.Text = ParentForm.Configs.DotSize.ToString
        trkHandleSizer.Value = CInt(txtHandleSize.Text)
        cmbHandleType.Items.Clear()
        cmbHandleType.Items.Add(New qListItem("Standard", EndDotTypes.SimpleDot))
        cmbHandleType.Items.Add(New qListItem("Crosshairs", EndDotTypes.Crosshairs))
        cmbHandleType.Items.Add(New qListItem("Hollow", EndDotTypes.HollowDot))
        cmbHandleType.Items.Add(New qListItem("Square", EndDotTypes.HalfSquare))
        SetSelection(cmbHandleType, ParentForm.Configs.DotStyle)

        pbRuleColor.BackColor = ParentForm.Configs.LineColor
        trkRuleSizer.Minimum = 2
        ' The maximum grows to a stored width above 50 so the Value assignment stays in range; for
        ' example, a width of 70 gives a slider from 2 to 70.
        If ParentForm.Configs.LineWidth > 50 Then
            trkRuleSizer.Maximum = CInt(ParentForm.Configs.LineWidth)
        Else
            trkRuleSizer.Maximum = 50
        End If
        ' LineWidth may be fractional. CInt rounds to even for the slider, so 2.5 becomes 2, while
        ' the box keeps "2.5" until the slider moves.
        txtRuleSize.Text = CStr(ParentForm.Configs.LineWidth)
        trkRuleSizer.Value = CInt(txtRuleSize.Text)
        cboShowHash.Checked = ParentForm.Configs.ShowHash
        ' Covers the case where marks are off. When the assignment above changes Checked,
        ' cboShowHash_CheckedChanged also syncs the panel.
        If cboShowHash.Checked = False Then pnlHashMarks.Enabled = False
        txtHashFreq.Text = CStr(ParentForm.Configs.HashOffset)
        txtMajorFreq.Text = CStr(ParentForm.Configs.HashMajor)
        ' Example: with 100 pixels, a dividend of 1 and units "in", the label reads "Current
        ' scale: 100 pixels = 1in".
        lblCurrentScale.Text = _
            "Current scale: " & ParentForm.ScalePixels.ToString & " pixels = " & _
            ParentForm.ScaleDividend.ToString & ParentForm.ScaleUnits

        cboShowUnits.Checked = ParentForm.Configs.ShowUnits
        cboCompass.Checked = ParentForm.Configs.CompassAngle
        txtUnits.Text = ParentForm.ScaleUnits
        ' Shown as a percentage, so 0.85 becomes "85"; RefreshAllConfigs divides by 100 again.
        txtOpacity.Text = CStr(ParentForm.Configs.Opacity * 100)
    End Sub
    ''' <summary>
    ''' Makes the owner redraw from its current Configs.
    ''' </summary>
    Private Sub RefreshRule()
        ParentForm.RefreshConfigs()
    End Sub
#End Region
#Region "individual options for General tab"
    ''' <summary>
    ''' Handles Click rather than CheckedChanged, so assignments in LoadAllConfigs don't trigger it.
    ''' That is why LoadAllConfigs sets pnlMinLoc itself.
    ''' </summary>
    Private Sub cboMinToTask_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboMinToTask.Click
        If cboMinToTask.Checked Then
            pnlMinLoc.Enabled = False
        Else
            pnlMinLoc.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Only digits and Backspace are accepted, so typing can leave only a whole number of zero or
    ''' more, or an empty box.
    ''' </summary>
    Private Sub txtSigdigits_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSigdigits.KeyPress
        If Not (Char.IsDigit(e.KeyChar) Or e.KeyChar = ControlChars.Back) Then
            e.Handled = True
        End If
    End Sub


#End Region
#Region "individual options for Readout tab"
    ''' <summary>
    ''' Draws the readout from the controls rather than the settings, so changes show before Apply.
    ''' The border ellipse is inset by half the border width; with border 4 and size 80x40 it is
    ''' (2,2,76,36). Because the pen is centered on the outline, the stroke ends at the edge of the
    ''' fill. The border uses the applied LineColor.
    ''' </summary>
    Private Sub pboxReadout_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pboxReadout.Paint
        Using sb As New SolidBrush(pbReadBackColor.BackColor)
            e.Graphics.FillEllipse(sb, 0, 0, CInt(txtReadWidth.Text), CInt(txtReadHeight.Text))
            Dim fstyle As FontStyle
            Dim rEllipse As New Rectangle(CInt(cmbReadBorder.SelectedItem / 2), _
                CInt(cmbReadBorder.SelectedItem / 2), _
                CInt(txtReadWidth.Text - cmbReadBorder.SelectedItem), _
                CInt(txtReadHeight.Text - cmbReadBorder.SelectedItem))
            Using tmppen As New Pen(ParentForm.Configs.LineColor, CSng(cmbReadBorder.SelectedItem))
                e.Graphics.DrawEllipse(tmppen, rEllipse)
            End Using
            ' A fixed sample value shows the precision, so 2 digits displays 123.68. Math.Round
            ' accepts 0 to 15 digits; an empty box shows the applied precision, as Apply keeps it.
            Dim iDigits As Integer = ParentForm.Configs.ReadoutPrecision
            If txtSigdigits.Text.Trim.Length > 0 Then iDigits = Math.Min(CInt(txtSigdigits.Text), 15)
            Dim s As String = Math.Round(123.6789, iDigits).ToString
            ' Units are appended straight after the number. An empty units box shows the
            ' placeholder " xx" instead.
            If cboShowUnits.Checked Then
                If txtUnits.Text.Trim.Length = 0 Then
                    s &= " xx"
                Else
                    s &= txtUnits.Text
                End If
            End If
            ' The same brush is reused in the foreground color for the text.
            sb.Color = pbReadForeColor.BackColor
            If cboReadBold.Checked = True Then
                fstyle = FontStyle.Bold
            Else
                fstyle = FontStyle.Regular
            End If
            Using fFont As New Font(FontFamily.GenericSansSerif, CSng(cmbReadFont.SelectedItem), fstyle)
                e.Graphics.DrawString(s, fFont, sb, 14, 9)
            End Using
        End Using
    End Sub
    ''' <summary>
    ''' The slider writes its value into the box, where RefreshAllConfigs and the preview read it.
    ''' </summary>
    Private Sub trackReadwidth_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles trackReadwidth.ValueChanged
        txtReadWidth.Text = CStr(trackReadwidth.Value)
        pboxReadout.Invalidate()
    End Sub
    Private Sub trackReadHeight_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles trackReadHeight.ValueChanged
        txtReadHeight.Text = CStr(trackReadHeight.Value)
        pboxReadout.Invalidate()
    End Sub
    Private Sub pbReadBackColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbReadBackColor.Click
        ' A QColor is built from the swatch's current color, and its Color replaces the swatch
        ' color. The swatch BackColor holds the choice until RefreshAllConfigs stores it.
        pbReadBackColor.BackColor = New QColor(pbReadBackColor.BackColor, True).Color
        pboxReadout.Invalidate()
    End Sub
    Private Sub pbReadForeColor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbReadForeColor.Click
        pbReadForeColor.BackColor = New QColor(pbReadForeColor.BackColor, True).Color
        pboxReadout.Invalidate()
    End Sub
    ''' <summary>
    ''' Each readout control only invalidates the preview; pboxReadout_Paint reads the value itself.
    ''' </summary>
    Private Sub cmbReadBorder_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbReadBorder.SelectedIndexChanged
        pboxReadout.Invalidate()
    End Sub
    Private Sub cmbReadFont_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbReadFont.SelectedIndexChanged
        pboxReadout.Invalidate()
    End Sub
    Private Sub cboReadBold_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboReadBold.Click
        pboxReadout.Invalidate()
    End Sub


#End Region
#Region "individual options for Base tab"
    Private Sub pbCenterColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCenterColor.Click
        pbCenterColor.BackColor = New QColor(pbCenterColor.BackColor, True).Color
        pboxBase.Invalidate()
    End Sub
    Private Sub pbRingColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbRingColor.Click
        pbRingColor.BackColor = New QColor(pbRingColor.BackColor, True).Color
        pboxBase.Invalidate()
    End Sub
    ''' <summary>
    ''' Paints the ring color as a disk, paints the center on top, then fills a region in the box's
    ''' background color to cut the chosen shape out of them.
    ''' </summary>
    Private Sub pboxBase_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pboxBase.Paint
        e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        Dim iSizeCenter As Integer = CInt(txtCenterSize.Text)
        Dim iSizeBase As Integer = CInt(txtBaseSize.Text)
        Dim ptMiddle As New Point(CInt(pboxBase.Width / 2), CInt(pboxBase.Height / 2))
        Dim iRect As Integer
        Dim rectCenter As Rectangle
        iRect = CInt(iSizeCenter / 2)
        rectCenter.X = ptMiddle.X - iRect
        rectCenter.Y = ptMiddle.Y - iRect
        rectCenter.Width = iSizeCenter
        rectCenter.Height = iSizeCenter
        ' Keeps the base at least 4 px wider than the center. For example, center 20 and base 15
        ' give a base of 24, a ring 2 px wide on each side. The slider and box are not changed.
        If iSizeBase < iSizeCenter + 4 Then iSizeBase = iSizeCenter + 4
        iRect = CInt(iSizeBase / 2)
        Dim rectBase As Rectangle
        rectBase.X = ptMiddle.X - iRect
        rectBase.Y = ptMiddle.Y - iRect
        rectBase.Width = iSizeBase
        rectBase.Height = iSizeBase

        ' The region starts as the whole box minus the base ellipse. For Standard, only the area
        ' outside the disk is repainted in the background color.
        Using mreg As New Region
            mreg.MakeInfinite()
            ' Kept to the box: libgdiplus cannot combine a path with an infinite region.
            mreg.Intersect(pboxBase.ClientRectangle)
            Select Case CType(cmbBaseType.SelectedItem, qListItem).ItemValue
                Case BaseDotTypes.Standard
                    mreg.Exclude(QPath.MakeElipse(rectBase))
                ' Hollow adds the center back into the region, so the center is painted in the
                ' background color and appears as a hole.
                Case BaseDotTypes.Hollow
                    mreg.Exclude(QPath.MakeElipse(rectBase))
                    mreg.Union(QPath.MakeElipse(rectCenter))
                Case BaseDotTypes.Crosshairs
                    mreg.Exclude(QPath.MakeElipse(rectBase))
                    ' The crosshairs shape gets an offset of half the size difference. For
                    ' example, base 40 and center 10 give 15. It is painted over the disk in the
                    ' background color.
                    mreg.Union(QPath.MakeCrosshairs(rectBase, CInt((iSizeBase - iSizeCenter) / 2)))
            End Select
            Using sb As New SolidBrush(pbRingColor.BackColor)
                e.Graphics.FillEllipse(sb, rectBase)
                sb.Color = pbCenterColor.BackColor
                e.Graphics.FillEllipse(sb, rectCenter)
                sb.Color = pboxBase.BackColor
                e.Graphics.FillRegion(sb, mreg)
            End Using
        End Using
    End Sub
    Private Sub trkBaseSize_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles trkBaseSize.ValueChanged
        txtBaseSize.Text = CStr(trkBaseSize.Value)
        pboxBase.Invalidate()
    End Sub
    Private Sub trkCenterSize_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles trkCenterSize.ValueChanged
        txtCenterSize.Text = CStr(trkCenterSize.Value)
        pboxBase.Invalidate()
    End Sub
    Private Sub cmbBaseType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbBaseType.SelectedIndexChanged
        pboxBase.Invalidate()
    End Sub
#End Region
#Region "individual options for Handle tab"
    Private Sub pbHandleColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbHandleColor.Click
        pbHandleColor.BackColor = New QColor(pbHandleColor.BackColor, True).Color
        pboxHandle.Invalidate()
    End Sub
    Private Sub trkHandleSizer_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles trkHandleSizer.ValueChanged
        txtHandleSize.Text = CStr(trkHandleSizer.Value)
        pboxHandle.Invalidate()
    End Sub
    Private Sub cmbHandleType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbHandleType.SelectedIndexChanged
        pboxHandle.Invalidate()
    End Sub
    ''' <summary>
    ''' The region starts empty, the chosen shape is assembled in it, and it is filled once in the
    ''' handle color.
    ''' </summary>
    Private Sub pboxHandle_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pboxHandle.Paint
        e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        Dim iSize As Integer = CInt(txtHandleSize.Text)
        Dim ptMiddle As New Point(CInt(pboxHandle.Width / 2), CInt(pboxHandle.Height / 2))
        Dim Rect As Rectangle
        Dim iRect As Integer
        iRect = CInt(iSize / 2)
        Rect.X = ptMiddle.X - iRect
        Rect.Y = ptMiddle.Y - iRect
        Rect.Width = iSize
        Rect.Height = iSize

        Using mreg As New Region
            mreg.MakeEmpty()
            Select Case CType(cmbHandleType.SelectedItem, qListItem).ItemValue
                Case EndDotTypes.SimpleDot
                    mreg.Union(QPath.MakeElipse(Rect))
                Case EndDotTypes.HollowDot
                    mreg.Union(QPath.MakeElipse(Rect))
                    Dim iSmall, iMinimum As Integer
                    Dim rectSmall As Rectangle = Rect
                    iSmall = 10
                    iMinimum = 6
                    ' The hole is 10 px when the handle is wider than 16 px. Otherwise it is the
                    ' width minus 6, leaving a 3 px rim. A 30 px handle gets a 10 px hole; a 12 px
                    ' handle gets a 6 px hole.
                    If iSmall < Rect.Width - iMinimum Then
                        rectSmall.Width = iSmall
                        rectSmall.Height = iSmall
                        rectSmall.X = CInt(ptMiddle.X - (iSmall / 2))
                        rectSmall.Y = CInt(ptMiddle.Y - (iSmall / 2))
                    Else
                        rectSmall.Width = Rect.Width - iMinimum
                        rectSmall.Height = Rect.Width - iMinimum
                        rectSmall.X = CInt(ptMiddle.X - (rectSmall.Width / 2))
                        rectSmall.Y = CInt(ptMiddle.Y - (rectSmall.Height / 2))
                    End If
                    mreg.Exclude(QPath.MakeElipse(rectSmall))
                Case EndDotTypes.Crosshairs
                    mreg.Union(QPath.MakeElipse(Rect))
                    ' The crosshairs use a quarter of the size as offset, so 40 gives 10. They are
                    ' excluded from the dot and show as gaps.
                    mreg.Exclude(QPath.MakeCrosshairs(Rect, CInt(iSize / 4)))
                Case EndDotTypes.HalfSquare
                    mreg.Union(QPath.MakeHalfSquare(Rect))
            End Select
            Using sb As New SolidBrush(pbHandleColor.BackColor)
                e.Graphics.FillRegion(sb, mreg)
            End Using
        End Using
    End Sub
#End Region
#Region "individual options for Rule tab"
    Private Sub trkRuleSizer_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles trkRuleSizer.ValueChanged
        txtRuleSize.Text = CStr(trkRuleSizer.Value)
        pboxRule.Invalidate()
    End Sub
    Private Sub pbRuleColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbRuleColor.Click
        pbRuleColor.BackColor = New QColor(pbRuleColor.BackColor, True).Color
        pboxRule.Invalidate()
    End Sub
    ''' <summary>
    ''' Draws a sample rule from (10, h/2-30) to (w-10, h/2) as a filled four-sided shape. Both ends
    ''' are shifted perpendicular to the line by half the rule width.
    ''' </summary>
    Private Sub pboxRule_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pboxRule.Paint
        e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        Dim ptTopLeft As New Point(10, CInt(pboxRule.Height / 2 - 30))
        Dim ptBottomRight As New Point((pboxRule.Width - 10), ptTopLeft.Y + 30)
        Dim adjustx As Double = ptBottomRight.X - ptTopLeft.X
        Dim adjusty As Double = ptBottomRight.Y - ptTopLeft.Y
        Dim width As Double
        Dim xoffset, yoffset As Double
        Dim rad As Double
        width = CDbl(txtRuleSize.Text) / 2
        ' Vertical and horizontal lines skip the division. Here dy is always 30, so the vertical
        ' case occurs only when the box is 20 px wide.
        If adjustx = 0 Then
            xoffset = width
            yoffset = 0
        ElseIf adjusty = 0 Then
            xoffset = 0
            yoffset = width
        Else
            ' Example: a box 200 wide gives dx 180 and dy 30, an angle of about 0.165 rad. A width
            ' of 10 has a half width of 5, giving an x offset of about 0.82 and a y offset of
            ' about 4.93.
            Try
                rad = Math.Atan(adjusty / adjustx) 'this is a radian value
                xoffset = Math.Sin(rad) * width    'convert radians to width along the respective axis
                yoffset = Math.Cos(rad) * width    'convert radians to width along the respective axis
            Catch ex As Exception
                xoffset = 60
                yoffset = 80
                MsgBox(ex.Message)
            End Try
        End If
        ' The corners go around the outline: start and end shifted to one side, then end and start
        ' shifted to the other. This order keeps the polygon from crossing itself.
        Dim ptRule(3) As Point
        ptRule(0).X = CInt(ptTopLeft.X + xoffset)
        ptRule(0).Y = CInt(ptTopLeft.Y - yoffset)
        ptRule(1).X = CInt(ptBottomRight.X + xoffset)
        ptRule(1).Y = CInt(ptBottomRight.Y - yoffset)
        ptRule(2).X = CInt(ptBottomRight.X - xoffset)
        ptRule(2).Y = CInt(ptBottomRight.Y + yoffset)
        ptRule(3).X = CInt(ptTopLeft.X - xoffset)
        ptRule(3).Y = CInt(ptTopLeft.Y + yoffset)

        Using sb As New SolidBrush(pbRuleColor.BackColor)
            e.Graphics.FillPolygon(sb, ptRule)
        End Using

    End Sub
#End Region
#Region "other options"
    ''' <summary>
    ''' Uses the same digit-only filter as txtSigdigits, so each hash interval is a whole number of
    ''' zero or more, or empty.
    ''' </summary>
    Private Sub txtHashFreq_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtHashFreq.KeyPress
        If Not (Char.IsDigit(e.KeyChar) Or e.KeyChar = ControlChars.Back) Then
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Showing or hiding units changes the preview text.
    ''' </summary>
    Private Sub cboShowUnits_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboShowUnits.CheckedChanged
        pboxReadout.Invalidate()
    End Sub
    Private Sub txtMajorFreq_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMajorFreq.KeyPress
        If Not (Char.IsDigit(e.KeyChar) Or e.KeyChar = ControlChars.Back) Then
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Digit-only filter; the 10 to 100 range is enforced when the value is applied.
    ''' </summary>
    Private Sub txtOpacity_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtOpacity.KeyPress
        If Not (Char.IsDigit(e.KeyChar) Or e.KeyChar = ControlChars.Back) Then
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' The panel follows the checkbox for user clicks and for the assignment in LoadAllConfigs
    ''' alike, since CheckedChanged fires on both.
    ''' </summary>
    Private Sub cboShowHash_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboShowHash.CheckedChanged
        pnlHashMarks.Enabled = cboShowHash.Checked
    End Sub
#End Region
#Region "utility procedures"
    ''' <summary>
    ''' Gives the point for each corner, 30 px in from the owner's Left and Top, or from its Width
    ''' and Height for right and bottom. For example, an owner at 0,0 sized 1920x1080 gives TopRight
    ''' (1890, 30). RefreshAllConfigs stores this point, and LoadAllConfigs compares against it.
    ''' </summary>
    Private Function MinPoint(ByVal minloc As MinimizeLocs) As Point
        Select Case minloc
            Case MinimizeLocs.TopLeft
                Return New Point(Owner.Left + 30, Owner.Top + 30)
            Case MinimizeLocs.TopRight
                Return New Point(Owner.Width - 30, Owner.Top + 30)
            Case MinimizeLocs.BottomLeft
                Return New Point(Owner.Left + 30, Owner.Height - 30)
            Case MinimizeLocs.BottomRight
                Return New Point(Owner.Width - 30, Owner.Height - 30)
        End Select
    End Function
    ''' <summary>
    ''' Selects the first item whose ItemValue equals value; all items must be qListItem. With no
    ''' match the selection is unchanged, which after the Clear in LoadAllConfigs means nothing is
    ''' selected.
    ''' </summary>
    Private Sub SetSelection(ByVal selector As ComboBox, ByVal value As Integer)
        For i As Integer = 0 To selector.Items.Count - 1
            If CType(selector.Items(i), qListItem).ItemValue = value Then
                selector.SelectedIndex = i
                Exit For
            End If
        Next
    End Sub
    ''' <summary>
    ''' Red Cancel text shows that Cancel will roll back applied changes.
    ''' </summary>
    Private Sub MakeDirty()
        dirty = True
        btnCancel.ForeColor = Color.Red
    End Sub
#End Region

    Private Sub btnFindOld_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindOld.Click
        Dim ofd As New OpenFileDialog
        ofd.FileName = "user.config"
        ofd.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData
        If ofd.ShowDialog = DialogResult.OK Then
        End If

    End Sub


End Class

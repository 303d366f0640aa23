<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOptions
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnOkay = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnApply = New System.Windows.Forms.Button
        Me.tpReadout = New System.Windows.Forms.TabPage
        Me.Label27 = New System.Windows.Forms.Label
        Me.cmbReadType = New System.Windows.Forms.ComboBox
        Me.cboCompass = New System.Windows.Forms.CheckBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.txtUnits = New System.Windows.Forms.TextBox
        Me.cboShowUnits = New System.Windows.Forms.CheckBox
        Me.cboReadBold = New System.Windows.Forms.CheckBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.cmbReadFont = New System.Windows.Forms.ComboBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.cmbReadBorder = New System.Windows.Forms.ComboBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.trackReadHeight = New System.Windows.Forms.TrackBar
        Me.Label10 = New System.Windows.Forms.Label
        Me.txtReadHeight = New System.Windows.Forms.TextBox
        Me.trackReadwidth = New System.Windows.Forms.TrackBar
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtReadWidth = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtSigdigits = New System.Windows.Forms.TextBox
        Me.tpCursors = New System.Windows.Forms.TabPage
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.cboFade = New System.Windows.Forms.CheckBox
        Me.cboCrossEnd = New System.Windows.Forms.CheckBox
        Me.tpGeneral = New System.Windows.Forms.TabPage
        Me.Label26 = New System.Windows.Forms.Label
        Me.txtOpacity = New System.Windows.Forms.TextBox
        Me.lblNonReg1 = New System.Windows.Forms.Label
        Me.btnDefault = New System.Windows.Forms.Button
        Me.btnOpenSettings = New System.Windows.Forms.Button
        Me.btnSaveSettings = New System.Windows.Forms.Button
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.pnlMinLoc = New System.Windows.Forms.Panel
        Me.Label3 = New System.Windows.Forms.Label
        Me.cmbMinLoc = New System.Windows.Forms.ComboBox
        Me.cboMinToTask = New System.Windows.Forms.CheckBox
        Me.cboSave = New System.Windows.Forms.CheckBox
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.tpBase = New System.Windows.Forms.TabPage
        Me.trkCenterSize = New System.Windows.Forms.TrackBar
        Me.Label19 = New System.Windows.Forms.Label
        Me.txtCenterSize = New System.Windows.Forms.TextBox
        Me.trkBaseSize = New System.Windows.Forms.TrackBar
        Me.Label20 = New System.Windows.Forms.Label
        Me.txtBaseSize = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.cmbBaseType = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.tpHandle = New System.Windows.Forms.TabPage
        Me.trkHandleSizer = New System.Windows.Forms.TrackBar
        Me.Label18 = New System.Windows.Forms.Label
        Me.txtHandleSize = New System.Windows.Forms.TextBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.cmbHandleType = New System.Windows.Forms.ComboBox
        Me.Label23 = New System.Windows.Forms.Label
        Me.tpRule = New System.Windows.Forms.TabPage
        Me.pnlHashMarks = New System.Windows.Forms.Panel
        Me.lblCurrentScale = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtMajorFreq = New System.Windows.Forms.TextBox
        Me.Label24 = New System.Windows.Forms.Label
        Me.txtHashFreq = New System.Windows.Forms.TextBox
        Me.cboShowHash = New System.Windows.Forms.CheckBox
        Me.trkRuleSizer = New System.Windows.Forms.TrackBar
        Me.Label17 = New System.Windows.Forms.Label
        Me.txtRuleSize = New System.Windows.Forms.TextBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.pbReadForeColor = New System.Windows.Forms.PictureBox
        Me.pbReadBackColor = New System.Windows.Forms.PictureBox
        Me.pboxReadout = New System.Windows.Forms.PictureBox
        Me.pboxBase = New System.Windows.Forms.PictureBox
        Me.pbRingColor = New System.Windows.Forms.PictureBox
        Me.pbCenterColor = New System.Windows.Forms.PictureBox
        Me.pboxHandle = New System.Windows.Forms.PictureBox
        Me.pbHandleColor = New System.Windows.Forms.PictureBox
        Me.pboxRule = New System.Windows.Forms.PictureBox
        Me.pbRuleColor = New System.Windows.Forms.PictureBox
        Me.btnFindOld = New System.Windows.Forms.Button
        Me.tpReadout.SuspendLayout()
        CType(Me.trackReadHeight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.trackReadwidth, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpCursors.SuspendLayout()
        Me.tpGeneral.SuspendLayout()
        Me.pnlMinLoc.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.tpBase.SuspendLayout()
        CType(Me.trkCenterSize, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.trkBaseSize, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpHandle.SuspendLayout()
        CType(Me.trkHandleSizer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpRule.SuspendLayout()
        Me.pnlHashMarks.SuspendLayout()
        CType(Me.trkRuleSizer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbReadForeColor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbReadBackColor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pboxReadout, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pboxBase, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbRingColor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbCenterColor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pboxHandle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbHandleColor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pboxRule, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbRuleColor, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnOkay
        '
        Me.btnOkay.Location = New System.Drawing.Point(308, 314)
        Me.btnOkay.Name = "btnOkay"
        Me.btnOkay.Size = New System.Drawing.Size(75, 34)
        Me.btnOkay.TabIndex = 0
        Me.btnOkay.Text = "OK"
        Me.btnOkay.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(389, 314)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 34)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnApply
        '
        Me.btnApply.Location = New System.Drawing.Point(227, 314)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(75, 34)
        Me.btnApply.TabIndex = 3
        Me.btnApply.Text = "Apply"
        Me.btnApply.UseVisualStyleBackColor = True
        '
        'tpReadout
        '
        Me.tpReadout.BackColor = System.Drawing.Color.White
        Me.tpReadout.Controls.Add(Me.Label27)
        Me.tpReadout.Controls.Add(Me.cmbReadType)
        Me.tpReadout.Controls.Add(Me.cboCompass)
        Me.tpReadout.Controls.Add(Me.Label25)
        Me.tpReadout.Controls.Add(Me.txtUnits)
        Me.tpReadout.Controls.Add(Me.cboShowUnits)
        Me.tpReadout.Controls.Add(Me.cboReadBold)
        Me.tpReadout.Controls.Add(Me.Label14)
        Me.tpReadout.Controls.Add(Me.cmbReadFont)
        Me.tpReadout.Controls.Add(Me.Label13)
        Me.tpReadout.Controls.Add(Me.cmbReadBorder)
        Me.tpReadout.Controls.Add(Me.Label12)
        Me.tpReadout.Controls.Add(Me.Label11)
        Me.tpReadout.Controls.Add(Me.trackReadHeight)
        Me.tpReadout.Controls.Add(Me.Label10)
        Me.tpReadout.Controls.Add(Me.txtReadHeight)
        Me.tpReadout.Controls.Add(Me.trackReadwidth)
        Me.tpReadout.Controls.Add(Me.Label5)
        Me.tpReadout.Controls.Add(Me.txtReadWidth)
        Me.tpReadout.Controls.Add(Me.Label4)
        Me.tpReadout.Controls.Add(Me.txtSigdigits)
        Me.tpReadout.Controls.Add(Me.pbReadForeColor)
        Me.tpReadout.Controls.Add(Me.pbReadBackColor)
        Me.tpReadout.Controls.Add(Me.pboxReadout)
        Me.tpReadout.Location = New System.Drawing.Point(4, 22)
        Me.tpReadout.Name = "tpReadout"
        Me.tpReadout.Size = New System.Drawing.Size(484, 281)
        Me.tpReadout.TabIndex = 3
        Me.tpReadout.Text = "Readout"
        Me.tpReadout.UseVisualStyleBackColor = True
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(170, 246)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(75, 13)
        Me.Label27.TabIndex = 23
        Me.Label27.Text = "Readout Type"
        '
        'cmbReadType
        '
        Me.cmbReadType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbReadType.FormattingEnabled = True
        Me.cmbReadType.Location = New System.Drawing.Point(41, 243)
        Me.cmbReadType.Name = "cmbReadType"
        Me.cmbReadType.Size = New System.Drawing.Size(123, 21)
        Me.cmbReadType.TabIndex = 22
        '
        'cboCompass
        '
        Me.cboCompass.AutoSize = True
        Me.cboCompass.Location = New System.Drawing.Point(289, 246)
        Me.cboCompass.Name = "cboCompass"
        Me.cboCompass.Size = New System.Drawing.Size(119, 17)
        Me.cboCompass.TabIndex = 21
        Me.cboCompass.Text = "Use compass angle"
        Me.cboCompass.UseVisualStyleBackColor = True
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(254, 206)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(66, 13)
        Me.Label25.TabIndex = 20
        Me.Label25.Text = "Current units"
        '
        'txtUnits
        '
        Me.txtUnits.Location = New System.Drawing.Point(221, 203)
        Me.txtUnits.Name = "txtUnits"
        Me.txtUnits.ReadOnly = True
        Me.txtUnits.Size = New System.Drawing.Size(27, 20)
        Me.txtUnits.TabIndex = 19
        '
        'cboShowUnits
        '
        Me.cboShowUnits.AutoSize = True
        Me.cboShowUnits.Location = New System.Drawing.Point(41, 205)
        Me.cboShowUnits.Name = "cboShowUnits"
        Me.cboShowUnits.Size = New System.Drawing.Size(133, 17)
        Me.cboShowUnits.TabIndex = 18
        Me.cboShowUnits.Text = "Show units in Readout"
        Me.cboShowUnits.UseVisualStyleBackColor = True
        '
        'cboReadBold
        '
        Me.cboReadBold.AutoSize = True
        Me.cboReadBold.Location = New System.Drawing.Point(159, 166)
        Me.cboReadBold.Name = "cboReadBold"
        Me.cboReadBold.Size = New System.Drawing.Size(47, 17)
        Me.cboReadBold.TabIndex = 17
        Me.cboReadBold.Text = "Bold"
        Me.cboReadBold.UseVisualStyleBackColor = True
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(84, 165)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(46, 13)
        Me.Label14.TabIndex = 16
        Me.Label14.Text = "font size"
        '
        'cmbReadFont
        '
        Me.cmbReadFont.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbReadFont.FormattingEnabled = True
        Me.cmbReadFont.Location = New System.Drawing.Point(41, 162)
        Me.cmbReadFont.Name = "cmbReadFont"
        Me.cmbReadFont.Size = New System.Drawing.Size(32, 21)
        Me.cmbReadFont.TabIndex = 15
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(330, 122)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(66, 13)
        Me.Label13.TabIndex = 14
        Me.Label13.Text = "Border width"
        '
        'cmbReadBorder
        '
        Me.cmbReadBorder.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbReadBorder.FormattingEnabled = True
        Me.cmbReadBorder.Location = New System.Drawing.Point(292, 119)
        Me.cmbReadBorder.Name = "cmbReadBorder"
        Me.cmbReadBorder.Size = New System.Drawing.Size(32, 21)
        Me.cmbReadBorder.TabIndex = 13
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(212, 122)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(54, 13)
        Me.Label12.TabIndex = 12
        Me.Label12.Text = "Fore color"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(77, 122)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(58, 13)
        Me.Label11.TabIndex = 11
        Me.Label11.Text = "Back color"
        '
        'trackReadHeight
        '
        Me.trackReadHeight.BackColor = System.Drawing.SystemColors.Window
        Me.trackReadHeight.Location = New System.Drawing.Point(178, 71)
        Me.trackReadHeight.Maximum = 100
        Me.trackReadHeight.Minimum = 1
        Me.trackReadHeight.Name = "trackReadHeight"
        Me.trackReadHeight.Size = New System.Drawing.Size(146, 37)
        Me.trackReadHeight.TabIndex = 8
        Me.trackReadHeight.Value = 1
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(84, 75)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(80, 13)
        Me.Label10.TabIndex = 7
        Me.Label10.Text = "Readout height"
        '
        'txtReadHeight
        '
        Me.txtReadHeight.Location = New System.Drawing.Point(41, 71)
        Me.txtReadHeight.Name = "txtReadHeight"
        Me.txtReadHeight.ReadOnly = True
        Me.txtReadHeight.Size = New System.Drawing.Size(32, 20)
        Me.txtReadHeight.TabIndex = 6
        '
        'trackReadwidth
        '
        Me.trackReadwidth.BackColor = System.Drawing.SystemColors.Window
        Me.trackReadwidth.Location = New System.Drawing.Point(178, 28)
        Me.trackReadwidth.Maximum = 100
        Me.trackReadwidth.Minimum = 1
        Me.trackReadwidth.Name = "trackReadwidth"
        Me.trackReadwidth.Size = New System.Drawing.Size(146, 37)
        Me.trackReadwidth.TabIndex = 4
        Me.trackReadwidth.Value = 1
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(84, 32)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(76, 13)
        Me.Label5.TabIndex = 3
        Me.Label5.Text = "Readout width"
        '
        'txtReadWidth
        '
        Me.txtReadWidth.Location = New System.Drawing.Point(41, 28)
        Me.txtReadWidth.Name = "txtReadWidth"
        Me.txtReadWidth.ReadOnly = True
        Me.txtReadWidth.Size = New System.Drawing.Size(32, 20)
        Me.txtReadWidth.TabIndex = 2
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(288, 167)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(133, 13)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "Number of significant digits"
        '
        'txtSigdigits
        '
        Me.txtSigdigits.Location = New System.Drawing.Point(242, 163)
        Me.txtSigdigits.Name = "txtSigdigits"
        Me.txtSigdigits.Size = New System.Drawing.Size(32, 20)
        Me.txtSigdigits.TabIndex = 0
        '
        'tpCursors
        '
        Me.tpCursors.BackColor = System.Drawing.Color.White
        Me.tpCursors.Controls.Add(Me.Label9)
        Me.tpCursors.Controls.Add(Me.Label8)
        Me.tpCursors.Controls.Add(Me.cboFade)
        Me.tpCursors.Controls.Add(Me.cboCrossEnd)
        Me.tpCursors.Location = New System.Drawing.Point(4, 22)
        Me.tpCursors.Name = "tpCursors"
        Me.tpCursors.Size = New System.Drawing.Size(484, 281)
        Me.tpCursors.TabIndex = 2
        Me.tpCursors.Text = "Cursors"
        Me.tpCursors.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(83, 137)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(376, 40)
        Me.Label9.TabIndex = 6
        Me.Label9.Text = "When checked, the entire control will fade to 50% opacity while you are dragging " & _
            "the Base. This tends to be resource-intensive though, so it's off by default."
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(83, 68)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(376, 36)
        Me.Label8.TabIndex = 5
        Me.Label8.Text = "If this box is checked, horizontal and vertical guide lines will be displayed whi" & _
            "le you are dragging the Handle."
        '
        'cboFade
        '
        Me.cboFade.AutoSize = True
        Me.cboFade.Location = New System.Drawing.Point(68, 117)
        Me.cboFade.Name = "cboFade"
        Me.cboFade.Size = New System.Drawing.Size(173, 17)
        Me.cboFade.TabIndex = 1
        Me.cboFade.Text = "Fade Rule while dragging Base"
        Me.cboFade.UseVisualStyleBackColor = True
        '
        'cboCrossEnd
        '
        Me.cboCrossEnd.AutoSize = True
        Me.cboCrossEnd.Location = New System.Drawing.Point(67, 48)
        Me.cboCrossEnd.Name = "cboCrossEnd"
        Me.cboCrossEnd.Size = New System.Drawing.Size(226, 17)
        Me.cboCrossEnd.TabIndex = 0
        Me.cboCrossEnd.Text = "Draw screen-wide guides on Handle move"
        Me.cboCrossEnd.UseVisualStyleBackColor = True
        '
        'tpGeneral
        '
        Me.tpGeneral.BackColor = System.Drawing.Color.White
        Me.tpGeneral.Controls.Add(Me.btnFindOld)
        Me.tpGeneral.Controls.Add(Me.Label26)
        Me.tpGeneral.Controls.Add(Me.txtOpacity)
        Me.tpGeneral.Controls.Add(Me.lblNonReg1)
        Me.tpGeneral.Controls.Add(Me.btnDefault)
        Me.tpGeneral.Controls.Add(Me.btnOpenSettings)
        Me.tpGeneral.Controls.Add(Me.btnSaveSettings)
        Me.tpGeneral.Controls.Add(Me.Label7)
        Me.tpGeneral.Controls.Add(Me.Label6)
        Me.tpGeneral.Controls.Add(Me.pnlMinLoc)
        Me.tpGeneral.Controls.Add(Me.cboMinToTask)
        Me.tpGeneral.Controls.Add(Me.cboSave)
        Me.tpGeneral.Location = New System.Drawing.Point(4, 22)
        Me.tpGeneral.Name = "tpGeneral"
        Me.tpGeneral.Padding = New System.Windows.Forms.Padding(3)
        Me.tpGeneral.Size = New System.Drawing.Size(484, 281)
        Me.tpGeneral.TabIndex = 0
        Me.tpGeneral.Text = "General"
        Me.tpGeneral.UseVisualStyleBackColor = True
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(108, 124)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(305, 13)
        Me.Label26.TabIndex = 11
        Me.Label26.Text = "% Opacity. Enter a number less than 100 to see through QRule."
        '
        'txtOpacity
        '
        Me.txtOpacity.Location = New System.Drawing.Point(60, 121)
        Me.txtOpacity.Name = "txtOpacity"
        Me.txtOpacity.Size = New System.Drawing.Size(45, 20)
        Me.txtOpacity.TabIndex = 10
        '
        'lblNonReg1
        '
        Me.lblNonReg1.AutoSize = True
        Me.lblNonReg1.Location = New System.Drawing.Point(181, 41)
        Me.lblNonReg1.Name = "lblNonReg1"
        Me.lblNonReg1.Size = New System.Drawing.Size(152, 13)
        Me.lblNonReg1.TabIndex = 9
        Me.lblNonReg1.Text = "(available in registered version)"
        '
        'btnDefault
        '
        Me.btnDefault.Location = New System.Drawing.Point(329, 15)
        Me.btnDefault.Name = "btnDefault"
        Me.btnDefault.Size = New System.Drawing.Size(123, 23)
        Me.btnDefault.TabIndex = 8
        Me.btnDefault.Text = "Apply Defaults"
        Me.btnDefault.UseVisualStyleBackColor = True
        '
        'btnOpenSettings
        '
        Me.btnOpenSettings.Location = New System.Drawing.Point(195, 15)
        Me.btnOpenSettings.Name = "btnOpenSettings"
        Me.btnOpenSettings.Size = New System.Drawing.Size(123, 23)
        Me.btnOpenSettings.TabIndex = 7
        Me.btnOpenSettings.Text = "Load Saved Settings"
        Me.btnOpenSettings.UseVisualStyleBackColor = True
        '
        'btnSaveSettings
        '
        Me.btnSaveSettings.Location = New System.Drawing.Point(61, 15)
        Me.btnSaveSettings.Name = "btnSaveSettings"
        Me.btnSaveSettings.Size = New System.Drawing.Size(123, 23)
        Me.btnSaveSettings.TabIndex = 6
        Me.btnSaveSettings.Text = "Save Current Settings"
        Me.btnSaveSettings.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(78, 177)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(376, 45)
        Me.Label7.TabIndex = 5
        Me.Label7.Text = "If checked, QRule will minimize to the Taskbar like any other application. If not" & _
            " checked, QRule will collapse to a small circle in one of the four corners of yo" & _
            "ur screen and remain on top."
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(78, 81)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(376, 36)
        Me.Label6.TabIndex = 4
        Me.Label6.Text = "If this box is checked, the locations, sizes, colors and all current settings wil" & _
            "l be saved when you close QRule."
        '
        'pnlMinLoc
        '
        Me.pnlMinLoc.Controls.Add(Me.Label3)
        Me.pnlMinLoc.Controls.Add(Me.cmbMinLoc)
        Me.pnlMinLoc.Location = New System.Drawing.Point(81, 221)
        Me.pnlMinLoc.Name = "pnlMinLoc"
        Me.pnlMinLoc.Size = New System.Drawing.Size(200, 50)
        Me.pnlMinLoc.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(5, 6)
        Me.Label3.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(126, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Select Minimized location"
        '
        'cmbMinLoc
        '
        Me.cmbMinLoc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMinLoc.FormattingEnabled = True
        Me.cmbMinLoc.Location = New System.Drawing.Point(3, 27)
        Me.cmbMinLoc.Name = "cmbMinLoc"
        Me.cmbMinLoc.Size = New System.Drawing.Size(193, 21)
        Me.cmbMinLoc.TabIndex = 1
        '
        'cboMinToTask
        '
        Me.cboMinToTask.AutoSize = True
        Me.cboMinToTask.Location = New System.Drawing.Point(60, 156)
        Me.cboMinToTask.Name = "cboMinToTask"
        Me.cboMinToTask.Size = New System.Drawing.Size(195, 17)
        Me.cboMinToTask.TabIndex = 2
        Me.cboMinToTask.Text = "Minimize to Taskbar on double click"
        Me.cboMinToTask.UseVisualStyleBackColor = True
        '
        'cboSave
        '
        Me.cboSave.AutoSize = True
        Me.cboSave.Location = New System.Drawing.Point(60, 61)
        Me.cboSave.Name = "cboSave"
        Me.cboSave.Size = New System.Drawing.Size(124, 17)
        Me.cboSave.TabIndex = 1
        Me.cboSave.Text = "Save settings on exit"
        Me.cboSave.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tpGeneral)
        Me.TabControl1.Controls.Add(Me.tpCursors)
        Me.TabControl1.Controls.Add(Me.tpReadout)
        Me.TabControl1.Controls.Add(Me.tpBase)
        Me.TabControl1.Controls.Add(Me.tpHandle)
        Me.TabControl1.Controls.Add(Me.tpRule)
        Me.TabControl1.Location = New System.Drawing.Point(0, 7)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(492, 307)
        Me.TabControl1.TabIndex = 2
        '
        'tpBase
        '
        Me.tpBase.BackColor = System.Drawing.Color.White
        Me.tpBase.Controls.Add(Me.trkCenterSize)
        Me.tpBase.Controls.Add(Me.Label19)
        Me.tpBase.Controls.Add(Me.txtCenterSize)
        Me.tpBase.Controls.Add(Me.trkBaseSize)
        Me.tpBase.Controls.Add(Me.Label20)
        Me.tpBase.Controls.Add(Me.txtBaseSize)
        Me.tpBase.Controls.Add(Me.Label16)
        Me.tpBase.Controls.Add(Me.cmbBaseType)
        Me.tpBase.Controls.Add(Me.Label2)
        Me.tpBase.Controls.Add(Me.Label15)
        Me.tpBase.Controls.Add(Me.pboxBase)
        Me.tpBase.Controls.Add(Me.pbRingColor)
        Me.tpBase.Controls.Add(Me.pbCenterColor)
        Me.tpBase.Location = New System.Drawing.Point(4, 22)
        Me.tpBase.Name = "tpBase"
        Me.tpBase.Size = New System.Drawing.Size(484, 281)
        Me.tpBase.TabIndex = 4
        Me.tpBase.Text = "Base"
        Me.tpBase.UseVisualStyleBackColor = True
        '
        'trkCenterSize
        '
        Me.trkCenterSize.BackColor = System.Drawing.SystemColors.Window
        Me.trkCenterSize.Location = New System.Drawing.Point(208, 210)
        Me.trkCenterSize.Maximum = 100
        Me.trkCenterSize.Minimum = 1
        Me.trkCenterSize.Name = "trkCenterSize"
        Me.trkCenterSize.Size = New System.Drawing.Size(146, 37)
        Me.trkCenterSize.TabIndex = 29
        Me.trkCenterSize.Value = 1
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(114, 214)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(59, 13)
        Me.Label19.TabIndex = 28
        Me.Label19.Text = "Center size"
        '
        'txtCenterSize
        '
        Me.txtCenterSize.Location = New System.Drawing.Point(68, 210)
        Me.txtCenterSize.Name = "txtCenterSize"
        Me.txtCenterSize.ReadOnly = True
        Me.txtCenterSize.Size = New System.Drawing.Size(32, 20)
        Me.txtCenterSize.TabIndex = 27
        '
        'trkBaseSize
        '
        Me.trkBaseSize.BackColor = System.Drawing.SystemColors.Window
        Me.trkBaseSize.Location = New System.Drawing.Point(208, 167)
        Me.trkBaseSize.Maximum = 100
        Me.trkBaseSize.Minimum = 1
        Me.trkBaseSize.Name = "trkBaseSize"
        Me.trkBaseSize.Size = New System.Drawing.Size(146, 37)
        Me.trkBaseSize.TabIndex = 26
        Me.trkBaseSize.Value = 1
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(114, 171)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(52, 13)
        Me.Label20.TabIndex = 25
        Me.Label20.Text = "Base size"
        '
        'txtBaseSize
        '
        Me.txtBaseSize.Location = New System.Drawing.Point(68, 167)
        Me.txtBaseSize.Name = "txtBaseSize"
        Me.txtBaseSize.ReadOnly = True
        Me.txtBaseSize.Size = New System.Drawing.Size(32, 20)
        Me.txtBaseSize.TabIndex = 24
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(60, 124)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(58, 13)
        Me.Label16.TabIndex = 18
        Me.Label16.Text = "Base Type"
        '
        'cmbBaseType
        '
        Me.cmbBaseType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBaseType.FormattingEnabled = True
        Me.cmbBaseType.Location = New System.Drawing.Point(124, 121)
        Me.cmbBaseType.Name = "cmbBaseType"
        Me.cmbBaseType.Size = New System.Drawing.Size(121, 21)
        Me.cmbBaseType.TabIndex = 17
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(239, 64)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(55, 13)
        Me.Label2.TabIndex = 16
        Me.Label2.Text = "Ring color"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(104, 64)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(64, 13)
        Me.Label15.TabIndex = 15
        Me.Label15.Text = "Center color"
        '
        'tpHandle
        '
        Me.tpHandle.BackColor = System.Drawing.Color.White
        Me.tpHandle.Controls.Add(Me.trkHandleSizer)
        Me.tpHandle.Controls.Add(Me.Label18)
        Me.tpHandle.Controls.Add(Me.txtHandleSize)
        Me.tpHandle.Controls.Add(Me.Label21)
        Me.tpHandle.Controls.Add(Me.cmbHandleType)
        Me.tpHandle.Controls.Add(Me.Label23)
        Me.tpHandle.Controls.Add(Me.pboxHandle)
        Me.tpHandle.Controls.Add(Me.pbHandleColor)
        Me.tpHandle.Location = New System.Drawing.Point(4, 22)
        Me.tpHandle.Name = "tpHandle"
        Me.tpHandle.Size = New System.Drawing.Size(484, 281)
        Me.tpHandle.TabIndex = 5
        Me.tpHandle.Text = "Handle"
        Me.tpHandle.UseVisualStyleBackColor = True
        '
        'trkHandleSizer
        '
        Me.trkHandleSizer.BackColor = System.Drawing.SystemColors.Window
        Me.trkHandleSizer.Location = New System.Drawing.Point(196, 191)
        Me.trkHandleSizer.Maximum = 100
        Me.trkHandleSizer.Minimum = 1
        Me.trkHandleSizer.Name = "trkHandleSizer"
        Me.trkHandleSizer.Size = New System.Drawing.Size(146, 37)
        Me.trkHandleSizer.TabIndex = 39
        Me.trkHandleSizer.Value = 1
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(102, 195)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(62, 13)
        Me.Label18.TabIndex = 38
        Me.Label18.Text = "Handle size"
        '
        'txtHandleSize
        '
        Me.txtHandleSize.Location = New System.Drawing.Point(56, 191)
        Me.txtHandleSize.Name = "txtHandleSize"
        Me.txtHandleSize.ReadOnly = True
        Me.txtHandleSize.Size = New System.Drawing.Size(32, 20)
        Me.txtHandleSize.TabIndex = 37
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(43, 133)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(64, 13)
        Me.Label21.TabIndex = 35
        Me.Label21.Text = "Handle type"
        '
        'cmbHandleType
        '
        Me.cmbHandleType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbHandleType.FormattingEnabled = True
        Me.cmbHandleType.Location = New System.Drawing.Point(112, 130)
        Me.cmbHandleType.Name = "cmbHandleType"
        Me.cmbHandleType.Size = New System.Drawing.Size(121, 21)
        Me.cmbHandleType.TabIndex = 34
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(92, 73)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(67, 13)
        Me.Label23.TabIndex = 32
        Me.Label23.Text = "Handle color"
        '
        'tpRule
        '
        Me.tpRule.BackColor = System.Drawing.Color.White
        Me.tpRule.Controls.Add(Me.pnlHashMarks)
        Me.tpRule.Controls.Add(Me.cboShowHash)
        Me.tpRule.Controls.Add(Me.trkRuleSizer)
        Me.tpRule.Controls.Add(Me.Label17)
        Me.tpRule.Controls.Add(Me.txtRuleSize)
        Me.tpRule.Controls.Add(Me.Label22)
        Me.tpRule.Controls.Add(Me.pboxRule)
        Me.tpRule.Controls.Add(Me.pbRuleColor)
        Me.tpRule.Location = New System.Drawing.Point(4, 22)
        Me.tpRule.Name = "tpRule"
        Me.tpRule.Size = New System.Drawing.Size(484, 281)
        Me.tpRule.TabIndex = 6
        Me.tpRule.Text = "Rule"
        Me.tpRule.UseVisualStyleBackColor = True
        '
        'pnlHashMarks
        '
        Me.pnlHashMarks.Controls.Add(Me.lblCurrentScale)
        Me.pnlHashMarks.Controls.Add(Me.Label1)
        Me.pnlHashMarks.Controls.Add(Me.txtMajorFreq)
        Me.pnlHashMarks.Controls.Add(Me.Label24)
        Me.pnlHashMarks.Controls.Add(Me.txtHashFreq)
        Me.pnlHashMarks.Location = New System.Drawing.Point(73, 216)
        Me.pnlHashMarks.Name = "pnlHashMarks"
        Me.pnlHashMarks.Size = New System.Drawing.Size(403, 58)
        Me.pnlHashMarks.TabIndex = 52
        '
        'lblCurrentScale
        '
        Me.lblCurrentScale.AutoSize = True
        Me.lblCurrentScale.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblCurrentScale.Location = New System.Drawing.Point(243, 4)
        Me.lblCurrentScale.Name = "lblCurrentScale"
        Me.lblCurrentScale.Size = New System.Drawing.Size(145, 13)
        Me.lblCurrentScale.TabIndex = 56
        Me.lblCurrentScale.Text = "Current scale: 88 pixels = 1 in"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(55, 33)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(191, 13)
        Me.Label1.TabIndex = 55
        Me.Label1.Text = "number of minor hashes per major hash"
        '
        'txtMajorFreq
        '
        Me.txtMajorFreq.Location = New System.Drawing.Point(8, 30)
        Me.txtMajorFreq.Name = "txtMajorFreq"
        Me.txtMajorFreq.Size = New System.Drawing.Size(41, 20)
        Me.txtMajorFreq.TabIndex = 54
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(55, 7)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(127, 13)
        Me.Label24.TabIndex = 53
        Me.Label24.Text = "number of pixels per hash"
        '
        'txtHashFreq
        '
        Me.txtHashFreq.Location = New System.Drawing.Point(8, 4)
        Me.txtHashFreq.Name = "txtHashFreq"
        Me.txtHashFreq.Size = New System.Drawing.Size(41, 20)
        Me.txtHashFreq.TabIndex = 52
        '
        'cboShowHash
        '
        Me.cboShowHash.AutoSize = True
        Me.cboShowHash.Location = New System.Drawing.Point(57, 193)
        Me.cboShowHash.Name = "cboShowHash"
        Me.cboShowHash.Size = New System.Drawing.Size(150, 17)
        Me.cboShowHash.TabIndex = 46
        Me.cboShowHash.Text = "Show hash marks on Rule"
        Me.cboShowHash.UseVisualStyleBackColor = True
        '
        'trkRuleSizer
        '
        Me.trkRuleSizer.BackColor = System.Drawing.SystemColors.Window
        Me.trkRuleSizer.Location = New System.Drawing.Point(173, 139)
        Me.trkRuleSizer.Maximum = 100
        Me.trkRuleSizer.Minimum = 1
        Me.trkRuleSizer.Name = "trkRuleSizer"
        Me.trkRuleSizer.Size = New System.Drawing.Size(146, 37)
        Me.trkRuleSizer.TabIndex = 45
        Me.trkRuleSizer.Value = 1
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(103, 143)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(50, 13)
        Me.Label17.TabIndex = 44
        Me.Label17.Text = "Rule size"
        '
        'txtRuleSize
        '
        Me.txtRuleSize.Location = New System.Drawing.Point(57, 139)
        Me.txtRuleSize.Name = "txtRuleSize"
        Me.txtRuleSize.ReadOnly = True
        Me.txtRuleSize.Size = New System.Drawing.Size(32, 20)
        Me.txtRuleSize.TabIndex = 43
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(88, 63)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(55, 13)
        Me.Label22.TabIndex = 41
        Me.Label22.Text = "Rule color"
        '
        'pbReadForeColor
        '
        Me.pbReadForeColor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pbReadForeColor.Location = New System.Drawing.Point(181, 118)
        Me.pbReadForeColor.Name = "pbReadForeColor"
        Me.pbReadForeColor.Size = New System.Drawing.Size(25, 25)
        Me.pbReadForeColor.TabIndex = 10
        Me.pbReadForeColor.TabStop = False
        '
        'pbReadBackColor
        '
        Me.pbReadBackColor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pbReadBackColor.Location = New System.Drawing.Point(41, 118)
        Me.pbReadBackColor.Name = "pbReadBackColor"
        Me.pbReadBackColor.Size = New System.Drawing.Size(25, 25)
        Me.pbReadBackColor.TabIndex = 9
        Me.pbReadBackColor.TabStop = False
        '
        'pboxReadout
        '
        Me.pboxReadout.BackColor = System.Drawing.Color.Transparent
        Me.pboxReadout.Location = New System.Drawing.Point(330, 35)
        Me.pboxReadout.Name = "pboxReadout"
        Me.pboxReadout.Size = New System.Drawing.Size(130, 60)
        Me.pboxReadout.TabIndex = 5
        Me.pboxReadout.TabStop = False
        '
        'pboxBase
        '
        Me.pboxBase.BackColor = System.Drawing.SystemColors.Window
        Me.pboxBase.Location = New System.Drawing.Point(318, 22)
        Me.pboxBase.Name = "pboxBase"
        Me.pboxBase.Size = New System.Drawing.Size(130, 132)
        Me.pboxBase.TabIndex = 19
        Me.pboxBase.TabStop = False
        '
        'pbRingColor
        '
        Me.pbRingColor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pbRingColor.Location = New System.Drawing.Point(208, 60)
        Me.pbRingColor.Name = "pbRingColor"
        Me.pbRingColor.Size = New System.Drawing.Size(25, 25)
        Me.pbRingColor.TabIndex = 14
        Me.pbRingColor.TabStop = False
        '
        'pbCenterColor
        '
        Me.pbCenterColor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pbCenterColor.Location = New System.Drawing.Point(73, 60)
        Me.pbCenterColor.Name = "pbCenterColor"
        Me.pbCenterColor.Size = New System.Drawing.Size(25, 25)
        Me.pbCenterColor.TabIndex = 13
        Me.pbCenterColor.TabStop = False
        '
        'pboxHandle
        '
        Me.pboxHandle.BackColor = System.Drawing.SystemColors.Window
        Me.pboxHandle.Location = New System.Drawing.Point(306, 31)
        Me.pboxHandle.Name = "pboxHandle"
        Me.pboxHandle.Size = New System.Drawing.Size(130, 132)
        Me.pboxHandle.TabIndex = 36
        Me.pboxHandle.TabStop = False
        '
        'pbHandleColor
        '
        Me.pbHandleColor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pbHandleColor.Location = New System.Drawing.Point(61, 69)
        Me.pbHandleColor.Name = "pbHandleColor"
        Me.pbHandleColor.Size = New System.Drawing.Size(25, 25)
        Me.pbHandleColor.TabIndex = 30
        Me.pbHandleColor.TabStop = False
        '
        'pboxRule
        '
        Me.pboxRule.BackColor = System.Drawing.SystemColors.Window
        Me.pboxRule.Location = New System.Drawing.Point(207, 12)
        Me.pboxRule.Name = "pboxRule"
        Me.pboxRule.Size = New System.Drawing.Size(224, 116)
        Me.pboxRule.TabIndex = 42
        Me.pboxRule.TabStop = False
        '
        'pbRuleColor
        '
        Me.pbRuleColor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pbRuleColor.Location = New System.Drawing.Point(57, 59)
        Me.pbRuleColor.Name = "pbRuleColor"
        Me.pbRuleColor.Size = New System.Drawing.Size(25, 25)
        Me.pbRuleColor.TabIndex = 40
        Me.pbRuleColor.TabStop = False
        '
        'btnFindOld
        '
        Me.btnFindOld.Location = New System.Drawing.Point(329, 55)
        Me.btnFindOld.Name = "btnFindOld"
        Me.btnFindOld.Size = New System.Drawing.Size(95, 20)
        Me.btnFindOld.TabIndex = 12
        Me.btnFindOld.Text = "find old settings"
        Me.btnFindOld.UseVisualStyleBackColor = True
        '
        'frmOptions
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(492, 350)
        Me.Controls.Add(Me.btnApply)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOkay)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.HelpButton = True
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmOptions"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Options"
        Me.tpReadout.ResumeLayout(False)
        Me.tpReadout.PerformLayout()
        CType(Me.trackReadHeight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.trackReadwidth, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpCursors.ResumeLayout(False)
        Me.tpCursors.PerformLayout()
        Me.tpGeneral.ResumeLayout(False)
        Me.tpGeneral.PerformLayout()
        Me.pnlMinLoc.ResumeLayout(False)
        Me.pnlMinLoc.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.tpBase.ResumeLayout(False)
        Me.tpBase.PerformLayout()
        CType(Me.trkCenterSize, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.trkBaseSize, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpHandle.ResumeLayout(False)
        Me.tpHandle.PerformLayout()
        CType(Me.trkHandleSizer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpRule.ResumeLayout(False)
        Me.tpRule.PerformLayout()
        Me.pnlHashMarks.ResumeLayout(False)
        Me.pnlHashMarks.PerformLayout()
        CType(Me.trkRuleSizer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbReadForeColor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbReadBackColor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pboxReadout, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pboxBase, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbRingColor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbCenterColor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pboxHandle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbHandleColor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pboxRule, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbRuleColor, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnOkay As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnApply As System.Windows.Forms.Button
    Friend WithEvents tpReadout As System.Windows.Forms.TabPage
    Friend WithEvents cboReadBold As System.Windows.Forms.CheckBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents cmbReadFont As System.Windows.Forms.ComboBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents cmbReadBorder As System.Windows.Forms.ComboBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents pbReadForeColor As System.Windows.Forms.PictureBox
    Friend WithEvents pbReadBackColor As System.Windows.Forms.PictureBox
    Friend WithEvents trackReadHeight As System.Windows.Forms.TrackBar
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtReadHeight As System.Windows.Forms.TextBox
    Friend WithEvents pboxReadout As System.Windows.Forms.PictureBox
    Friend WithEvents trackReadwidth As System.Windows.Forms.TrackBar
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtReadWidth As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtSigdigits As System.Windows.Forms.TextBox
    Friend WithEvents tpCursors As System.Windows.Forms.TabPage
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cboFade As System.Windows.Forms.CheckBox
    Friend WithEvents cboCrossEnd As System.Windows.Forms.CheckBox
    Friend WithEvents tpGeneral As System.Windows.Forms.TabPage
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents pnlMinLoc As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmbMinLoc As System.Windows.Forms.ComboBox
    Friend WithEvents cboMinToTask As System.Windows.Forms.CheckBox
    Friend WithEvents cboSave As System.Windows.Forms.CheckBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tpBase As System.Windows.Forms.TabPage
    Friend WithEvents tpHandle As System.Windows.Forms.TabPage
    Friend WithEvents pboxBase As System.Windows.Forms.PictureBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents cmbBaseType As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents pbRingColor As System.Windows.Forms.PictureBox
    Friend WithEvents pbCenterColor As System.Windows.Forms.PictureBox
    Friend WithEvents trkCenterSize As System.Windows.Forms.TrackBar
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents txtCenterSize As System.Windows.Forms.TextBox
    Friend WithEvents trkBaseSize As System.Windows.Forms.TrackBar
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents txtBaseSize As System.Windows.Forms.TextBox
    Friend WithEvents trkHandleSizer As System.Windows.Forms.TrackBar
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents txtHandleSize As System.Windows.Forms.TextBox
    Friend WithEvents pboxHandle As System.Windows.Forms.PictureBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents cmbHandleType As System.Windows.Forms.ComboBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents pbHandleColor As System.Windows.Forms.PictureBox
    Friend WithEvents tpRule As System.Windows.Forms.TabPage
    Friend WithEvents trkRuleSizer As System.Windows.Forms.TrackBar
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents txtRuleSize As System.Windows.Forms.TextBox
    Friend WithEvents pboxRule As System.Windows.Forms.PictureBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents pbRuleColor As System.Windows.Forms.PictureBox
    Friend WithEvents cboShowHash As System.Windows.Forms.CheckBox
    Friend WithEvents cboShowUnits As System.Windows.Forms.CheckBox
    Friend WithEvents btnSaveSettings As System.Windows.Forms.Button
    Friend WithEvents btnOpenSettings As System.Windows.Forms.Button
    Friend WithEvents btnDefault As System.Windows.Forms.Button
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents txtUnits As System.Windows.Forms.TextBox
    Friend WithEvents pnlHashMarks As System.Windows.Forms.Panel
    Friend WithEvents lblCurrentScale As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtMajorFreq As System.Windows.Forms.TextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents txtHashFreq As System.Windows.Forms.TextBox
    Friend WithEvents cboCompass As System.Windows.Forms.CheckBox
    Friend WithEvents lblNonReg1 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents txtOpacity As System.Windows.Forms.TextBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents cmbReadType As System.Windows.Forms.ComboBox
    Friend WithEvents btnFindOld As System.Windows.Forms.Button
End Class

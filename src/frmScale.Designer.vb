<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmScale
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
        Me.sldOrigin = New qRule2.Slider
        Me.sldEnd = New qRule2.Slider
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblPixels = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtEquals = New System.Windows.Forms.TextBox
        Me.txtUnits = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.pbOriginColor = New System.Windows.Forms.PictureBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.pbEndColor = New System.Windows.Forms.PictureBox
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.lblCurrent = New System.Windows.Forms.Label
        CType(Me.pbOriginColor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbEndColor, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'sldOrigin
        '
        Me.sldOrigin.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.sldOrigin.Location = New System.Drawing.Point(0, 0)
        Me.sldOrigin.Name = "sldOrigin"
        Me.sldOrigin.Size = New System.Drawing.Size(360, 18)
        Me.sldOrigin.TabIndex = 0
        '
        'sldEnd
        '
        Me.sldEnd.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.sldEnd.Location = New System.Drawing.Point(0, 20)
        Me.sldEnd.Name = "sldEnd"
        Me.sldEnd.Size = New System.Drawing.Size(360, 18)
        Me.sldEnd.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 49)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(40, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Pixels:"
        '
        'lblPixels
        '
        Me.lblPixels.Location = New System.Drawing.Point(50, 49)
        Me.lblPixels.Name = "lblPixels"
        Me.lblPixels.Size = New System.Drawing.Size(50, 13)
        Me.lblPixels.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(104, 49)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(15, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "="
        '
        'txtEquals
        '
        Me.txtEquals.Location = New System.Drawing.Point(122, 46)
        Me.txtEquals.Name = "txtEquals"
        Me.txtEquals.Size = New System.Drawing.Size(60, 20)
        Me.txtEquals.TabIndex = 5
        '
        'txtUnits
        '
        Me.txtUnits.Location = New System.Drawing.Point(188, 46)
        Me.txtUnits.Name = "txtUnits"
        Me.txtUnits.Size = New System.Drawing.Size(60, 20)
        Me.txtUnits.TabIndex = 6
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 77)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(40, 13)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "Origin"
        '
        'pbOriginColor
        '
        Me.pbOriginColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbOriginColor.Location = New System.Drawing.Point(50, 74)
        Me.pbOriginColor.Name = "pbOriginColor"
        Me.pbOriginColor.Size = New System.Drawing.Size(20, 20)
        Me.pbOriginColor.TabIndex = 8
        Me.pbOriginColor.TabStop = False
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(84, 77)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(30, 13)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "End"
        '
        'pbEndColor
        '
        Me.pbEndColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbEndColor.Location = New System.Drawing.Point(116, 74)
        Me.pbEndColor.Name = "pbEndColor"
        Me.pbEndColor.Size = New System.Drawing.Size(20, 20)
        Me.pbEndColor.TabIndex = 10
        Me.pbEndColor.TabStop = False
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(196, 72)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 11
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(277, 72)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 12
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'lblCurrent
        '
        Me.lblCurrent.Location = New System.Drawing.Point(8, 104)
        Me.lblCurrent.Name = "lblCurrent"
        Me.lblCurrent.Size = New System.Drawing.Size(344, 13)
        Me.lblCurrent.TabIndex = 13
        '
        'frmScale
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(360, 124)
        Me.Controls.Add(Me.lblCurrent)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.pbEndColor)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.pbOriginColor)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtUnits)
        Me.Controls.Add(Me.txtEquals)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblPixels)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.sldEnd)
        Me.Controls.Add(Me.sldOrigin)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Name = "frmScale"
        Me.Opacity = 0.85
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Scale"
        Me.TopMost = True
        CType(Me.pbOriginColor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbEndColor, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents sldOrigin As qRule2.Slider
    Friend WithEvents sldEnd As qRule2.Slider
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblPixels As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtEquals As System.Windows.Forms.TextBox
    Friend WithEvents txtUnits As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents pbOriginColor As System.Windows.Forms.PictureBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents pbEndColor As System.Windows.Forms.PictureBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents lblCurrent As System.Windows.Forms.Label
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmControl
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
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtLength = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtAngle = New System.Windows.Forms.TextBox
        Me.chkLockLength = New System.Windows.Forms.CheckBox
        Me.chkLockAngle = New System.Windows.Forms.CheckBox
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 11)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(76, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Length (px):"
        '
        'txtLength
        '
        Me.txtLength.Location = New System.Drawing.Point(90, 8)
        Me.txtLength.Name = "txtLength"
        Me.txtLength.Size = New System.Drawing.Size(70, 20)
        Me.txtLength.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 37)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(76, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Angle (deg):"
        '
        'txtAngle
        '
        Me.txtAngle.Location = New System.Drawing.Point(90, 34)
        Me.txtAngle.Name = "txtAngle"
        Me.txtAngle.Size = New System.Drawing.Size(70, 20)
        Me.txtAngle.TabIndex = 3
        '
        'chkLockLength
        '
        Me.chkLockLength.Location = New System.Drawing.Point(8, 60)
        Me.chkLockLength.Name = "chkLockLength"
        Me.chkLockLength.Size = New System.Drawing.Size(80, 20)
        Me.chkLockLength.TabIndex = 4
        Me.chkLockLength.Text = "Lock length"
        Me.chkLockLength.UseVisualStyleBackColor = True
        '
        'chkLockAngle
        '
        Me.chkLockAngle.Location = New System.Drawing.Point(90, 60)
        Me.chkLockAngle.Name = "chkLockAngle"
        Me.chkLockAngle.Size = New System.Drawing.Size(80, 20)
        Me.chkLockAngle.TabIndex = 5
        Me.chkLockAngle.Text = "Lock angle"
        Me.chkLockAngle.UseVisualStyleBackColor = True
        '
        'frmControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(172, 86)
        Me.Controls.Add(Me.chkLockAngle)
        Me.Controls.Add(Me.chkLockLength)
        Me.Controls.Add(Me.txtAngle)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtLength)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmControl"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Controller"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtLength As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtAngle As System.Windows.Forms.TextBox
    Friend WithEvents chkLockLength As System.Windows.Forms.CheckBox
    Friend WithEvents chkLockAngle As System.Windows.Forms.CheckBox
End Class

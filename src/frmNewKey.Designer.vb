<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNewKey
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
        Me.btnNewKey = New System.Windows.Forms.Button
        Me.btnContinue = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(13, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(267, 46)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Your current Registration Key is not valid for this version of QRule. Please click" & _
            " the button below to request a new Key."
        '
        'btnNewKey
        '
        Me.btnNewKey.Location = New System.Drawing.Point(16, 68)
        Me.btnNewKey.Name = "btnNewKey"
        Me.btnNewKey.Size = New System.Drawing.Size(129, 23)
        Me.btnNewKey.TabIndex = 1
        Me.btnNewKey.Text = "Request New Key"
        Me.btnNewKey.UseVisualStyleBackColor = True
        '
        'btnContinue
        '
        Me.btnContinue.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnContinue.Location = New System.Drawing.Point(151, 68)
        Me.btnContinue.Name = "btnContinue"
        Me.btnContinue.Size = New System.Drawing.Size(129, 23)
        Me.btnContinue.TabIndex = 2
        Me.btnContinue.Text = "Continue Un-registered"
        Me.btnContinue.UseVisualStyleBackColor = True
        '
        'frmNewKey
        '
        Me.AcceptButton = Me.btnNewKey
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnContinue
        Me.ClientSize = New System.Drawing.Size(292, 99)
        Me.Controls.Add(Me.btnContinue)
        Me.Controls.Add(Me.btnNewKey)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmNewKey"
        Me.ShowIcon = False
        Me.Text = "Need New Key"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnNewKey As System.Windows.Forms.Button
    Friend WithEvents btnContinue As System.Windows.Forms.Button
End Class

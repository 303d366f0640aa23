''' <summary>
''' Fills the About dialog when it loads, showing the application version and either the registered
''' name or a trial notice placed ahead of the standing warranty text. The link opens a web page,
''' and the register button opens the registration dialog, which updates the label and hides the
''' button once registration succeeds.
''' </summary>
Public NotInheritable Class frmAbout

    Private Sub frmAbout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblVersion.Text = String.Format("Version {0}", My.Application.Info.Version.ToString())
        If QReg.Registered = True Then
            lblRegistered.Text = "Registered to " & QReg.Name
            btnReg.Visible = False
        Else
            ' The trial notice ends in two line breaks so that the warranty text appended next
            ' starts after a blank line; registered users see only the warranty text.
            Me.txtDisclaim.Text = "This software is provided free for a 30 day evaluation period. Please click the link above to purchase QRule and enable some key features not available in the trial version." & vbCrLf & vbCrLf
        End If
        txtDisclaim.Text &= "No warranty is expressed or implied. This software is provided as-is. The author shall not be held accountable for any damages that should arise from the use of this software."
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        ' The running version number is appended as a query value, so the opened page receives the
        ' installed build.
        System.Diagnostics.Process.Start("http://www.vendor-site.example/qrule.php?bld=" & My.Application.Info.Version.ToString())
    End Sub

    Private Sub btnReg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReg.Click
        ' Only an OK result counts as a successful registration; any other result leaves the
        ' dialog unchanged.
        If frmReg.ShowDialog() = Windows.Forms.DialogResult.OK Then
            btnReg.Visible = False
            lblRegistered.Text = "Registered to " & QReg.Name
        End If
    End Sub
End Class

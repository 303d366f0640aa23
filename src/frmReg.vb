''' <summary>
''' Takes the user's name and key; only QReg decides whether they register.
''' </summary>
Public Class frmReg

    Private Sub frmReg_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblMessage.Text = ""
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' An empty name or key is refused like a wrong one, and the dialog stays open.
        If txtName.Text.Trim.Length > 0 AndAlso txtKey.Text.Trim.Length > 0 AndAlso _
           QReg.RegisterQrule(txtName.Text.Trim, txtKey.Text.Trim) Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
        Else
            lblMessage.Text = "The key is not valid for this name."
        End If
    End Sub
End Class

''' <summary>
''' Dialog whose two buttons close it with a result: Continue returns Cancel, while New Key first
''' opens a web page carrying the build version and QReg.OldKey, then returns OK.
''' </summary>
Public Class frmNewKey

    Private Sub btnContinue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnContinue.Click
        ' Continue deliberately reports Cancel, so callers treat only OK as a new-key request.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub btnNewKey_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNewKey.Click
        ' The version and key are concatenated into the query string without encoding.
        Process.Start("http://www.jalratec.net/qrule_newkey.php?bld=" & My.Application.Info.Version.ToString & _
                      "&okey=" & QReg.OldKey)
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub
End Class

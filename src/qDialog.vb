''' <summary>
''' Asks for one number, showing the current value; it opens at the Location it is given.
''' </summary>
Public Class qDialog

    Public Sub New(ByVal sPrompt As String, ByVal sValue As String, ByVal sTitle As String)
        InitializeComponent()
        lblPrompt.Text = sPrompt
        txtInput.Text = sValue
        Me.Text = sTitle
    End Sub

    Public ReadOnly Property InputValue() As String
        Get
            Return txtInput.Text
        End Get
    End Property

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Callers turn the entry into a size with CInt, so only a number above zero closes.
        If IsNumeric(txtInput.Text) AndAlso CDbl(txtInput.Text) > 0 Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
        Else
            txtInput.SelectAll()
            txtInput.Focus()
        End If
    End Sub
End Class

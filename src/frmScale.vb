''' <summary>
''' Laid over something of known length: the origin and end sliders go to its two ends, and the
''' user says how many units that distance is.
''' </summary>
Public Class frmScale
    Private _origincolor As Color
    Private _endcolor As Color

    Public Property OriginColor() As Color
        Get
            Return _origincolor
        End Get
        Set(ByVal value As Color)
            _origincolor = value
            pbOriginColor.BackColor = value
            Invalidate()
        End Set
    End Property

    Public Property ScaleEndColor() As Color
        Get
            Return _endcolor
        End Get
        Set(ByVal value As Color)
            _endcolor = value
            pbEndColor.BackColor = value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' The distance between the two sliders' tips; setting it moves the end slider.
    ''' </summary>
    Public Property PixelVal() As Integer
        Get
            Return Math.Abs(sldEnd.PixelOffset - sldOrigin.PixelOffset)
        End Get
        Set(ByVal value As Integer)
            sldEnd.PixelOffset = sldOrigin.PixelOffset + value
            ShowPixels()
        End Set
    End Property

    Public Property EqualsVal() As Single
        Get
            Return CSng(txtEquals.Text)
        End Get
        Set(ByVal value As Single)
            txtEquals.Text = CStr(value)
        End Set
    End Property

    Public Property ScaleUnits() As String
        Get
            Return txtUnits.Text
        End Get
        Set(ByVal value As String)
            txtUnits.Text = value
        End Set
    End Property

    Private Sub ShowPixels()
        lblPixels.Text = CStr(PixelVal)
        Invalidate()
    End Sub

    Private Sub Slider_ThumbMoved() Handles sldOrigin.ThumbMoved, sldEnd.ThumbMoved
        ShowPixels()
    End Sub

    Private Sub frmScale_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        ' The marks run down from each slider's tip.
        Using markpen As New Pen(_origincolor)
            e.Graphics.DrawLine(markpen, sldOrigin.PixelOffset, sldOrigin.Top, sldOrigin.PixelOffset, ClientSize.Height)
            markpen.Color = _endcolor
            e.Graphics.DrawLine(markpen, sldEnd.PixelOffset, sldEnd.Top, sldEnd.PixelOffset, ClientSize.Height)
        End Using
    End Sub

    Private Sub pbOriginColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOriginColor.Click
        OriginColor = New QColor(OriginColor, True).Color
    End Sub

    Private Sub pbEndColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbEndColor.Click
        ScaleEndColor = New QColor(ScaleEndColor, True).Color
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Both counts must be numbers above zero, or the scale would divide by or come to nothing.
        If PixelVal > 0 AndAlso IsNumeric(txtEquals.Text) AndAlso CDbl(txtEquals.Text) > 0 Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
        Else
            txtEquals.SelectAll()
            txtEquals.Focus()
        End If
    End Sub
End Class

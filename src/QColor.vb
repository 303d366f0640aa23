' Wraps a color with an optional name. When built in choose mode, it lets the user pick a new
' color each time the color is read.
Option Strict On

Public Class QColor

  Private Sub New()
    _choose = True
  End Sub

  Public Sub New(ByVal color As Color, Optional ByVal bChoose As Boolean = False)
    _color = color
    _choose = bChoose
  End Sub

  Public Sub New(ByVal color As Color, ByVal sName As String)
    _color = color
    _name = sName
  End Sub

  Private _choose As Boolean = False
  Private _color As Color = Color.Black
  Private _name As String = ""

  Public ReadOnly Property Color() As Color
    Get
      ' In choose mode each read opens the dialog seeded with the stored color and the shared
      ' custom colors. The custom colors are written back even when the dialog is cancelled.
      If _choose Then
        Using ColorDialog As New System.Windows.Forms.ColorDialog
          ColorDialog.Color = _color
          ColorDialog.FullOpen = True
          ColorDialog.CustomColors = UColors.UserQColors
          If ColorDialog.ShowDialog() = DialogResult.OK Then
            _color = ColorDialog.Color
          End If
          UColors.UserQColors = ColorDialog.CustomColors
        End Using
      End If

      Return _color
    End Get
  End Property

  Public ReadOnly Property Name() As String
    Get
      Return _name
    End Get
  End Property

End Class

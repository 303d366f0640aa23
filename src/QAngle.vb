' Converts a point's position relative to a base point into a bearing in radians, measured
' clockwise from straight up on screen, where Y grows downward. The constructor fixes the value
' once and the properties only re-express it.
Option Strict On

Public Class QAngle
  Private _rawangle As Double

  Public Sub New(ByVal pBase As Point, ByVal pLoc As Point)
    Dim a As Double
    Dim oppo As Double
    Dim adj As Double

    ' Example: a point 10 right and 10 up gives atan(10/10) + 0 = π/4, and a point straight right
    ' gives atan(0/10) + π/2.
    If pLoc.X > pBase.X Then 'quad 1 or 2
      If pLoc.Y < pBase.Y Then 'quad 1
        adj = pLoc.X - pBase.X
        oppo = pBase.Y - pLoc.Y
        a = 0
      Else                      'quad 2
        oppo = pLoc.X - pBase.X
        adj = pLoc.Y - pBase.Y
        a = Math.PI / 2
      End If
    Else
      If pLoc.Y > pBase.Y Then 'quad 3
        adj = pBase.X - pLoc.X
        oppo = pLoc.Y - pBase.Y
        a = Math.PI
      Else                      'quad 4
        oppo = pBase.X - pLoc.X
        adj = pBase.Y - pLoc.Y
        a = Math.PI * 3 / 2
      End If
    End If
    _rawangle = Math.Atan(adj / oppo) + a
    Return
  End Sub

  Public ReadOnly Property Angle() As Double
    Get
      Return _rawangle
    End Get
  End Property

  Public ReadOnly Property ToDegrees() As Double
    Get
      Return _rawangle * 180 / Math.PI
    End Get
  End Property

  Public ReadOnly Property ToPlusMinus() As Double
    Get
      Dim dReturn As Double = ToDegrees
      Dim d As Double = _rawangle

      ' Re-measures the bearing from the rightward horizontal, giving -180 to 180: 300 degrees
      ' takes the last branch, -(180 - 30) = -150.
      If d < Math.PI / 2 Then '1 or 2
        dReturn = -(90 - dReturn)
      ElseIf d < Math.PI * 3 / 2 Then '3 or 4
        dReturn = dReturn - 90
      Else
        dReturn = -(180 - (dReturn - 270))
      End If
      Return dReturn
    End Get
  End Property
End Class

' Builds GraphicsPath shapes within a rectangle: an ellipse, a crosshair made of four quarter
' pies, and the left half of a rectangle.
Option Strict On

Imports System.Drawing.Drawing2D

Public Class QPath

  Public Shared Function MakeElipse(ByVal rect As Rectangle) As GraphicsPath
    Dim myPath As New GraphicsPath
    myPath.AddEllipse(rect)
    Return myPath
  End Function

  Public Shared Function MakeCrosshairs(ByVal rect As Rectangle, ByVal inset As Integer) As GraphicsPath
    Dim myPath As New GraphicsPath
    Dim myRect As Rectangle

    myRect = rect

    myRect.X += inset
    myRect.Y += inset
    myRect.Width -= (inset * 2)
    myRect.Height -= (inset * 2)

    ' Each quarter pie is nudged one pixel toward its own side, with left halves moved left and
    ' top halves moved up. This leaves one-pixel gaps along both center lines.
    myRect.X -= 1
    myRect.Y -= 1
    myPath.AddPie(myRect, 180, 90)
    myRect.X += 1
    myPath.AddPie(myRect, -90, 90)
    myRect.Y += 1
    myPath.AddPie(myRect, 0, 90)
    myRect.X -= 1
    myPath.AddPie(myRect, 90, 90)

    Return myPath
  End Function

  Public Shared Function MakeHalfSquare(ByVal rect As Rectangle) As GraphicsPath
    Dim myPath As New GraphicsPath
    Dim myRect As Rectangle

    myRect = rect
    ' Width 9 gives 4.5 + 1 = 5.5, which CInt rounds to 6.
    myRect.Width = CInt(myRect.Width / 2 + 1)
    myPath.AddRectangle(myRect)

    Return myPath
  End Function
End Class

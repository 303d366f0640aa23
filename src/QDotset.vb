' Bundles an end dot, a setter choice and a single-precision value. All three are fixed at
' construction and exposed read-only, and nothing in the class changes them afterward.
Option Strict On
Public Class QDotset
  Private _dot As EndDot
  Private _value As Single
  Private _setter As DotSetters

  Public Sub New(ByVal dot As EndDot, ByVal setter As DotSetters, ByVal value As Single)
    _dot = dot
    _value = value
    _setter = setter
  End Sub

  Public ReadOnly Property Dot() As EndDot
    Get
      Return _dot
    End Get
  End Property

  Public ReadOnly Property Value() As Single
    Get
      Return _value
    End Get
  End Property


  Public ReadOnly Property Setter() As DotSetters
    Get
      Return _setter
    End Get
  End Property

End Class

' Supplies a small fixed palette of named colors, and uses reflection to return the same palette
' as a list of named QColor entries.
Option Strict On

Public Class QColors
  Public Shared ReadOnly Property Red() As Color
    Get
      Return System.Drawing.ColorTranslator.FromHtml("#cc0000")
    End Get
  End Property

  Public Shared ReadOnly Property Black() As Color
    Get
      Return System.Drawing.ColorTranslator.FromHtml("#000000")
    End Get
  End Property

  Public Shared ReadOnly Property White() As Color
    Get
      Return System.Drawing.ColorTranslator.FromHtml("#ffffff")
    End Get
  End Property

  Public Shared ReadOnly Property Grey() As Color
    Get
      Return System.Drawing.ColorTranslator.FromHtml("#b0b0b0")
    End Get
  End Property

  Public Shared ReadOnly Property Pink() As Color
    Get
      Return System.Drawing.ColorTranslator.FromHtml("#ff00ff")
    End Get
  End Property

  Public Shared ReadOnly Property Green() As Color
    Get
      Return System.Drawing.ColorTranslator.FromHtml("#00ff00")
    End Get
  End Property

  Public Shared Function StandardColors() As Microsoft.VisualBasic.Collection
    Dim colorNew As New Microsoft.VisualBasic.Collection
    Dim oProp As System.Reflection.PropertyInfo
    Dim oProps() As System.Reflection.PropertyInfo
    Dim i As Integer

    oProps = GetType(QColors).GetProperties

    ' Each public property is read with GetValue, which ignores the target argument for a shared
    ' property. The result is cast to Color, so any public property added to this class must
    ' return a Color or the cast fails. Entry names are the property names, in the order
    ' GetProperties returns them.
    For i = 0 To oProps.Length - 1
      oProp = oProps(i)
      colorNew.Add(New QColor(CType(oProp.GetValue(oProp.ReflectedType, Nothing), System.Drawing.Color), oProp.Name))
    Next
    Return colorNew
  End Function

End Class

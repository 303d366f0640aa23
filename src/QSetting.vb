' Holds one named setting value that can be serialized. The one-argument constructor loads the
' current value from the application settings, and the two-argument one takes a given value.
Option Strict On
<Serializable()> _
Public Class QSetting
  Private _keyname As String
  Private _value As Object

  Public Sub New(ByVal sName As String)
    _keyname = sName
    _value = My.Settings.Item(sName)
  End Sub

  Public Sub New(ByVal sName As String, ByVal oValue As Object)
    _keyname = sName
    _value = oValue
  End Sub

  Public ReadOnly Property KeyName() As String
    Get
      Return _keyname
    End Get
  End Property

  Public Property KeyValue() As Object
    Get
      Return _value
    End Get
    Set(ByVal value As Object)
      _value = value
    End Set
  End Property
End Class

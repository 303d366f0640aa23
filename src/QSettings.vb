' Keeps a fixed list of named settings loaded from the application settings. Entries are looked up
' by name, written back in PushBack and duplicated by GetCopy. The public constructor defines
' which names exist, and QConfig's properties depend on each one being present.
Option Strict On

Imports System.ComponentModel

<Serializable()> _
  Public Class QSettings
  Inherits CollectionBase

  Default Public ReadOnly Property Setting(ByVal sName As String) As QSetting
    Get
      Try
        ' An unknown name makes IndexOf return -1, so List(-1) throws. The error is shown along
        ' with the name, and Nothing is returned.
        Return CType(List(IndexOf(sName)), QSetting)
      Catch ex As Exception
        MsgBox(ex.Message & " sName = " & sName)
        Return Nothing
      End Try
    End Get
  End Property

  Public Sub New()
    MyBase.New()
    Add("DotColor")
    Add("DotPoint")
    Add("DotSize")
    Add("DotPointSize")
    Add("DotStyle")
    Add("BasePoint")
    Add("ReadoutLoc")
    Add("ShowReadout")
    Add("BaseDotSize")
    Add("BaseDotColor")
    Add("BaseDotType")
    Add("BasePointColor")
    Add("BasePointSize")
    Add("ReadoutType")
    Add("ReadoutPrecision")
    Add("Opacity")
    Add("CompassAngle")
    Add("ReadoutWidth")
    Add("ReadoutHeight")
    Add("ReadoutOutline")
    Add("ReadoutBackColor")
    Add("ReadoutForeColor")
    Add("ReadoutFontsize")
    Add("ReadoutBold")
    Add("LineColor")
    Add("LineWidth")
    Add("MinimizePoint")
    Add("MinToTaskbar")
    Add("SaveOnExit")
    Add("ScaleUnits")
    Add("ShowUnits")
    Add("ScaleDividend")
    Add("ScalePixels")
    Add("CrossMoveEnd")
    Add("FadeOnMove")
    Add("ShowHash")
    Add("HashOffset")
    Add("HashMajor")
  End Sub

  ''' <summary>
  ''' Builds an empty list, with the flag serving only to select this overload, so GetCopy can
  ''' refill it without reading the application settings.
  ''' </summary>
  Private Sub New(ByVal Uninitialized As Boolean)
    MyBase.New()
  End Sub

  Public Sub PushBack()
    Dim settingThis As QSetting
    Dim ex As Exception
    For Each settingThis In List
      ' A failure for one key is only printed to the debug output, so the remaining keys are still
      ' written.
      Try
        My.Settings.Item(settingThis.KeyName) = settingThis.KeyValue
      Catch ex
        Debug.Print(ex.Message & " name: " & settingThis.KeyName)
      End Try
    Next
  End Sub

  Public Sub Add(ByVal sName As String)
    Dim settingNew As New QSetting(sName)
    List.Add(settingNew)
  End Sub

  Public Sub Add(ByVal sName As String, ByVal oValue As Object)
    Dim settingNew As New QSetting(sName, oValue)
    List.Add(settingNew)
  End Sub

  Private Function IndexOf(ByVal sName As String) As Integer
    Dim settingThis As QSetting
    Dim i As Integer = 0

    ' A linear scan that returns the first match, so a duplicate name added later is never
    ' reached.
    For Each settingThis In List
      If settingThis.KeyName = sName Then
        Return i
      End If
      i += 1
    Next
    Return -1
  End Function

  Public Function GetCopy() As QSettings
    Dim setReturn As New QSettings(True)
    Dim setting As QSetting

    For Each setting In List
      setReturn.Add(setting.KeyName, setting.KeyValue)
    Next
    Return setReturn
  End Function

End Class

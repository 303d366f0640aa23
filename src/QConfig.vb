' Holds the current program settings as a QSettings collection and exposes each entry as a typed
' property, converting from the stored Object on each read. Whole collections move between memory
' and a file through BinaryFormatter under a binder that restricts types. They move between memory
' and the application settings through Save and Reset. GetCopy hands out a separate duplicate,
' while the RestoreConfigs overload that takes a collection adopts it directly. Every property
' reads its entry by a name that must match one added by the QSettings constructor.
Option Strict On

Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary

Public Class QConfig
  Private _settings As New QSettings

  ''' <summary>
  ''' Limits the types that deserialization may create. It allows anything from the assembly that
  ''' defines QSettings, plus ArrayList (which backs CollectionBase's inner list), Color, Point,
  ''' String and primitive types. A name that resolves to any other type throws
  ''' SerializationException, which RestoreConfigs catches and reports.
  ''' </summary>
  Private Class QSettingsBinder
    Inherits System.Runtime.Serialization.SerializationBinder

    Public Overrides Function BindToType(ByVal assemblyName As String, ByVal typeName As String) As Type
      ' Type.GetType returns Nothing when the combined name can't be found, so that case also
      ' falls through to the throw below.
      Dim typeFound As Type = Type.GetType(typeName & ", " & assemblyName)
      If typeFound IsNot Nothing Then
        If typeFound.Assembly Is GetType(QSettings).Assembly Then Return typeFound
        If typeFound Is GetType(ArrayList) OrElse typeFound Is GetType(Color) OrElse typeFound Is GetType(Point) _
          OrElse typeFound Is GetType(String) OrElse typeFound.IsPrimitive Then Return typeFound
      End If
      Throw New System.Runtime.Serialization.SerializationException("Type not allowed in settings file: " & typeName)
    End Function
  End Class

  ''' <summary>
  ''' Returns a new QSettings with a new entry per key, so assigning values in the copy leaves this
  ''' configuration's entries unchanged.
  ''' </summary>
  Public Function GetCopy() As QSettings
    Return _settings.GetCopy()
  End Function

  ''' <summary>
  ''' Writes the whole current collection to a file the user picks, and FileMode.Create replaces any
  ''' existing file. Serialization errors are shown in a message box, and the stream is still closed
  ''' afterward. Values go to the file as they are held here, without passing through Save first.
  ''' </summary>
  Public Sub SaveConfigs()
    Dim file As FileStream
    Dim dialog As New SaveFileDialog

    dialog.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
    dialog.Filter = "QRule settings files (*.qfg)|*.qfg|All files|*.*"
    dialog.FilterIndex = 0
    dialog.DefaultExt = ".qfg"
    dialog.Title = "Save current QRule configuration..."

    If dialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
      file = New FileStream(dialog.FileName, FileMode.Create)
      Dim binary As BinaryFormatter = New BinaryFormatter
      Try
        binary.Serialize(file, _settings)
      Catch ex As Exception
        MsgBox(ex.Message)
      End Try
      file.Close()
    End If
  End Sub

  ''' <summary>
  ''' Returns True only when the user picks a file and it deserializes to a QSettings. Cancelling,
  ''' or any failure to deserialize or cast, returns False. The assignment runs only after
  ''' Deserialize and the cast both succeed, so a failed load leaves the current settings in place.
  ''' </summary>
  Public Function RestoreConfigs() As Boolean
    Dim file As FileStream
    Dim dialog As New OpenFileDialog

    dialog.Filter = "QRule settings files (*.qfg)|*.qfg|All files|*.*"
    dialog.FilterIndex = 0
    dialog.DefaultExt = ".qfg"
    dialog.Title = "Load saved QRule configuration..."

    If dialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
      file = New FileStream(dialog.FileName, FileMode.Open)
      Dim binary As BinaryFormatter = New BinaryFormatter
      ' The binder must be attached before Deserialize runs, because it decides every type the
      ' stream may create.
      binary.Binder = New QSettingsBinder
      Try
        _settings = CType(binary.Deserialize(file), QSettings)
      Catch ex As Exception
        MsgBox(ex.Message)
        file.Close()
        Return False
      End Try
      file.Close()
      Return True
    Else
      Return False
    End If
  End Function

  ''' <summary>
  ''' Adopts the given collection itself without copying it, so later property sets here also change
  ''' the caller's object. Pass the result of GetCopy to keep the two apart.
  ''' </summary>
  Public Sub RestoreConfigs(ByVal colConfigs As QSettings)
    _settings = colConfigs
  End Sub

  Public Sub Reset()
    ' My.Settings is reset first because the QSettings constructor reads each value from it, so
    ' the new collection starts from the default values.
    My.Settings.Reset()
    _settings = New QSettings
  End Sub

  Public Sub Save()
    ' Copies every entry into My.Settings before persisting. Without this step, changes made
    ' through these properties would not reach My.Settings.
    _settings.PushBack()
    My.Settings.Save()
  End Sub

  ''' <summary>
  ''' Reads the key "DotColor". Color and Point entries may hold Nothing, and the getter then
  ''' returns Nothing, which for these structures is the default value, such as Color.Empty or
  ''' Point(0, 0).
  ''' </summary>
  Public Property EndDotColor() As Color
    Get
      Dim oKey As Object = _settings.Setting("DotColor").KeyValue
      If oKey Is Nothing Then Return Nothing
      Return CType(oKey, Color)
    End Get
    Set(ByVal value As Color)
      ' Setters replace the entry's value with the boxed argument, with no range check, so any
      ' value the type allows is stored.
      _settings.Setting("DotColor").KeyValue = value
    End Set
  End Property

  Public Property DotLocation() As Point
    Get
      Dim oKey As Object = _settings.Setting("DotPoint").KeyValue
      If oKey Is Nothing Then Return Nothing
      Return CType(oKey, Point)
    End Get
    Set(ByVal value As Point)
      _settings.Setting("DotPoint").KeyValue = value
    End Set
  End Property

  Public Property DotSize() As Integer
    Get
      ' CInt turns a missing value into 0 and rounds a fractional stored value to even, so 2.5
      ' becomes 2.
      Return CInt(_settings.Setting("DotSize").KeyValue)
    End Get
    Set(ByVal value As Integer)
      _settings.Setting("DotSize").KeyValue = value
    End Set
  End Property

  Public Property DotPointSize() As Integer
    Get
      Return CInt(_settings.Setting("DotPointSize").KeyValue)
    End Get
    Set(ByVal value As Integer)
      _settings.Setting("DotPointSize").KeyValue = value
    End Set
  End Property

  Public Property DotStyle() As EndDotTypes
    Get
      ' Enums are stored as Integer through CInt and converted back with CType, so a loaded file
      ' must carry a numeric value for this key.
      Return CType(_settings.Setting("DotStyle").KeyValue, EndDotTypes)
    End Get
    Set(ByVal value As EndDotTypes)
      _settings.Setting("DotStyle").KeyValue = CInt(value)
    End Set
  End Property

  Public Property BaseLocation() As Point
    Get
      Dim oKey As Object = _settings.Setting("BasePoint").KeyValue
      If oKey Is Nothing Then Return Nothing
      Return CType(oKey, Point)
    End Get
    Set(ByVal value As Point)
      _settings.Setting("BasePoint").KeyValue = value
    End Set
  End Property

  Public Property ReadoutLoc() As ReadoutLocs
    Get
      Return CType(_settings.Setting("ReadoutLoc").KeyValue, ReadoutLocs)
    End Get
    Set(ByVal value As ReadoutLocs)
      _settings.Setting("ReadoutLoc").KeyValue = CInt(value)
    End Set
  End Property

  Public Property ShowReadout() As Boolean
    Get
      Return CBool(_settings.Setting("ShowReadout").KeyValue)
    End Get
    Set(ByVal value As Boolean)
      _settings.Setting("ShowReadout").KeyValue = value
    End Set
  End Property

  Public Property BaseDotSize() As Integer
    Get
      Return CInt(_settings.Setting("BaseDotSize").KeyValue)
    End Get
    Set(ByVal value As Integer)
      _settings.Setting("BaseDotSize").KeyValue = value
    End Set
  End Property

  Public Property BaseDotColor() As Color
    Get
      Dim oKey As Object = _settings.Setting("BaseDotColor").KeyValue
      If oKey Is Nothing Then Return Nothing
      Return CType(oKey, Color)
    End Get
    Set(ByVal value As Color)
      _settings.Setting("BaseDotColor").KeyValue = value
    End Set
  End Property

  Public Property BaseDotType() As BaseDotTypes
    Get
      Return CType(_settings.Setting("BaseDotType").KeyValue, BaseDotTypes)
    End Get
    Set(ByVal value As BaseDotTypes)
      _settings.Setting("BaseDotType").KeyValue = CInt(value)
    End Set
  End Property

  Public Property BasePointColor() As Color
    Get
      Dim oKey As Object = _settings.Setting("BasePointColor").KeyValue
      If oKey Is Nothing Then Return Nothing
      Return CType(oKey, Color)
    End Get
    Set(ByVal value As Color)
      _settings.Setting("BasePointColor").KeyValue = value
    End Set
  End Property

  Public Property BasePointSize() As Integer
    Get
      Return CInt(_settings.Setting("BasePointSize").KeyValue)
    End Get
    Set(ByVal value As Integer)
      _settings.Setting("BasePointSize").KeyValue = value
    End Set
  End Property

  Public Property ReadoutType() As ReadoutTypes
    Get
      Return CType(_settings.Setting("ReadoutType").KeyValue, ReadoutTypes)
    End Get
    Set(ByVal value As ReadoutTypes)
      _settings.Setting("ReadoutType").KeyValue = CInt(value)
    End Set
  End Property

  Public Property ReadoutPrecision() As Integer
    Get
      Return CInt(_settings.Setting("ReadoutPrecision").KeyValue)
    End Get
    Set(ByVal value As Integer)
      _settings.Setting("ReadoutPrecision").KeyValue = value
    End Set
  End Property

  Public Property Opacity() As Double
    Get
      ' CDbl accepts any numeric stored type, so an Integer or Single loaded from a file still
      ' reads as a Double.
      Return CDbl(_settings.Setting("Opacity").KeyValue)
    End Get
    Set(ByVal value As Double)
      _settings.Setting("Opacity").KeyValue = value
    End Set
  End Property

  Public Property CompassAngle() As Boolean
    Get
      Return CBool(_settings.Setting("CompassAngle").KeyValue)
    End Get
    Set(ByVal value As Boolean)
      _settings.Setting("CompassAngle").KeyValue = value
    End Set
  End Property

  Public Property ReadoutWidth() As Integer
    Get
      Return CInt(_settings.Setting("ReadoutWidth").KeyValue)
    End Get
    Set(ByVal value As Integer)
      _settings.Setting("ReadoutWidth").KeyValue = value
    End Set
  End Property

  Public Property ReadoutHeight() As Integer
    Get
      Return CInt(_settings.Setting("ReadoutHeight").KeyValue)
    End Get
    Set(ByVal value As Integer)
      _settings.Setting("ReadoutHeight").KeyValue = value
    End Set
  End Property

  Public Property ReadoutBorder() As Integer
    Get
      ' Stored under the key "ReadoutOutline", which does not match the property name.
      Return CInt(_settings.Setting("ReadoutOutline").KeyValue)
    End Get
    Set(ByVal value As Integer)
      _settings.Setting("ReadoutOutline").KeyValue = value
    End Set
  End Property

  Public Property ReadoutBackColor() As Color
    Get
      Dim oKey As Object = _settings.Setting("ReadoutBackColor").KeyValue
      If oKey Is Nothing Then Return Nothing
      Return CType(oKey, Color)
    End Get
    Set(ByVal value As Color)
      _settings.Setting("ReadoutBackColor").KeyValue = value
    End Set
  End Property

  Public Property ReadoutForeColor() As Color
    Get
      Dim oKey As Object = _settings.Setting("ReadoutForeColor").KeyValue
      If oKey Is Nothing Then Return Nothing
      Return CType(oKey, Color)
    End Get
    Set(ByVal value As Color)
      _settings.Setting("ReadoutForeColor").KeyValue = value
    End Set
  End Property

  Public Property ReadoutFontSize() As Single
    Get
      ' The key is spelled "ReadoutFontsize" to match the name added in QSettings.
      Return CSng(_settings.Setting("ReadoutFontsize").KeyValue)
    End Get
    Set(ByVal value As Single)
      _settings.Setting("ReadoutFontsize").KeyValue = value
    End Set
  End Property

  ''' <summary>
  ''' Stored as a Boolean and surfaced as a font style: True reads as Bold and False as Regular.
  ''' </summary>
  Public Property ReadoutBold() As FontStyle
    Get
      If CBool(_settings.Setting("ReadoutBold").KeyValue) Then Return FontStyle.Bold
      Return FontStyle.Regular
    End Get
    Set(ByVal value As FontStyle)
      ' Only a value equal to exactly Bold stores True. Bold combined with Italic is a different
      ' value and stores False.
      If value = FontStyle.Bold Then
        _settings.Setting("ReadoutBold").KeyValue = True
      Else
        _settings.Setting("ReadoutBold").KeyValue = False
      End If
    End Set
  End Property

  Public Property LineColor() As Color
    Get
      Dim oKey As Object = _settings.Setting("LineColor").KeyValue
      If oKey Is Nothing Then Return Nothing
      Return CType(oKey, Color)
    End Get
    Set(ByVal value As Color)
      _settings.Setting("LineColor").KeyValue = value
    End Set
  End Property

  Public Property LineWidth() As Single
    Get
      Return CSng(_settings.Setting("LineWidth").KeyValue)
    End Get
    Set(ByVal value As Single)
      _settings.Setting("LineWidth").KeyValue = value
    End Set
  End Property

  Public Property MinimizePoint() As Point
    Get
      Dim oKey As Object = _settings.Setting("MinimizePoint").KeyValue
      If oKey Is Nothing Then Return Nothing
      Return CType(oKey, Point)
    End Get
    Set(ByVal value As Point)
      _settings.Setting("MinimizePoint").KeyValue = value
    End Set
  End Property

  Public Property MinToTaskbar() As Boolean
    Get
      Return CBool(_settings.Setting("MinToTaskbar").KeyValue)
    End Get
    Set(ByVal value As Boolean)
      _settings.Setting("MinToTaskbar").KeyValue = value
    End Set
  End Property

  Public Property SaveOnExit() As Boolean
    Get
      Return CBool(_settings.Setting("SaveOnExit").KeyValue)
    End Get
    Set(ByVal value As Boolean)
      _settings.Setting("SaveOnExit").KeyValue = value
    End Set
  End Property

  Public Property ScaleUnits() As String
    Get
      Return CStr(_settings.Setting("ScaleUnits").KeyValue)
    End Get
    Set(ByVal value As String)
      _settings.Setting("ScaleUnits").KeyValue = value
    End Set
  End Property

  Public Property ShowUnits() As Boolean
    Get
      Return CBool(_settings.Setting("ShowUnits").KeyValue)
    End Get
    Set(ByVal value As Boolean)
      _settings.Setting("ShowUnits").KeyValue = value
    End Set
  End Property

  Public Property ScaleDividend() As Single
    Get
      Return CSng(_settings.Setting("ScaleDividend").KeyValue)
    End Get
    Set(ByVal value As Single)
      _settings.Setting("ScaleDividend").KeyValue = value
    End Set
  End Property

  Public Property ScalePixels() As Integer
    Get
      Return CInt(_settings.Setting("ScalePixels").KeyValue)
    End Get
    Set(ByVal value As Integer)
      _settings.Setting("ScalePixels").KeyValue = value
    End Set
  End Property

  Public Property CrossOnMoveEnd() As Boolean
    Get
      ' Reads the key "CrossMoveEnd", which is shorter than the property name.
      Return CBool(_settings.Setting("CrossMoveEnd").KeyValue)
    End Get
    Set(ByVal value As Boolean)
      _settings.Setting("CrossMoveEnd").KeyValue = value
    End Set
  End Property

  Public Property FadeOnMove() As Boolean
    Get
      Return CBool(_settings.Setting("FadeOnMove").KeyValue)
    End Get
    Set(ByVal value As Boolean)
      _settings.Setting("FadeOnMove").KeyValue = value
    End Set
  End Property

  Public Property ShowHash() As Boolean
    Get
      Return CBool(_settings.Setting("ShowHash").KeyValue)
    End Get
    Set(ByVal value As Boolean)
      _settings.Setting("ShowHash").KeyValue = value
    End Set
  End Property

  Public Property HashOffset() As Integer
    Get
      Return CInt(_settings.Setting("HashOffset").KeyValue)
    End Get
    Set(ByVal value As Integer)
      ' The value is stored as given, so a negative or zero offset reaches the saved settings
      ' unchanged.
      _settings.Setting("HashOffset").KeyValue = value
    End Set
  End Property

  Public Property HashMajor() As Integer
    Get
      Return CInt(_settings.Setting("HashMajor").KeyValue)
    End Get
    Set(ByVal value As Integer)
      _settings.Setting("HashMajor").KeyValue = value
    End Set
  End Property

End Class

Imports System.Xml
Imports System.Configuration
Imports System.Collections.Specialized
Imports System.IO
Imports System.Security
Imports System.Security.Permissions
Imports System.Security.Cryptography
Imports System.Text
Imports Microsoft.Win32

Public Class QProvider
    Inherits SettingsProvider

    'This const defines the root node of the XML settings file
    Private Const SETTINGSROOT As String = "Settings"
    'private member to hold XmlDocument that represents the settings file
    Private m_SettingsXML As XmlDocument = Nothing

    Public Overrides Sub Initialize(ByVal name As String, ByVal col As NameValueCollection)
        MyBase.Initialize(ApplicationName, col)
    End Sub

    Public Overrides Property ApplicationName() As String
        Get
            If (System.Windows.Forms.Application.ProductName.Trim().Length > 0) Then
                Return System.Windows.Forms.Application.ProductName
            Else
                Dim fi As FileInfo = New FileInfo(System.Windows.Forms.Application.ExecutablePath)
                Return fi.Name.Substring(0, fi.Name.Length - fi.Extension.Length)
            End If
        End Get
        Set(ByVal Value As String)
            'Do nothing
        End Set
    End Property

    Public Overrides Function GetPropertyValues(ByVal context As SettingsContext, ByVal props As SettingsPropertyCollection) As SettingsPropertyValueCollection
        Dim values As SettingsPropertyValueCollection = New SettingsPropertyValueCollection()
        Dim setting As SettingsProperty
        Dim value As SettingsPropertyValue
        For Each setting In props
            value = New SettingsPropertyValue(setting)
            value.IsDirty = False
            value.SerializedValue = GetValue(setting)
            values.Add(value)
        Next
        Return values
    End Function


    Public Overrides Sub SetPropertyValues(ByVal context As SettingsContext, ByVal propvals As SettingsPropertyValueCollection)
        Dim propval As SettingsPropertyValue
        'Iterate through the settings to be stored
        For Each propval In propvals
            SetValue(propval)
        Next
        Try
            SettingsXML.Save(System.IO.Path.Combine(GetAppSettingsPath(), GetAppSettingsFilename()))
        Catch ex As Exception
            'Ignore if cant save, device been ejected
        End Try
    End Sub

    Public Overridable Function GetAppSettingsPath() As String
        'Used to determine where to store the settings
        Dim di As FileInfo = New FileInfo(System.Environment.GetFolderPath( _
                                            Environment.SpecialFolder.LocalApplicationData) & "\" & _
                                            System.Windows.Forms.Application.CompanyName & "\" & _
                                            ApplicationName & "\")
        If Not di.Exists Then
            System.IO.Directory.CreateDirectory(System.Environment.GetFolderPath( _
                                            Environment.SpecialFolder.LocalApplicationData) & "\" & _
                                            System.Windows.Forms.Application.CompanyName & "\" & _
                                            ApplicationName & "\")
        End If
        Return di.DirectoryName
    End Function


    Public Overridable Function GetAppSettingsFilename() As String
        'Used to determine the filename to store the settings
        Return ApplicationName & ".settings"
    End Function

    Private ReadOnly Property SettingsXML() As XmlDocument
        Get

            'If we dont hold an xml document, try opening one. 
            'If it doesnt exist then create a new one ready.
            If m_SettingsXML Is Nothing Then
                m_SettingsXML = New XmlDocument()

                Try
                    m_SettingsXML.Load(System.IO.Path.Combine(GetAppSettingsPath(), GetAppSettingsFilename()))
                Catch ex As Exception
                    'Create new document
                    Dim dec As XmlDeclaration = m_SettingsXML.CreateXmlDeclaration("1.0", "utf-8", String.Empty)
                    m_SettingsXML.AppendChild(dec)

                    Dim nodeElement As XmlNode = m_SettingsXML.CreateNode(XmlNodeType.Element, SETTINGSROOT, "")
                    m_SettingsXML.AppendChild(nodeElement)
                End Try
            End If
            Return m_SettingsXML
        End Get
    End Property

    Private Function GetValue(ByVal setting As SettingsProperty) As String

        Dim ret As String = ""

        Try

            If IsRoaming(setting) Then
                ret = SettingsXML.SelectSingleNode("Settings/" & setting.Name).InnerText
            Else
                ret = SettingsXML.SelectSingleNode("Settings/" & My.Computer.Name & "/" & setting.Name).InnerText
            End If

        Catch ex As Exception
            If (Not setting.DefaultValue Is Nothing) Then
                ret = setting.DefaultValue.ToString()
            Else
                ret = ""
            End If
        End Try

        Return ret
    End Function

    Private Sub SetValue(ByVal propVal As SettingsPropertyValue)
        Dim se As XmlElement
        Dim settingNode As XmlElement

        Try
            'determine if the setting is roaming.
            'If roaming then the value is stored as an element under the root
            'Otherwise it is stored under a machine name node
            If IsRoaming(propVal.Property) Then
                settingNode = SettingsXML.SelectSingleNode("Settings/" & propVal.Name)

            Else
                settingNode = SettingsXML.SelectSingleNode("Settings/" & My.Computer.Name & "/" & propVal.Name)

            End If

        Catch ex As Exception
            settingNode = Nothing
        End Try

        'Check to see if the node exists, if so then set its new value
        If Not settingNode Is Nothing Then

            settingNode.InnerText = propVal.SerializedValue.ToString()

        Else

            If IsRoaming(propVal.Property) Then
                'store the value as an element of the Settings Root Node
                settingNode = SettingsXML.CreateElement(propVal.Name)
                settingNode.InnerText = propVal.SerializedValue.ToString()
                SettingsXML.SelectSingleNode(SETTINGSROOT).AppendChild(settingNode)
            Else
                'Its machine specific, store as an element of the machine name node,
                'creating a new machine name node if one doesnt exist.
                Try
                    se = SettingsXML.SelectSingleNode("Settings/" & My.Computer.Name)
                Catch ex As Exception
                    se = SettingsXML.CreateElement(My.Computer.Name)
                    SettingsXML.SelectSingleNode(SETTINGSROOT).AppendChild(se)
                End Try

                If se Is Nothing Then
                    se = SettingsXML.CreateElement(My.Computer.Name)
                    SettingsXML.SelectSingleNode(SETTINGSROOT).AppendChild(se)
                End If

                settingNode = SettingsXML.CreateElement(propVal.Name)
                settingNode.InnerText = propVal.SerializedValue.ToString()
                se.AppendChild(settingNode)
            End If
        End If

    End Sub

    Private Function IsRoaming(ByVal prop As SettingsProperty) As Boolean
        'Determine By looking for the SettingsManageabilityAttribute in the collection
        'of user attributes. If prop.Attributes contains SettingsManageabilityAttribute
        'then the setting should roam.
        Dim attrib As Attribute
        Dim de As DictionaryEntry
        For Each de In prop.Attributes
            attrib = CType(de.Value, Attribute)
            If TypeOf attrib Is System.Configuration.SettingsManageabilityAttribute Then
                Return True
            End If
        Next de
        Return False
    End Function

End Class
Public Class QReg

    Private Const QRULE_KEY As String = "LICENSE_SALT"

    Public Shared ReadOnly Property Registered() As Boolean
        Get
            Dim RegOK As Boolean = False
            Dim CUSER As RegistryKey = _
              Registry.CurrentUser.OpenSubKey( _
              "Software\JalraTec\QRule", True)

            If CUSER Is Nothing Then
                CUSER = Registry.CurrentUser.OpenSubKey("Software", True)
                CUSER.CreateSubKey("JalraTec\QRule")
            End If

            If CUSER.GetValue("qRegistration") Is Nothing Then
                'app not registered at all
            Else
                Dim s As String() = Split(CUSER.GetValue("qRegistration").ToString, "|")
                If MHash(s(0)) = s(1) Then
                    RegOK = True
                Else
                    'registration key is faulty
                End If
            End If
            CUSER.Close()
            Return RegOK
        End Get
    End Property

    Public Shared ReadOnly Property Name() As String
        Get
            Dim CUSER As RegistryKey = _
              Registry.CurrentUser.OpenSubKey( _
              "Software\JalraTec\QRule", True)

            If CUSER.GetValue("qRegistration") Is Nothing Then
                CUSER.Close()
                Return "unregistered"
            Else
                Dim s As String() = Split(CUSER.GetValue("qRegistration").ToString, "|")
                If MHash(s(0)) = s(1) Then
                    CUSER.Close()
                    Return s(0)
                Else
                    'registration key is faulty
                    CUSER.Close()
                    Return "faulty registration"
                End If
            End If

        End Get

    End Property

    Public Shared ReadOnly Property OldKey() As String
        Get
            Dim CUSER As RegistryKey = _
              Registry.CurrentUser.OpenSubKey( _
              "Software\JalraTec\QRule", True)

            If CUSER.GetValue("qRegistration") Is Nothing Then
                CUSER.Close()
                Return ""
            Else
                Try
                    Dim s As String() = Split(CUSER.GetValue("qRegistration").ToString, "|")

                    '28 aug 07: Issue: "+" = " " reading reg in QSS2.1 AND "/" = " " later
                    s(1) = s(1).Replace("+", "-")
                    s(1) = s(1).Replace("/", "_")
                    CUSER.Close()
                    Return s(1)
                Catch ex As Exception
                    CUSER.Close()
                    Return ""
                End Try


            End If

        End Get

    End Property

    Public Shared Function RegisterQrule(ByVal sName As String, ByVal sKey As String) As Boolean
        Dim shash As String = MHash(sName)
        If shash = sKey Then
            'key was valid, write key to registry
            Dim CUSER As RegistryKey = _
                         Registry.CurrentUser.OpenSubKey( _
                         "Software\JalraTec\QRule", True)
            CUSER.SetValue("qRegistration", sName & "|" & sKey)
            CUSER.Close()
            Return True
        Else
            Return False
        End If
    End Function

    Private Shared Function MHash(ByVal sString As String) As String
        Dim b() As Byte
        Dim h() As Byte
        Dim s As String = sString & "~LICENSE_SALT~" & My.Application.Info.Version.Major.ToString & "~" & My.Application.Info.Version.Minor.ToString
        Dim e As New UTF8Encoding
        Dim c As New MD5CryptoServiceProvider
        b = e.GetBytes(s)
        h = c.ComputeHash(b)
        Dim m As String = Convert.ToBase64String(h)
        If m.EndsWith("==") Then
            m = m.Substring(0, m.Length - 2)
        End If
        Return m

    End Function

End Class
Public Class QTag
    'Used to store info in tag properties
    Private _enumint As Integer
    Public ReadOnly Property EnumedItem() As Integer
        Get
            Return _enumint
        End Get
    End Property
    Private _menuval As Object
    Public ReadOnly Property ItemValue() As Object
        Get
            Return _menuval
        End Get
    End Property
    Public Sub New(ByVal iEnum As Integer, ByVal oValue As Object)
        _enumint = iEnum
        _menuval = oValue
    End Sub
    Public Shared Function FromMenuItem(ByVal sender As System.Windows.Forms.ToolStripMenuItem) As QTag
        Return DirectCast(sender.Tag, QTag)
    End Function
End Class
Public Class QMenu
    'Builds the tagged items of the context menus
    Public Shared Function Item(ByVal sText As String, ByVal iEnum As Integer, ByVal oValue As Object, ByVal handler As EventHandler, Optional ByVal bChecked As Boolean = False) As ToolStripMenuItem
        Dim menuItem As New ToolStripMenuItem(sText, Nothing, handler)
        menuItem.Tag = New QTag(iEnum, oValue)
        menuItem.Checked = bChecked
        Return menuItem
    End Function
    'The standard colours, the current one checked, then Custom... which opens the colour dialog when read
    Public Shared Function ColorItems(ByVal sText As String, ByVal iEnum As Integer, ByVal current As Color, ByVal handler As EventHandler) As ToolStripMenuItem
        Dim menuColors As New ToolStripMenuItem(sText)
        For Each qc As QColor In QColors.StandardColors
            menuColors.DropDownItems.Add(Item(qc.Name, iEnum, qc, handler, qc.Color.ToArgb = current.ToArgb))
        Next
        menuColors.DropDownItems.Add(Item("Custom...", iEnum, New QColor(current, True), handler))
        Return menuColors
    End Function
    'The given sizes in pixels, the current one checked, then Custom... which asks for another
    Public Shared Function SizeItems(ByVal sText As String, ByVal iEnum As Integer, ByVal sizes() As Integer, ByVal current As Integer, ByVal handler As EventHandler) As ToolStripMenuItem
        Dim menuSizes As New ToolStripMenuItem(sText)
        For Each iSize As Integer In sizes
            menuSizes.DropDownItems.Add(Item(iSize & " px", iEnum, iSize, handler, iSize = current))
        Next
        menuSizes.DropDownItems.Add(Item("Custom...", iEnum, 0, handler))
        Return menuSizes
    End Function
    'One item for each value of the enum, the current one checked
    Public Shared Function EnumItems(ByVal sText As String, ByVal iEnum As Integer, ByVal enumType As Type, ByVal current As Object, ByVal handler As EventHandler) As ToolStripMenuItem
        Dim menuEnum As New ToolStripMenuItem(sText)
        For Each value As Object In [Enum].GetValues(enumType)
            menuEnum.DropDownItems.Add(Item(value.ToString, iEnum, value, handler, value.Equals(current)))
        Next
        Return menuEnum
    End Function
End Class

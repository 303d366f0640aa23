Option Strict On
Option Explicit On


Namespace My
    
    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "8.0.0.0"),  _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase
        
        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()),MySettings)
        
#Region "My.Settings Auto-Save Functionality"
#If _MyType = "WindowsForms" Then
        Private Shared addedHandler As Boolean

        Private Shared addedHandlerLockObject As New Object

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Private Shared Sub AutoSaveSettings(ByVal sender As Global.System.Object, ByVal e As Global.System.EventArgs)
            If My.Application.SaveMySettingsOnExit Then
                My.Settings.Save()
            End If
        End Sub
#End If
#End Region
        
        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                
#If _MyType = "WindowsForms" Then
                   If Not addedHandler Then
                        SyncLock addedHandlerLockObject
                            If Not addedHandler Then
                                AddHandler My.Application.Shutdown, AddressOf AutoSaveSettings
                                addedHandler = True
                            End If
                        End SyncLock
                    End If
#End If
                Return defaultInstance
            End Get
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SettingsProviderAttribute(GetType(QProvider)),  _
         Global.System.Configuration.DefaultSettingValueAttribute("300, 300")>  _
        Public Property BasePoint() As Global.System.Drawing.Point
            Get
                Return CType(Me("BasePoint"),Global.System.Drawing.Point)
            End Get
            Set
                Me("BasePoint") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SettingsProviderAttribute(GetType(QProvider)),  _
         Global.System.Configuration.DefaultSettingValueAttribute("400, 300")>  _
        Public Property DotPoint() As Global.System.Drawing.Point
            Get
                Return CType(Me("DotPoint"),Global.System.Drawing.Point)
            End Get
            Set
                Me("DotPoint") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SettingsProviderAttribute(GetType(QProvider)),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Purple")>  _
        Public Property DotColor() As Global.System.Drawing.Color
            Get
                Return CType(Me("DotColor"),Global.System.Drawing.Color)
            End Get
            Set
                Me("DotColor") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SettingsProviderAttribute(GetType(QProvider)),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property DotStyle() As Integer
            Get
                Return CType(Me("DotStyle"),Integer)
            End Get
            Set
                Me("DotStyle") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SettingsProviderAttribute(GetType(QProvider)),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Blue")>  _
        Public Property LineColor() As Global.System.Drawing.Color
            Get
                Return CType(Me("LineColor"),Global.System.Drawing.Color)
            End Get
            Set
                Me("LineColor") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SettingsProviderAttribute(GetType(QProvider)),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0, 192, 192")>  _
        Public Property ReadoutBackColor() As Global.System.Drawing.Color
            Get
                Return CType(Me("ReadoutBackColor"),Global.System.Drawing.Color)
            End Get
            Set
                Me("ReadoutBackColor") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SettingsProviderAttribute(GetType(QProvider)),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Black")>  _
        Public Property ReadoutForeColor() As Global.System.Drawing.Color
            Get
                Return CType(Me("ReadoutForeColor"),Global.System.Drawing.Color)
            End Get
            Set
                Me("ReadoutForeColor") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SettingsProviderAttribute(GetType(QProvider)),  _
         Global.System.Configuration.DefaultSettingValueAttribute("1")>  _
        Public Property ReadoutLoc() As Integer
            Get
                Return CType(Me("ReadoutLoc"),Integer)
            End Get
            Set
                Me("ReadoutLoc") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SettingsProviderAttribute(GetType(QProvider)),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property ShowReadout() As Boolean
            Get
                Return CType(Me("ShowReadout"),Boolean)
            End Get
            Set
                Me("ShowReadout") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SettingsProviderAttribute(GetType(QProvider)),  _
         Global.System.Configuration.DefaultSettingValueAttribute("30")>  _
        Public Property BaseDotSize() As Integer
            Get
                Return CType(Me("BaseDotSize"),Integer)
            End Get
            Set
                Me("BaseDotSize") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SettingsProviderAttribute(GetType(QProvider)),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property BaseDotType() As Integer
            Get
                Return CType(Me("BaseDotType"),Integer)
            End Get
            Set
                Me("BaseDotType") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SettingsProviderAttribute(GetType(QProvider)),  _
         Global.System.Configuration.DefaultSettingValueAttribute("255, 128, 0")>  _
        Public Property BaseDotColor() As Global.System.Drawing.Color
            Get
                Return CType(Me("BaseDotColor"),Global.System.Drawing.Color)
            End Get
            Set
                Me("BaseDotColor") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SettingsProviderAttribute(GetType(QProvider)),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Red")>  _
        Public Property BasePointColor() As Global.System.Drawing.Color
            Get
                Return CType(Me("BasePointColor"),Global.System.Drawing.Color)
            End Get
            Set
                Me("BasePointColor") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SettingsProviderAttribute(GetType(QProvider)),  _
         Global.System.Configuration.DefaultSettingValueAttribute("8")>  _
        Public Property BasePointSize() As Integer
            Get
                Return CType(Me("BasePointSize"),Integer)
            End Get
            Set
                Me("BasePointSize") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SettingsProviderAttribute(GetType(QProvider)),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property ReadoutType() As Integer
            Get
                Return CType(Me("ReadoutType"),Integer)
            End Get
            Set
                Me("ReadoutType") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SettingsProviderAttribute(GetType(QProvider)),  _
         Global.System.Configuration.DefaultSettingValueAttribute("2")>  _
        Public Property ReadoutPrecision() As Integer
            Get
                Return CType(Me("ReadoutPrecision"),Integer)
            End Get
            Set
                Me("ReadoutPrecision") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SettingsProviderAttribute(GetType(QProvider)),  _
         Global.System.Configuration.DefaultSettingValueAttribute("14")>  _
        Public Property DotPointSize() As Integer
            Get
                Return CType(Me("DotPointSize"),Integer)
            End Get
            Set
                Me("DotPointSize") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SettingsProviderAttribute(GetType(QProvider)),  _
         Global.System.Configuration.DefaultSettingValueAttribute("46")>  _
        Public Property ReadoutHeight() As Integer
            Get
                Return CType(Me("ReadoutHeight"),Integer)
            End Get
            Set
                Me("ReadoutHeight") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SettingsProviderAttribute(GetType(QProvider)),  _
         Global.System.Configuration.DefaultSettingValueAttribute("72")>  _
        Public Property ReadoutWidth() As Integer
            Get
                Return CType(Me("ReadoutWidth"),Integer)
            End Get
            Set
                Me("ReadoutWidth") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SettingsProviderAttribute(GetType(QProvider)),  _
         Global.System.Configuration.DefaultSettingValueAttribute("8")>  _
        Public Property LineWidth() As Single
            Get
                Return CType(Me("LineWidth"),Single)
            End Get
            Set
                Me("LineWidth") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SettingsProviderAttribute(GetType(QProvider)),  _
         Global.System.Configuration.DefaultSettingValueAttribute("4")>  _
        Public Property ReadoutOutline() As Integer
            Get
                Return CType(Me("ReadoutOutline"),Integer)
            End Get
            Set
                Me("ReadoutOutline") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SettingsProviderAttribute(GetType(QProvider)),  _
         Global.System.Configuration.DefaultSettingValueAttribute("8")>  _
        Public Property ReadoutFontsize() As Single
            Get
                Return CType(Me("ReadoutFontsize"),Single)
            End Get
            Set
                Me("ReadoutFontsize") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SettingsProviderAttribute(GetType(QProvider)),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property ReadoutBold() As Boolean
            Get
                Return CType(Me("ReadoutBold"),Boolean)
            End Get
            Set
                Me("ReadoutBold") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SettingsProviderAttribute(GetType(QProvider)),  _
         Global.System.Configuration.DefaultSettingValueAttribute("20, 20")>  _
        Public Property MinimizePoint() As Global.System.Drawing.Point
            Get
                Return CType(Me("MinimizePoint"),Global.System.Drawing.Point)
            End Get
            Set
                Me("MinimizePoint") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SettingsProviderAttribute(GetType(QProvider)),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property SaveOnExit() As Boolean
            Get
                Return CType(Me("SaveOnExit"),Boolean)
            End Get
            Set
                Me("SaveOnExit") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SettingsProviderAttribute(GetType(QProvider)),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property MinToTaskbar() As Boolean
            Get
                Return CType(Me("MinToTaskbar"),Boolean)
            End Get
            Set
                Me("MinToTaskbar") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SettingsProviderAttribute(GetType(QProvider)),  _
         Global.System.Configuration.DefaultSettingValueAttribute(" px")>  _
        Public Property ScaleUnits() As String
            Get
                Return CType(Me("ScaleUnits"),String)
            End Get
            Set
                Me("ScaleUnits") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SettingsProviderAttribute(GetType(QProvider)),  _
         Global.System.Configuration.DefaultSettingValueAttribute("1")>  _
        Public Property ScaleDividend() As Single
            Get
                Return CType(Me("ScaleDividend"),Single)
            End Get
            Set
                Me("ScaleDividend") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SettingsProviderAttribute(GetType(QProvider)),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property CrossMoveEnd() As Boolean
            Get
                Return CType(Me("CrossMoveEnd"),Boolean)
            End Get
            Set
                Me("CrossMoveEnd") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SettingsProviderAttribute(GetType(QProvider)),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property FadeOnMove() As Boolean
            Get
                Return CType(Me("FadeOnMove"),Boolean)
            End Get
            Set
                Me("FadeOnMove") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SettingsProviderAttribute(GetType(QProvider)),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property ShowHash() As Boolean
            Get
                Return CType(Me("ShowHash"),Boolean)
            End Get
            Set
                Me("ShowHash") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SettingsProviderAttribute(GetType(QProvider)),  _
         Global.System.Configuration.DefaultSettingValueAttribute("50")>  _
        Public Property HashOffset() As Integer
            Get
                Return CType(Me("HashOffset"),Integer)
            End Get
            Set
                Me("HashOffset") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SettingsProviderAttribute(GetType(QProvider)),  _
         Global.System.Configuration.DefaultSettingValueAttribute("1")>  _
        Public Property ScalePixels() As Integer
            Get
                Return CType(Me("ScalePixels"),Integer)
            End Get
            Set
                Me("ScalePixels") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SettingsProviderAttribute(GetType(QProvider)),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property ShowUnits() As Boolean
            Get
                Return CType(Me("ShowUnits"),Boolean)
            End Get
            Set
                Me("ShowUnits") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SettingsProviderAttribute(GetType(QProvider)),  _
         Global.System.Configuration.DefaultSettingValueAttribute("1")>  _
        Public Property HashMajor() As Integer
            Get
                Return CType(Me("HashMajor"),Integer)
            End Get
            Set
                Me("HashMajor") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SettingsProviderAttribute(GetType(QProvider)),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property CompassAngle() As Boolean
            Get
                Return CType(Me("CompassAngle"),Boolean)
            End Get
            Set
                Me("CompassAngle") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SettingsProviderAttribute(GetType(QProvider)),  _
         Global.System.Configuration.DefaultSettingValueAttribute("1")>  _
        Public Property Opacity() As Double
            Get
                Return CType(Me("Opacity"),Double)
            End Get
            Set
                Me("Opacity") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SettingsProviderAttribute(GetType(QProvider)),  _
         Global.System.Configuration.DefaultSettingValueAttribute("30")>  _
        Public Property DotSize() As Integer
            Get
                Return CType(Me("DotSize"),Integer)
            End Get
            Set
                Me("DotSize") = value
            End Set
        End Property
    End Class
End Namespace

Namespace My
    
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>  _
    Friend Module MySettingsProperty
        
        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")>  _
        Friend ReadOnly Property Settings() As Global.qRule2.My.MySettings
            Get
                Return Global.qRule2.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace

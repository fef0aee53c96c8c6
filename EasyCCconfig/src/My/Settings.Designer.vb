Option Strict On
Option Explicit On


Namespace My
    
    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "9.0.0.0"),  _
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
         Global.System.Configuration.DefaultSettingValueAttribute("12000")>  _
        Public Property portoptional() As String
            Get
                Return CType(Me("portoptional"),String)
            End Get
            Set
                Me("portoptional") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property clip1() As String
            Get
                Return CType(Me("clip1"),String)
            End Get
            Set
                Me("clip1") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property defaultfilter() As String
            Get
                Return CType(Me("defaultfilter"),String)
            End Get
            Set
                Me("defaultfilter") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0B00:0:0")>  _
        Public Property exclude_canalnordic() As String
            Get
                Return CType(Me("exclude_canalnordic"),String)
            End Get
            Set
                Me("exclude_canalnordic") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0500:030700:0")>  _
        Public Property exclude_art() As String
            Get
                Return CType(Me("exclude_art"),String)
            End Get
            Set
                Me("exclude_art") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0100:00006A:0")>  _
        Public Property exclude_canaldigitaal() As String
            Get
                Return CType(Me("exclude_canaldigitaal"),String)
            End Get
            Set
                Me("exclude_canaldigitaal") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0622:0:0")>  _
        Public Property exclude_canalnl() As String
            Get
                Return CType(Me("exclude_canalnl"),String)
            End Get
            Set
                Me("exclude_canalnl") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0100:000080:0, 0100:003311:0, 0500:032820:0, 0100:003315:0, 0100:003317:0, 0100:00A825:0")>  _
        Public Property exclude_canalsat() As String
            Get
                Return CType(Me("exclude_canalsat"),String)
            End Get
            Set
                Me("exclude_canalsat") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0100:000068:0")>  _
        Public Property exclude_cyfra() As String
            Get
                Return CType(Me("exclude_cyfra"),String)
            End Get
            Set
                Me("exclude_cyfra") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0664:0:0, 0D00:00C000:0")>  _
        Public Property exclude_digiturk() As String
            Get
                Return CType(Me("exclude_digiturk"),String)
            End Get
            Set
                Me("exclude_digiturk") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("1801:002111:0, 1802:0:0, 1880:0:0")>  _
        Public Property exclude_digitv() As String
            Get
                Return CType(Me("exclude_digitv"),String)
            End Get
            Set
                Me("exclude_digitv") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0D06:0:0, 0D06:00C000:0")>  _
        Public Property exclude_itvpartner() As String
            Get
                Return CType(Me("exclude_itvpartner"),String)
            End Get
            Set
                Me("exclude_itvpartner") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0500:021110:0, 0603:0:0, 4AA1:0:0")>  _
        Public Property exclude_jscsport() As String
            Get
                Return CType(Me("exclude_jscsport"),String)
            End Get
            Set
                Me("exclude_jscsport") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("1801:0:0, 1803:0:0")>  _
        Public Property exclude_polsat() As String
            Get
                Return CType(Me("exclude_polsat"),String)
            End Get
            Set
                Me("exclude_polsat") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0604:0:0")>  _
        Public Property exclude_showtime() As String
            Get
                Return CType(Me("exclude_showtime"),String)
            End Get
            Set
                Me("exclude_showtime") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("09C4:0:0, 1702:0:0, 1933:0:0, 1836:0:0")>  _
        Public Property exclude_skygermany() As String
            Get
                Return CType(Me("exclude_skygermany"),String)
            End Get
            Set
                Me("exclude_skygermany") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0919:0:0, 093B:0:0")>  _
        Public Property exclude_skyitalia() As String
            Get
                Return CType(Me("exclude_skyitalia"),String)
            End Get
            Set
                Me("exclude_skyitalia") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0963:0:0, 0961:0:0")>  _
        Public Property exclude_skyuk() As String
            Get
                Return CType(Me("exclude_skyuk"),String)
            End Get
            Set
                Me("exclude_skyuk") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("091F:0:0")>  _
        Public Property exclude_totaltv() As String
            Get
                Return CType(Me("exclude_totaltv"),String)
            End Get
            Set
                Me("exclude_totaltv") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0D02:0000A0:0, 0D02:00A000:0, 1815:0:0")>  _
        Public Property exclude_upcdirect() As String
            Get
                Return CType(Me("exclude_upcdirect"),String)
            End Get
            Set
                Me("exclude_upcdirect") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("c:\")>  _
        Public Property workingdir() As String
            Get
                Return CType(Me("workingdir"),String)
            End Get
            Set
                Me("workingdir") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property host() As Global.System.Collections.ArrayList
            Get
                Return CType(Me("host"),Global.System.Collections.ArrayList)
            End Get
            Set
                Me("host") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ftpuser() As Global.System.Collections.ArrayList
            Get
                Return CType(Me("ftpuser"),Global.System.Collections.ArrayList)
            End Get
            Set
                Me("ftpuser") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ftppass() As Global.System.Collections.ArrayList
            Get
                Return CType(Me("ftppass"),Global.System.Collections.ArrayList)
            End Get
            Set
                Me("ftppass") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ftpport() As Global.System.Collections.ArrayList
            Get
                Return CType(Me("ftpport"),Global.System.Collections.ArrayList)
            End Get
            Set
                Me("ftpport") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ftppath() As Global.System.Collections.ArrayList
            Get
                Return CType(Me("ftppath"),Global.System.Collections.ArrayList)
            End Get
            Set
                Me("ftppath") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ftppasv() As Global.System.Collections.ArrayList
            Get
                Return CType(Me("ftppasv"),Global.System.Collections.ArrayList)
            End Get
            Set
                Me("ftppasv") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property lasthost() As String
            Get
                Return CType(Me("lasthost"),String)
            End Get
            Set
                Me("lasthost") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property exclude_custom() As String
            Get
                Return CType(Me("exclude_custom"),String)
            End Get
            Set
                Me("exclude_custom") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("c:\")>  _
        Public Property workingdirchaninfo() As String
            Get
                Return CType(Me("workingdirchaninfo"),String)
            End Get
            Set
                Me("workingdirchaninfo") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property custom_channelinfo() As String
            Get
                Return CType(Me("custom_channelinfo"),String)
            End Get
            Set
                Me("custom_channelinfo") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property sshhostkeys() As Global.System.Collections.ArrayList
            Get
                Return CType(Me("sshhostkeys"),Global.System.Collections.ArrayList)
            End Get
            Set
                Me("sshhostkeys") = value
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
        Friend ReadOnly Property Settings() As Global.Easy_CCconfig.My.MySettings
            Get
                Return Global.Easy_CCconfig.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace

Option Strict On
Option Explicit On


Namespace My
    
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "9.0.0.0"),  _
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
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property ActMode() As Integer
            Get
                Return CType(Me("ActMode"),Integer)
            End Get
            Set
                Me("ActMode") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("-1, -1")>  _
        Public Property LocationFrmHome() As Global.System.Drawing.Point
            Get
                Return CType(Me("LocationFrmHome"),Global.System.Drawing.Point)
            End Get
            Set
                Me("LocationFrmHome") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("-1, -1")>  _
        Public Property LocationFrmEasyMenu() As Global.System.Drawing.Point
            Get
                Return CType(Me("LocationFrmEasyMenu"),Global.System.Drawing.Point)
            End Get
            Set
                Me("LocationFrmEasyMenu") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("3, 27")>  _
        Public Property LocationBtnHome() As Global.System.Drawing.Point
            Get
                Return CType(Me("LocationBtnHome"),Global.System.Drawing.Point)
            End Get
            Set
                Me("LocationBtnHome") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("3, 58")>  _
        Public Property LocationBtnBackup() As Global.System.Drawing.Point
            Get
                Return CType(Me("LocationBtnBackup"),Global.System.Drawing.Point)
            End Get
            Set
                Me("LocationBtnBackup") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("3, 89")>  _
        Public Property LocationBtnRestore() As Global.System.Drawing.Point
            Get
                Return CType(Me("LocationBtnRestore"),Global.System.Drawing.Point)
            End Get
            Set
                Me("LocationBtnRestore") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("3, 120")>  _
        Public Property LocationBtnOption() As Global.System.Drawing.Point
            Get
                Return CType(Me("LocationBtnOption"),Global.System.Drawing.Point)
            End Get
            Set
                Me("LocationBtnOption") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("3, 151")>  _
        Public Property LocationBtnLog() As Global.System.Drawing.Point
            Get
                Return CType(Me("LocationBtnLog"),Global.System.Drawing.Point)
            End Get
            Set
                Me("LocationBtnLog") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("3, 182")>  _
        Public Property LocationBtnSupport() As Global.System.Drawing.Point
            Get
                Return CType(Me("LocationBtnSupport"),Global.System.Drawing.Point)
            End Get
            Set
                Me("LocationBtnSupport") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("3, 213")>  _
        Public Property LocationBtnChangeMode() As Global.System.Drawing.Point
            Get
                Return CType(Me("LocationBtnChangeMode"),Global.System.Drawing.Point)
            End Get
            Set
                Me("LocationBtnChangeMode") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("7, 246")>  _
        Public Property LocationSplitContainerWelcome() As Global.System.Drawing.Point
            Get
                Return CType(Me("LocationSplitContainerWelcome"),Global.System.Drawing.Point)
            End Get
            Set
                Me("LocationSplitContainerWelcome") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("7, 278")>  _
        Public Property LocationSplitContainerBackup() As Global.System.Drawing.Point
            Get
                Return CType(Me("LocationSplitContainerBackup"),Global.System.Drawing.Point)
            End Get
            Set
                Me("LocationSplitContainerBackup") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("7, 342")>  _
        Public Property LocationSplitContainerRestore() As Global.System.Drawing.Point
            Get
                Return CType(Me("LocationSplitContainerRestore"),Global.System.Drawing.Point)
            End Get
            Set
                Me("LocationSplitContainerRestore") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("7, 374")>  _
        Public Property LocationSplitContainerCommon() As Global.System.Drawing.Point
            Get
                Return CType(Me("LocationSplitContainerCommon"),Global.System.Drawing.Point)
            End Get
            Set
                Me("LocationSplitContainerCommon") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("7, 438")>  _
        Public Property LocationSplitContainerLog() As Global.System.Drawing.Point
            Get
                Return CType(Me("LocationSplitContainerLog"),Global.System.Drawing.Point)
            End Get
            Set
                Me("LocationSplitContainerLog") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("-1, -1")>  _
        Public Property LocationFrmEasyBackup() As Global.System.Drawing.Point
            Get
                Return CType(Me("LocationFrmEasyBackup"),Global.System.Drawing.Point)
            End Get
            Set
                Me("LocationFrmEasyBackup") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("-1, -1")>  _
        Public Property LocationFrmEasyRestore() As Global.System.Drawing.Point
            Get
                Return CType(Me("LocationFrmEasyRestore"),Global.System.Drawing.Point)
            End Get
            Set
                Me("LocationFrmEasyRestore") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("-1, -1")>  _
        Public Property LocationFrmEasySupport() As Global.System.Drawing.Point
            Get
                Return CType(Me("LocationFrmEasySupport"),Global.System.Drawing.Point)
            End Get
            Set
                Me("LocationFrmEasySupport") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property proxyUser() As String
            Get
                Return CType(Me("proxyUser"),String)
            End Get
            Set
                Me("proxyUser") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property proxyPass() As String
            Get
                Return CType(Me("proxyPass"),String)
            End Get
            Set
                Me("proxyPass") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property proxyHost() As String
            Get
                Return CType(Me("proxyHost"),String)
            End Get
            Set
                Me("proxyHost") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property isUseIESetting() As Boolean
            Get
                Return CType(Me("isUseIESetting"),Boolean)
            End Get
            Set
                Me("isUseIESetting") = value
            End Set
        End Property
    End Class
End Namespace

Namespace My
    
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Friend Module MySettingsProperty
        
        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")>  _
        Friend ReadOnly Property Settings() As Global.AirBackPersonal.My.MySettings
            Get
                Return Global.AirBackPersonal.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace

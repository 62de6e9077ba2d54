Option Strict On
Option Explicit On


Namespace My
    
    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "15.9.0.0"),  _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Partial Public NotInheritable Class MySettings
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
         Global.System.Configuration.DefaultSettingValueAttribute("0, 0")>  _
        Public Property frmMainLocation() As Global.System.Drawing.Point
            Get
                Return CType(Me("frmMainLocation"),Global.System.Drawing.Point)
            End Get
            Set
                Me("frmMainLocation") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0, 0")>  _
        Public Property frmMainSize() As Global.System.Drawing.Size
            Get
                Return CType(Me("frmMainSize"),Global.System.Drawing.Size)
            End Get
            Set
                Me("frmMainSize") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Normal")>  _
        Public Property frmMainState() As Global.System.Windows.Forms.FormWindowState
            Get
                Return CType(Me("frmMainState"),Global.System.Windows.Forms.FormWindowState)
            End Get
            Set
                Me("frmMainState") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property frmViewerLastDoc() As String
            Get
                Return CType(Me("frmViewerLastDoc"),String)
            End Get
            Set
                Me("frmViewerLastDoc") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0, 0")>  _
        Public Property frmNextEventLocation() As Global.System.Drawing.Point
            Get
                Return CType(Me("frmNextEventLocation"),Global.System.Drawing.Point)
            End Get
            Set
                Me("frmNextEventLocation") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0, 0")>  _
        Public Property frmNextEventSize() As Global.System.Drawing.Size
            Get
                Return CType(Me("frmNextEventSize"),Global.System.Drawing.Size)
            End Get
            Set
                Me("frmNextEventSize") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Normal")>  _
        Public Property frmNextEventState() As Global.System.Windows.Forms.FormWindowState
            Get
                Return CType(Me("frmNextEventState"),Global.System.Windows.Forms.FormWindowState)
            End Get
            Set
                Me("frmNextEventState") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0, 0")>  _
        Public Property frmCreatePairingsLocation() As Global.System.Drawing.Point
            Get
                Return CType(Me("frmCreatePairingsLocation"),Global.System.Drawing.Point)
            End Get
            Set
                Me("frmCreatePairingsLocation") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0, 0")>  _
        Public Property frmCreatePairingsSize() As Global.System.Drawing.Size
            Get
                Return CType(Me("frmCreatePairingsSize"),Global.System.Drawing.Size)
            End Get
            Set
                Me("frmCreatePairingsSize") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Normal")>  _
        Public Property frmCreatePairingsState() As Global.System.Windows.Forms.FormWindowState
            Get
                Return CType(Me("frmCreatePairingsState"),Global.System.Windows.Forms.FormWindowState)
            End Get
            Set
                Me("frmCreatePairingsState") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0, 0")>  _
        Public Property frmViewerLocation() As Global.System.Drawing.Point
            Get
                Return CType(Me("frmViewerLocation"),Global.System.Drawing.Point)
            End Get
            Set
                Me("frmViewerLocation") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0, 0")>  _
        Public Property frmViewerSize() As Global.System.Drawing.Size
            Get
                Return CType(Me("frmViewerSize"),Global.System.Drawing.Size)
            End Get
            Set
                Me("frmViewerSize") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Normal")>  _
        Public Property frmViewerState() As Global.System.Windows.Forms.FormWindowState
            Get
                Return CType(Me("frmViewerState"),Global.System.Windows.Forms.FormWindowState)
            End Get
            Set
                Me("frmViewerState") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0, 0")>  _
        Public Property frmPostingPageLocation() As Global.System.Drawing.Point
            Get
                Return CType(Me("frmPostingPageLocation"),Global.System.Drawing.Point)
            End Get
            Set
                Me("frmPostingPageLocation") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0, 0")>  _
        Public Property frmPostingPageSize() As Global.System.Drawing.Size
            Get
                Return CType(Me("frmPostingPageSize"),Global.System.Drawing.Size)
            End Get
            Set
                Me("frmPostingPageSize") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Normal")>  _
        Public Property frmPostingPageState() As Global.System.Windows.Forms.FormWindowState
            Get
                Return CType(Me("frmPostingPageState"),Global.System.Windows.Forms.FormWindowState)
            End Get
            Set
                Me("frmPostingPageState") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0, 0")>  _
        Public Property PPGrid1Size() As Global.System.Drawing.Size
            Get
                Return CType(Me("PPGrid1Size"),Global.System.Drawing.Size)
            End Get
            Set
                Me("PPGrid1Size") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0, 0")>  _
        Public Property PPGrid2Size() As Global.System.Drawing.Size
            Get
                Return CType(Me("PPGrid2Size"),Global.System.Drawing.Size)
            End Get
            Set
                Me("PPGrid2Size") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0, 0")>  _
        Public Property PPGrid1Location() As Global.System.Drawing.Point
            Get
                Return CType(Me("PPGrid1Location"),Global.System.Drawing.Point)
            End Get
            Set
                Me("PPGrid1Location") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0, 0")>  _
        Public Property PPGrid2Location() As Global.System.Drawing.Point
            Get
                Return CType(Me("PPGrid2Location"),Global.System.Drawing.Point)
            End Get
            Set
                Me("PPGrid2Location") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property VersaSplitter1Distance() As Short
            Get
                Return CType(Me("VersaSplitter1Distance"),Short)
            End Get
            Set
                Me("VersaSplitter1Distance") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property VersaSplitter2Distance() As Short
            Get
                Return CType(Me("VersaSplitter2Distance"),Short)
            End Get
            Set
                Me("VersaSplitter2Distance") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property VersaSplitter3Distance() As Short
            Get
                Return CType(Me("VersaSplitter3Distance"),Short)
            End Get
            Set
                Me("VersaSplitter3Distance") = value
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
        Friend ReadOnly Property Settings() As My.MySettings
            Get
                Return My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace

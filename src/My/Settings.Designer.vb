Namespace My
    
    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "10.0.0.0"),  _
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
         Global.System.Configuration.DefaultSettingValueAttribute("100, 100")>  _
        Public Property MyMainLoc() As Global.System.Drawing.Point
            Get
                Return CType(Me("MyMainLoc"),Global.System.Drawing.Point)
            End Get
            Set
                Me("MyMainLoc") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("615, 581")>  _
        Public Property MyMainSize() As Global.System.Drawing.Size
            Get
                Return CType(Me("MyMainSize"),Global.System.Drawing.Size)
            End Get
            Set
                Me("MyMainSize") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Normal")>  _
        Public Property MyMainState() As Global.System.Windows.Forms.FormWindowState
            Get
                Return CType(Me("MyMainState"),Global.System.Windows.Forms.FormWindowState)
            End Get
            Set
                Me("MyMainState") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("100, 100")>  _
        Public Property MyCreateLoc() As Global.System.Drawing.Point
            Get
                Return CType(Me("MyCreateLoc"),Global.System.Drawing.Point)
            End Get
            Set
                Me("MyCreateLoc") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("622, 467")>  _
        Public Property MyCreateSize() As Global.System.Drawing.Size
            Get
                Return CType(Me("MyCreateSize"),Global.System.Drawing.Size)
            End Get
            Set
                Me("MyCreateSize") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Normal")>  _
        Public Property MyCreateState() As Global.System.Windows.Forms.FormWindowState
            Get
                Return CType(Me("MyCreateState"),Global.System.Windows.Forms.FormWindowState)
            End Get
            Set
                Me("MyCreateState") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("100, 100")>  _
        Public Property MyEdLoc() As Global.System.Drawing.Point
            Get
                Return CType(Me("MyEdLoc"),Global.System.Drawing.Point)
            End Get
            Set
                Me("MyEdLoc") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("622, 467")>  _
        Public Property MyEdSize() As Global.System.Drawing.Size
            Get
                Return CType(Me("MyEdSize"),Global.System.Drawing.Size)
            End Get
            Set
                Me("MyEdSize") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Normal")>  _
        Public Property MyEdState() As Global.System.Windows.Forms.FormWindowState
            Get
                Return CType(Me("MyEdState"),Global.System.Windows.Forms.FormWindowState)
            End Get
            Set
                Me("MyEdState") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("100, 100")>  _
        Public Property MyReadLoc() As Global.System.Drawing.Point
            Get
                Return CType(Me("MyReadLoc"),Global.System.Drawing.Point)
            End Get
            Set
                Me("MyReadLoc") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0, 0")>  _
        Public Property MyReadSize() As Global.System.Drawing.Size
            Get
                Return CType(Me("MyReadSize"),Global.System.Drawing.Size)
            End Get
            Set
                Me("MyReadSize") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Normal")>  _
        Public Property MyReadState() As Global.System.Windows.Forms.FormWindowState
            Get
                Return CType(Me("MyReadState"),Global.System.Windows.Forms.FormWindowState)
            End Get
            Set
                Me("MyReadState") = value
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
        Friend ReadOnly Property Settings() As Global.BelvaRo.My.MySettings
            Get
                Return Global.BelvaRo.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace

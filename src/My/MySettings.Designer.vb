Option Strict On
Option Explicit On


Namespace My

    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "16.5.0.0"), _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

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

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("127.0.0.1")>
        Public Property RemoteHost() As String
            Get
                Return CType(Me("RemoteHost"), String)
            End Get
            Set(value As String)
                Me("RemoteHost") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("1024")>
        Public Property RemotePort() As Integer
            Get
                Return CType(Me("RemotePort"), Integer)
            End Get
            Set(value As Integer)
                Me("RemotePort") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
        Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
        Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public Property DisplayMode() As Integer
            Get
                Return CType(Me("DisplayMode"), Integer)
            End Get
            Set(value As Integer)
                Me("DisplayMode") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public Property WorkMode() As Integer
            Get
                Return CType(Me("WorkMode"), Integer)
            End Get
            Set(value As Integer)
                Me("WorkMode") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public Property CheckMode() As Integer
            Get
                Return CType(Me("CheckMode"), Integer)
            End Get
            Set(value As Integer)
                Me("CheckMode") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public Property EndMark() As Integer
            Get
                Return CType(Me("EndMark"), Integer)
            End Get
            Set(value As Integer)
                Me("EndMark") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("500")>
        Public Property Delay() As Integer
            Get
                Return CType(Me("Delay"), Integer)
            End Get
            Set(value As Integer)
                Me("Delay") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property SoundMark() As Boolean
            Get
                Return CType(Me("SoundMark"), Boolean)
            End Get
            Set(value As Boolean)
                Me("SoundMark") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("2000")>
        Public Property Interval() As Integer
            Get
                Return CType(Me("Interval"), Integer)
            End Get
            Set(value As Integer)
                Me("Interval") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property RecordError() As Boolean
            Get
                Return CType(Me("RecordError"), Boolean)
            End Get
            Set(value As Boolean)
                Me("RecordError") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property RecordProtocol() As Boolean
            Get
                Return CType(Me("RecordProtocol"), Boolean)
            End Get
            Set(value As Boolean)
                Me("RecordProtocol") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property CapitalizeChars() As Boolean
            Get
                Return CType(Me("CapitalizeChars"), Boolean)
            End Get
            Set(value As Boolean)
                Me("CapitalizeChars") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
            Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
            Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property DelSpace() As Boolean
            Get
                Return CType(Me("DelSpace"), Boolean)
            End Get
            Set(value As Boolean)
                Me("DelSpace") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("True")>
        Public Property AsteriskHex() As Boolean
            Get
                Return CType(Me("AsteriskHex"), Boolean)
            End Get
            Set(value As Boolean)
                Me("AsteriskHex") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
        Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
        Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property Persistent() As Boolean
            Get
                Return CType(Me("Persistent"), Boolean)
            End Get
            Set(value As Boolean)
                Me("Persistent") = value
            End Set
        End Property
    End Class
End Namespace

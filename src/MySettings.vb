' Holds per-user application settings on the standard settings base class, reached through one
' shared instance. Each property reads or writes its value through the base class's string-keyed
' indexer, so the key text must match the name the property registers.
Option Strict On
Option Explicit On

Namespace My

<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "10.0.0.0"), _
 Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
Friend NotInheritable Class MySettings
    Inherits Global.System.Configuration.ApplicationSettingsBase

    ''' <summary>
    ''' Built once when the class is first used; the Synchronized wrapper makes the base class
    ''' serialize access to this instance from several threads.
    ''' </summary>
    Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings), MySettings)

    Public Shared ReadOnly Property [Default]() As MySettings
        Get
            Return defaultInstance
        End Get
    End Property

    <Global.System.Configuration.UserScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Configuration.DefaultSettingValueAttribute("True")> _
    Public Property Demo() As Boolean
        Get
            ' The indexer returns Object, so the value is converted back to Boolean; with nothing
            ' stored yet it yields the attribute default, True.
            Return CType(Me("Demo"), Boolean)
        End Get
        Set(ByVal value As Boolean)
            Me("Demo") = value
        End Set
    End Property

    <Global.System.Configuration.UserScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Configuration.DefaultSettingValueAttribute("")> _
    Public Property pKey() As String
        Get
            Return CType(Me("pKey"), String)
        End Get
        Set(ByVal value As String)
            Me("pKey") = value
        End Set
    End Property
End Class
End Namespace

Option Strict On
Option Explicit On

Namespace My

    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "17.0.0.0"),
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property IpAddr() As String
            Get
                Return CType(Me("IpAddr"), String)
            End Get
            Set
                Me("IpAddr") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("0,1,2,3,4,5,6,7,8,9,10,11,12,13")>
        Public Property TabOrder() As String
            Get
                Return CType(Me("TabOrder"), String)
            End Get
            Set
                Me("TabOrder") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("100,100,200,60,100,70,120")>
        Public Property DevicesGridColumnWidths() As String
            Get
                Return CType(Me("DevicesGridColumnWidths"), String)
            End Get
            Set
                Me("DevicesGridColumnWidths") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("200,60")>
        Public Property FeaturesGridColumnWidths() As String
            Get
                Return CType(Me("FeaturesGridColumnWidths"), String)
            End Get
            Set
                Me("FeaturesGridColumnWidths") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("20,300,200,160")>
        Public Property SummaryGridColumnWidths() As String
            Get
                Return CType(Me("SummaryGridColumnWidths"), String)
            End Get
            Set
                Me("SummaryGridColumnWidths") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("20,188,300")>
        Public Property hsDeviceFieldsColumnWidths() As String
            Get
                Return CType(Me("hsDeviceFieldsColumnWidths"), String)
            End Get
            Set
                Me("hsDeviceFieldsColumnWidths") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("20,188,300")>
        Public Property hs4DeviceFieldsColumnWidths() As String
            Get
                Return CType(Me("hs4DeviceFieldsColumnWidths"), String)
            End Get
            Set
                Me("hs4DeviceFieldsColumnWidths") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public Property mfTop() As Integer
            Get
                Return CType(Me("mfTop"), Integer)
            End Get
            Set
                Me("mfTop") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("600")>
        Public Property mfLeft() As Integer
            Get
                Return CType(Me("mfLeft"), Integer)
            End Get
            Set
                Me("mfLeft") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("700")>
        Public Property mfHeight() As Integer
            Get
                Return CType(Me("mfHeight"), Integer)
            End Get
            Set
                Me("mfHeight") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("1000")>
        Public Property mfWidth() As Integer
            Get
                Return CType(Me("mfWidth"), Integer)
            End Get
            Set
                Me("mfWidth") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public Property gfTop() As Integer
            Get
                Return CType(Me("gfTop"), Integer)
            End Get
            Set
                Me("gfTop") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public Property gfLeft() As Integer
            Get
                Return CType(Me("gfLeft"), Integer)
            End Get
            Set
                Me("gfLeft") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("700")>
        Public Property gfHeight() As Integer
            Get
                Return CType(Me("gfHeight"), Integer)
            End Get
            Set
                Me("gfHeight") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("600")>
        Public Property gfWidth() As Integer
            Get
                Return CType(Me("gfWidth"), Integer)
            End Get
            Set
                Me("gfWidth") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("450")>
        Public Property gfSplit() As Integer
            Get
                Return CType(Me("gfSplit"), Integer)
            End Get
            Set
                Me("gfSplit") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property Location1() As String
            Get
                Return CType(Me("Location1"), String)
            End Get
            Set
                Me("Location1") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property Location2() As String
            Get
                Return CType(Me("Location2"), String)
            End Get
            Set
                Me("Location2") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property Category() As String
            Get
                Return CType(Me("Category"), String)
            End Get
            Set
                Me("Category") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property SearchString() As String
            Get
                Return CType(Me("SearchString"), String)
            End Get
            Set
                Me("SearchString") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property SearchAll() As Boolean
            Get
                Return CType(Me("SearchAll"), Boolean)
            End Get
            Set
                Me("SearchAll") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("True")>
        Public Property ShowFeatures() As Boolean
            Get
                Return CType(Me("ShowFeatures"), Boolean)
            End Get
            Set
                Me("ShowFeatures") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property SavedSort() As String
            Get
                Return CType(Me("SavedSort"), String)
            End Get
            Set
                Me("SavedSort") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public Property SavedDevRef() As Integer
            Get
                Return CType(Me("SavedDevRef"), Integer)
            End Get
            Set
                Me("SavedDevRef") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public Property Code() As Integer
            Get
                Return CType(Me("Code"), Integer)
            End Get
            Set
                Me("Code") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property ScriptName() As String
            Get
                Return CType(Me("ScriptName"), String)
            End Get
            Set
                Me("ScriptName") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property ScriptParms() As String
            Get
                Return CType(Me("ScriptParms"), String)
            End Get
            Set
                Me("ScriptParms") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property ScriptEntryPoint() As String
            Get
                Return CType(Me("ScriptEntryPoint"), String)
            End Get
            Set
                Me("ScriptEntryPoint") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property ValueChangesOnly() As Boolean
            Get
                Return CType(Me("ValueChangesOnly"), Boolean)
            End Get
            Set
                Me("ValueChangesOnly") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property WindowsLocked() As Boolean
            Get
                Return CType(Me("WindowsLocked"), Boolean)
            End Get
            Set
                Me("WindowsLocked") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("True")>
        Public Property UpgradeSettings() As Boolean
            Get
                Return CType(Me("UpgradeSettings"), Boolean)
            End Get
            Set
                Me("UpgradeSettings") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Public Property BlockedRefs() As Global.System.Collections.Specialized.StringCollection
            Get
                Return CType(Me("BlockedRefs"), Global.System.Collections.Specialized.StringCollection)
            End Get
            Set
                Me("BlockedRefs") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Public Property SelectedRefs() As Global.System.Collections.Specialized.StringCollection
            Get
                Return CType(Me("SelectedRefs"), Global.System.Collections.Specialized.StringCollection)
            End Get
            Set
                Me("SelectedRefs") = value
            End Set
        End Property

    End Class

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(),
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>
    Friend Module MySettingsProperty

        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")>
        Friend ReadOnly Property Settings() As Global.briroRo.My.MySettings
            Get
                Return Global.briroRo.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace

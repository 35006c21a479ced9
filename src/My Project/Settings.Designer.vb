Namespace My

    ' The user-scoped settings of Settings.settings: the RENTELIO folder, the audio graph colours
    ' and the subtitle font and colour chosen in FrmPreferences.
    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "16.0.0.0"),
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
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property RENTELIO_Folder() As String
            Get
                Return CType(Me("RENTELIO_Folder"), String)
            End Get
            Set
                Me("RENTELIO_Folder") = Value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public Property GraphColor() As Integer
            Get
                Return CType(Me("GraphColor"), Integer)
            End Get
            Set
                Me("GraphColor") = Value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("White")>
        Public Property SubtitlesColor() As Global.System.Drawing.Color
            Get
                Return CType(Me("SubtitlesColor"), Global.System.Drawing.Color)
            End Get
            Set
                Me("SubtitlesColor") = Value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("Segoe UI, 14.25pt")>
        Public Property SubtitlesFont() As Global.System.Drawing.Font
            Get
                Return CType(Me("SubtitlesFont"), Global.System.Drawing.Font)
            End Get
            Set
                Me("SubtitlesFont") = Value
            End Set
        End Property
    End Class

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(),
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>
    Friend Module MySettingsProperty

        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")>
        Friend ReadOnly Property Settings() As Global.Study_RENTELIO_Editor.My.MySettings
            Get
                Return Global.Study_RENTELIO_Editor.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace

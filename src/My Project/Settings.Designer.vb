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
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property DarkModeSupport() As Global.System.Boolean
            Get
                Return CType(Me("DarkModeSupport"), Global.System.Boolean)
            End Get
            Set
                Me("DarkModeSupport") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property DefaultFont() As Global.System.String
            Get
                Return CType(Me("DefaultFont"), Global.System.String)
            End Get
            Set
                Me("DefaultFont") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("11")>
        Public Property DefaultFontSize() As Global.System.Single
            Get
                Return CType(Me("DefaultFontSize"), Global.System.Single)
            End Get
            Set
                Me("DefaultFontSize") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("True")>
        Public Property SettingsUpdateRequired() As Global.System.Boolean
            Get
                Return CType(Me("SettingsUpdateRequired"), Global.System.Boolean)
            End Get
            Set
                Me("SettingsUpdateRequired") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property DefaultApplication() As Global.System.String
            Get
                Return CType(Me("DefaultApplication"), Global.System.String)
            End Get
            Set
                Me("DefaultApplication") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property DefaultSpellCheckerLanguage() As Global.System.String
            Get
                Return CType(Me("DefaultSpellCheckerLanguage"), Global.System.String)
            End Get
            Set
                Me("DefaultSpellCheckerLanguage") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property DefaultCalendarFile() As Global.System.String
            Get
                Return CType(Me("DefaultCalendarFile"), Global.System.String)
            End Get
            Set
                Me("DefaultCalendarFile") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("928, 730")>
        Public Property FormSize() As Global.System.Drawing.Size
            Get
                Return CType(Me("FormSize"), Global.System.Drawing.Size)
            End Get
            Set
                Me("FormSize") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("0, 0")>
        Public Property FormLocation() As Global.System.Drawing.Point
            Get
                Return CType(Me("FormLocation"), Global.System.Drawing.Point)
            End Get
            Set
                Me("FormLocation") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("Normal")>
        Public Property FormWindowState() As Global.System.Windows.Forms.FormWindowState
            Get
                Return CType(Me("FormWindowState"), Global.System.Windows.Forms.FormWindowState)
            End Get
            Set
                Me("FormWindowState") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("Black")>
        Public Property WPFontColour() As Global.System.Drawing.Color
            Get
                Return CType(Me("WPFontColour"), Global.System.Drawing.Color)
            End Get
            Set
                Me("WPFontColour") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("White")>
        Public Property WPPageColour() As Global.System.Drawing.Color
            Get
                Return CType(Me("WPPageColour"), Global.System.Drawing.Color)
            End Get
            Set
                Me("WPPageColour") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property WPHideQAT() As Global.System.Boolean
            Get
                Return CType(Me("WPHideQAT"), Global.System.Boolean)
            End Get
            Set
                Me("WPHideQAT") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property WPRibbonMinimized() As Global.System.Boolean
            Get
                Return CType(Me("WPRibbonMinimized"), Global.System.Boolean)
            End Get
            Set
                Me("WPRibbonMinimized") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("PrintLayout")>
        Public Property WPActiveView() As Global.DevExpress.XtraRichEdit.RichEditViewType
            Get
                Return CType(Me("WPActiveView"), Global.DevExpress.XtraRichEdit.RichEditViewType)
            End Get
            Set
                Me("WPActiveView") = value
            End Set
        End Property
    End Class
End Namespace

Namespace My

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(),
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>
    Friend Module MySettingsProperty

        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")>
        Friend ReadOnly Property Settings() As Global.Essential_Office.My.MySettings
            Get
                Return Global.Essential_Office.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace

Namespace My

    ''' <summary>
    ''' HideModuleName lets code reach this property as My.Settings without naming the module.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()> _
    Friend Module MySettingsProperty

        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")> _
        Friend ReadOnly Property Settings() As Global.WireListTranslator.My.MySettings
            Get
                ' Hands back MySettings.Default instead of creating an instance, so each call
                ' reaches the same settings object.
                Return Global.WireListTranslator.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace

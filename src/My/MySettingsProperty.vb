Namespace My
    <Global.Microsoft.VisualBasic.HideModuleName(), _
     Global.System.Diagnostics.DebuggerNonUserCode()> _
    Friend Module MySettingsProperty

        <Global.System.ComponentModel.Design.HelpKeyword("My.Settings")> _
        Friend ReadOnly Property Settings() As MySettings
            Get
                ' Every My.Settings access returns the one shared MySettings.Default instance.
                Return MySettings.Default
            End Get
        End Property
    End Module
End Namespace

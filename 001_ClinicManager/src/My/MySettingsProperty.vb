Namespace My
    ''' <summary>
    ''' The attribute lets callers write My.Settings directly, without naming the MySettingsProperty
    ''' module in between.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module MySettingsProperty
        Friend ReadOnly Property Settings() As Global.ClinicManager.My.MySettings
            Get
                Return Global.ClinicManager.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace

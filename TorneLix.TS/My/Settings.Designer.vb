Option Strict On
Option Explicit On

Namespace My

    '''<summary>
    '''My.Settings（設定クラス MySettings は My/MySettings.Designer.vb）
    '''</summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module MySettingsProperty

        Friend ReadOnly Property Settings() As Global.TorneLix.TS.My.MySettings
            Get
                Return Global.TorneLix.TS.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace

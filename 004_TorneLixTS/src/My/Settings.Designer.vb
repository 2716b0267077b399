Option Strict On
Option Explicit On

Namespace My

    '''<summary>
    '''アプリケーションの設定クラスです。
    '''</summary>
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        '''<summary>
        '''単位数表マスタの接続文字列（clsTanisuhyoMaster が実行時のパスで設定し直す）
        '''</summary>
        <Global.System.Configuration.ApplicationScopedSettingAttribute(), _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.ConnectionString), _
         Global.System.Configuration.DefaultSettingValueAttribute("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=..\TSDATA\DB\TanisuhyoMaster.mdb")> _
        Public ReadOnly Property TanisuhyoMasterConnectionString() As String
            Get
                Return CType(Me("TanisuhyoMasterConnectionString"), String)
            End Get
        End Property
    End Class

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module MySettingsProperty

        Friend ReadOnly Property Settings() As Global.TorneLix.TS.My.MySettings
            Get
                Return Global.TorneLix.TS.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace

Option Strict On
Option Explicit On

Namespace My

    '''<summary>
    '''アプリケーション設定。単位数表マスタの TableAdapter が既定の接続文字列を読む。
    '''</summary>
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.ConnectionString), _
         Global.System.Configuration.DefaultSettingValueAttribute("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=..\TSDATA\DB\TanisuhyoMaster.mdb")> _
        Public ReadOnly Property TanisuhyoMasterConnectionString() As String
            Get
                Return CType(Me("TanisuhyoMasterConnectionString"), String)
            End Get
        End Property
    End Class
End Namespace

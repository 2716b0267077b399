Option Strict On
Option Explicit On


Namespace My

    '''<summary>
    '''束縛された設定クラスを提供します。
    '''</summary>
    Partial Friend NotInheritable Class TsConfig
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As TsConfig = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New TsConfig), TsConfig)

#Region "My.Settings 自動保存機能"
#If _MyType = "WindowsForms" Then
        Private Shared addedHandler As Boolean

        Private Shared addedHandlerLockObject As New Object

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Private Shared Sub AutoSaveSettings(ByVal sender As Global.System.Object, ByVal e As Global.System.EventArgs)
            If My.Application.SaveMySettingsOnExit Then
                My.Settings.Save()
            End If
        End Sub
#End If
#End Region

        Public Shared ReadOnly Property [Default]() As TsConfig
            Get

#If _MyType = "WindowsForms" Then
                   If Not addedHandler Then
                        SyncLock addedHandlerLockObject
                            If Not addedHandler Then
                                AddHandler My.Application.Shutdown, AddressOf AutoSaveSettings
                                addedHandler = True
                            End If
                        End SyncLock
                    End If
#End If
                Return defaultInstance
            End Get
        End Property

        '''<summary>
        '''ApplicationMode の設定値を取得します。
        '''</summary>
        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("1")> _
        Public Property ApplicationMode() As Integer
            Get
                Return CType(Me("ApplicationMode"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("ApplicationMode") = value
            End Set
        End Property

        '''<summary>
        '''StandAloneDbName の設定値を取得します。
        '''</summary>
        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("TS.sdf")> _
        Public Property StandAloneDbName() As String
            Get
                Return CType(Me("StandAloneDbName"), String)
            End Get
            Set(ByVal value As String)
                Me("StandAloneDbName") = value
            End Set
        End Property

        '''<summary>
        '''StandAloneConectString の設定値を取得します。
        '''</summary>
        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("Data Source=TS.sdf")> _
        Public Property StandAloneConectString() As String
            Get
                Return CType(Me("StandAloneConectString"), String)
            End Get
            Set(ByVal value As String)
                Me("StandAloneConectString") = value
            End Set
        End Property

        '''<summary>
        '''SeamlessConectString の設定値を取得します。
        '''</summary>
        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("Server=localhost;Enlist=False;Uid=sa")> _
        Public Property SeamlessConectString() As String
            Get
                Return CType(Me("SeamlessConectString"), String)
            End Get
            Set(ByVal value As String)
                Me("SeamlessConectString") = value
            End Set
        End Property

        '''<summary>
        '''SeamlessDbName の設定値を取得します。
        '''</summary>
        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("OjtTsDb")> _
        Public Property SeamlessDbName() As String
            Get
                Return CType(Me("SeamlessDbName"), String)
            End Get
            Set(ByVal value As String)
                Me("SeamlessDbName") = value
            End Set
        End Property

        '''<summary>
        '''StandAloneBaseDir の設定値を取得します。
        '''</summary>
        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("C:\OJT\TS\DATA")> _
        Public Property StandAloneBaseDir() As String
            Get
                Return CType(Me("StandAloneBaseDir"), String)
            End Get
            Set(ByVal value As String)
                Me("StandAloneBaseDir") = value
            End Set
        End Property

        '''<summary>
        '''DairininMode の設定値を取得します。
        '''</summary>
        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("1")> _
        Public Property DairininMode() As Integer
            Get
                Return CType(Me("DairininMode"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("DairininMode") = value
            End Set
        End Property
    End Class
End Namespace

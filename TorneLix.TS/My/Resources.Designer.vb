Option Strict On
Option Explicit On

Namespace My.Resources

    '''<summary>
    '''アプリケーションのリソース（アイコン画像は Resources フォルダの埋め込みリソース）
    '''</summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        '''<summary>
        '''S1CLOfficeClient の設定ファイル（app.config）のひな形
        '''</summary>
        Friend ReadOnly Property S1CLCMSettingsTemplate() As String
            Get
                Return "<?xml version=""1.0"" encoding=""utf-8""?>" & vbCrLf & "<configuration>" & vbCrLf & "</configuration>" & vbCrLf
            End Get
        End Property
    End Module
End Namespace

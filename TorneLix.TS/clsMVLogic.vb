''' <summary>
''' マニュアルビューア（MV）との連携処理クラスです。
''' </summary>
Public NotInheritable Class clsMVLogic

    ''' <summary>
    ''' Private constructor: only the shared members are used.
    ''' </summary>
    Private Sub New()
    End Sub

    ''' <summary>
    ''' MV主画面の最新情報更新メニューに通信アイコンを表示するか（自動通信が有効な場合に表示）
    ''' </summary>
    Public Shared Function gfnIsDisplayTsushinIconForMnuMV() As Boolean
        ' Creates a new clsDenshiSeikyuRenkei on each call and returns its automatic-communication
        ' setting.
        Return New clsDenshiSeikyuRenkei().gfnShinchakuIsJidoTsuchin()
    End Function

End Class

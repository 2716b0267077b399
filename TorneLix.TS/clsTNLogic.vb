''' <summary>
''' 問い合わせ票入力（TN）との連携処理クラスです。
''' </summary>
Public NotInheritable Class clsTNLogic

    ''' <summary>問い合わせ票入力の実行ファイル名</summary>
    Private Const PCstrTNExeName As String = "ToiawasehyoNyuryoku.exe"

    ''' <summary>
    ''' The private constructor prevents instances, so callers use the shared methods only.
    ''' </summary>
    Private Sub New()
    End Sub

    ''' <summary>
    ''' 問い合わせ票入力を起動します。インストールされていない場合はメッセージを表示します。
    ''' </summary>
    ''' <param name="aSystemKubun">起動元のシステム区分</param>
    ''' <param name="astrDairininMode">代理人モード（"1":代理人、"0":事業所）</param>
    ''' <param name="astrJigyoshoNo">事業所番号</param>
    Public Shared Sub gsbStartTN(ByVal aSystemKubun As SystemKubun, ByVal astrDairininMode As String, ByVal astrJigyoshoNo As String)
        Dim strSetupPath As String = Nothing
        Try
            ' A read failure is swallowed, leaving strSetupPath Nothing so the next check treats
            ' it as not installed.
            strSetupPath = clsRegistry.gfnGetValue(clsRegistry.RegKeyTN, clsRegistry.ValueNameSetupPath)
        Catch ex As Exception
            ' キーがない場合は未インストール
        End Try

        Dim strExe As String = If(String.IsNullOrEmpty(strSetupPath), String.Empty, IO.Path.Combine(strSetupPath, PCstrTNExeName))
        ' A missing path, or an executable absent from that folder, shows E5111 and returns
        ' without launching.
        If String.IsNullOrEmpty(strExe) OrElse Not IO.File.Exists(strExe) Then
            clsMessageBox.gfnShowErrorMessage(ErrorMessage.E5111)
            Return
        End If

        ' Arguments are joined by single spaces in this order: the enum's integer value, the mode,
        ' then the number, so a kubun of 2 with "1" and "1234567" gives "2 1 1234567".
        Process.Start(strExe, String.Join(" ", CInt(aSystemKubun).ToString(), astrDairininMode, astrJigyoshoNo))
    End Sub

    ''' <summary>
    ''' TN主画面の最新情報更新メニューに通信アイコンを表示するか（自動通信が有効な場合に表示）
    ''' </summary>
    Public Shared Function gfnIsDisplayTsushinIconForMnuTN() As Boolean
        Return New clsDenshiSeikyuRenkei().gfnShinchakuIsJidoTsuchin()
    End Function

End Class

''' <summary>
''' 更新プログラム（SystemUpdate）から呼び出される電子請求受付システム連携クラス
''' </summary>
Public Class clsCmUketsukeRenkei

    ''' <summary>
    ''' アップデート確認（通信画面を表示してサーバーに問い合わせる）
    ''' </summary>
    ''' <param name="systemKbn">システム区分</param>
    ''' <param name="systemVersion">インストールバージョン</param>
    ''' <param name="osVer">OSバージョン</param>
    ''' <param name="clientConfirmDate">前回確認日時</param>
    ''' <param name="osSP">OS SPバージョン</param>
    ''' <param name="masterVersion">単位数表標準マスタバージョン</param>
    ''' <param name="cityCd">市町村番号(複数)</param>
    ''' <param name="masterVersions">地域生活支援事業マスタ情報取得日時(市町村番号ごと)</param>
    ''' <param name="jigyoshoNo">事業所番号(複数)</param>
    ''' <param name="jigyoshoIndex">事業所番号として送る事業所番号(複数)の位置</param>
    ''' <param name="resp">サーバーからの返却データ</param>
    ''' <returns>処理結果が正常(0001)の場合True</returns>
    Public Function gfnUpdateKakunin(ByVal systemKbn As String, ByVal systemVersion As String, ByVal osVer As String,
                                     ByVal clientConfirmDate As String, ByVal osSP As String, ByVal masterVersion As String,
                                     ByVal cityCd As List(Of String), ByVal masterVersions As List(Of String),
                                     ByVal jigyoshoNo As List(Of String), ByVal jigyoshoIndex As Integer,
                                     ByRef resp As DataSet) As Boolean
        ' Builds the request as string pairs keyed by the names of the RenkeiDataKey members; list
        ' arguments are joined with commas, and a Nothing list is sent as an empty string.
        Dim renkeiData As New Dictionary(Of String, String)
        ' Only one entry of jigyoshoNo is sent as the single office number; for example, with two
        ' numbers and jigyoshoIndex 2, Count 2 > 2 is False, so an empty string is sent instead.
        renkeiData(RenkeiDataKey.jigyoushoBangou.ToString()) = If(jigyoshoNo IsNot Nothing AndAlso jigyoshoNo.Count > jigyoshoIndex, jigyoshoNo(jigyoshoIndex), String.Empty)
        renkeiData(RenkeiDataKey.systemKubun.ToString()) = systemKbn
        renkeiData(RenkeiDataKey.installVersion.ToString()) = systemVersion
        renkeiData(RenkeiDataKey.osVersion.ToString()) = osVer
        renkeiData(RenkeiDataKey.osSpVersion.ToString()) = osSP
        renkeiData(RenkeiDataKey.zenkaiKakuninNichiji.ToString()) = clientConfirmDate
        renkeiData(RenkeiDataKey.tanisuhyouHyoujunMasterVersion.ToString()) = masterVersion
        ' For example, {"A", "B"} is sent as "A,B"; this field and the next two send every list
        ' entry, whatever jigyoshoIndex is.
        renkeiData(RenkeiDataKey.chikiSeikatsuShienMasterInfo.ToString()) = If(masterVersions Is Nothing, String.Empty, String.Join(",", masterVersions))
        renkeiData(RenkeiDataKey.jigyoushoBangouList.ToString()) = If(jigyoshoNo Is Nothing, String.Empty, String.Join(",", jigyoshoNo))
        renkeiData(RenkeiDataKey.shichousonBangouList.ToString()) = If(cityCd Is Nothing, String.Empty, String.Join(",", cityCd))

        Dim response As clsNetworkManager.Response
        ' The dialog carries out the server exchange; any result other than OK returns False and
        ' leaves resp untouched.
        Using frm As New frmCommunicate(ProcessName.updateKakunin, renkeiData)
            If frm.ShowDialog() <> DialogResult.OK Then Return False
            ' The response is read before the Using block disposes the form.
            response = frm.response
        End Using
        ' With no response or no DataSet, resp keeps whatever value the caller passed in.
        If response Is Nothing OrElse response.DataSet Is Nothing Then Return False

        ' resp is set before the result code is checked, so the caller receives the server data
        ' even when the function goes on to return False.
        resp = response.DataSet
        Dim dst As New dstResponse
        ' Copies the reply into the typed dstResponse; tables and columns that dstResponse does
        ' not define are dropped.
        dst.Merge(resp, True, MissingSchemaAction.Ignore)
        ' Only the first result row is checked, and an empty result table counts as success.
        If dst.ShoriKekkaJouhou.Count > 0 AndAlso dst.ShoriKekkaJouhou(0).KekkaCode <> clsConstNetwork.GCstrShoriKekkaNormal Then
            ' Shows the message ID and text returned by the server instead of a local message.
            clsMessageBox.gfnShowErrorMessageOfNetwork(dst.ShoriKekkaJouhou(0).MessageId, dst.ShoriKekkaJouhou(0).MessageNaiyou)
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' 資産ダウンロード（ダウンロード画面を表示してダウンロードする）
    ''' </summary>
    ''' <param name="folder">保存先フォルダ</param>
    ''' <param name="shisanDownloadJouhou">ダウンロードする資産のリスト</param>
    ''' <returns>全てダウンロードできた場合True</returns>
    Public Function gfnShisanDownload(ByVal folder As String, ByVal shisanDownloadJouhou As List(Of clsDownloadLogic.ShisanDownloadInfo)) As Boolean
        ' The return value of ShowDialog is ignored; only the form's shorikekkaFlag decides the
        ' result, and it is read before the Using block disposes the form.
        Using frm As New frmDownload(folder, shisanDownloadJouhou)
            frm.ShowDialog()
            Return frm.shorikekkaFlag
        End Using
    End Function

End Class

''' <summary>
''' A form that lists the versions of installed components, read from registry values, in a grid. On
''' Load it rescales every control's font when the screen DPI is not 96, then reads six registry
''' Version values through pfnGetRegistryValue. For each non-empty value it adds a row to the
''' Version table of DstVersionList, and then it adds six blank rows. The Shown and CellEnter
''' handlers keep the grid from showing a selected cell or holding focus, and the OK button closes
''' the form.
''' </summary>
Public Class frmVersionList

#Region "定数定義"

    ''' <summary>汎用レジストリバージョンパス</summary>
    Private Const GCstrCommonVersionPath As String = "HKEY_LOCAL_MACHINE\SOFTWARE\自立支援\"
    ''' <summary>簡易入力(障害福祉)レジストリバージョンパス</summary>
    Private Const GCstrShogaiHukushiVersionPath As String = "HKEY_LOCAL_MACHINE\SOFTWARE\自立支援\簡易入力V2\障害福祉サービス"
    ''' <summary>簡易入力(地域生活)レジストリバージョンパス</summary>
    Private Const GCstrTiikiSeikatsuVersionPath As String = "HKEY_LOCAL_MACHINE\SOFTWARE\自立支援\簡易入力V2\地域生活支援事業"
    ''' <summary>簡易入力(障害児施設支援)レジストリバージョンパス</summary>
    Private Const GCstrShogaijiShisetsuVersionPath As String = "HKEY_LOCAL_MACHINE\SOFTWARE\自立支援\簡易入力V2\障害児施設支援"
    ''' <summary>取込送信(自立支援)レジストリバージョンパス</summary>
    Private Const GCstrTorikomiSoshinVersionPath As String = "HKEY_LOCAL_MACHINE\SOFTWARE\自立支援\取込送信V2"
    ''' <summary>共通レジストリ国保パス</summary>
    Private Const GCstrKokuhoRegPath As String = "HKEY_LOCAL_MACHINE\SOFTWARE\kokuho\"
    ''' <summary>マニュアルビューア(国保)レジストリバージョンパス</summary>
    Private Const GCstrMVVersionPath As String = "HKEY_LOCAL_MACHINE\SOFTWARE\kokuho\ManualViewer"
    ''' <summary>問い合わせ票入力(国保)レジストリバージョンパス</summary>
    Private Const GCstrTNVersionPath As String = "HKEY_LOCAL_MACHINE\SOFTWARE\kokuho\ToiawasehyoNyuryoku"

    ''' <summary>
    ''' レジストリバージョン名
    ''' </summary>
    Private Const GCstrVersion As String = "Version"

#End Region


#Region "画面初期化処理"

    ''' <summary>
    ''' 描画後
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmVersionList_Shown(sender As Object, e As EventArgs) Handles Me.Shown

        ' This runs after the form is displayed, so that no row appears highlighted when the user
        ' first sees the grid.
        Me.dgvVersion.CurrentCell = Nothing

    End Sub

    ''' <summary>
    ''' 画面初期化処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmVersionList_Load(sender As Object, e As EventArgs) Handles Me.Load

        ' A Graphics object for this window reports the screen DPI. It is disposed once DpiX has
        ' been read.
        Dim WinDC As Drawing.Graphics = Drawing.Graphics.FromHwnd(Me.Handle)

        ' The ratio is 96 divided by the actual DPI. For example, at 120 DPI the ratio is 0.8, so
        ' a 10pt font becomes 8pt, while at 96 DPI nothing is changed.
        If WinDC.DpiX <> 96 Then
            '調整率を設定
            psbAdjustFontSize(Me, 96 / WinDC.DpiX)
        End If
        WinDC.Dispose()

        ' Each read yields an empty string when the key or value is missing or the read fails, so
        ' a component that is not installed simply gets no row.
        Dim lstrShogaiHukushiVersion As String = pfnGetRegistryValue(GCstrShogaiHukushiVersionPath, GCstrVersion)
        Dim lstrTiikiSeikatsuVersion As String = pfnGetRegistryValue(GCstrTiikiSeikatsuVersionPath, GCstrVersion)
        Dim lstrShogaijiVersion As String = pfnGetRegistryValue(GCstrShogaijiShisetsuVersionPath, GCstrVersion)
        Dim lstrTorikomiSoushinVersion As String = pfnGetRegistryValue(GCstrTorikomiSoshinVersionPath, GCstrVersion)
        Dim lstrMVVersion As String = pfnGetRegistryValue(GCstrMVVersionPath, GCstrVersion)
        Dim lstrTNVersion As String = pfnGetRegistryValue(GCstrTNVersionPath, GCstrVersion)

        With Me.DstVersionList.Version

            ' Rows are added in this fixed order, and only for the versions that were found.
            If Not String.IsNullOrEmpty(lstrShogaiHukushiVersion) Then
                '障害福祉取得出来た時
                .AddVersionRow("簡易入力システム(障害福祉サービス)", lstrShogaiHukushiVersion)
            End If

            If Not String.IsNullOrEmpty(lstrTiikiSeikatsuVersion) Then
                '地域生活支援事業取得出来た時
                .AddVersionRow("簡易入力システム(地域生活支援事業)", lstrTiikiSeikatsuVersion)
            End If

            If Not String.IsNullOrEmpty(lstrShogaijiVersion) Then
                '障害児施設支援取得出来た時
                .AddVersionRow("簡易入力システム(障害児支援)", lstrShogaijiVersion)
            End If

            If Not String.IsNullOrEmpty(lstrTorikomiSoushinVersion) Then
                '取込送信取得出来た時
                .AddVersionRow("取込送信システム", lstrTorikomiSoushinVersion)
            End If

            If Not String.IsNullOrEmpty(lstrMVVersion) Then
                'マニュアルビューア取得出来た時
                .AddVersionRow("マニュアルビューア", lstrMVVersion)
            End If

            If Not String.IsNullOrEmpty(lstrTNVersion) Then
                '問い合わせ票入力取得出来た時
                .AddVersionRow("問い合わせ票入力", lstrTNVersion)
            End If

            ' The loop runs six times (0 to 5) and appends blank rows after the found entries. For
            ' example, two found versions give eight rows in total.
            For lintCounter As Integer = 0 To 5
                .AddVersionRow(String.Empty, String.Empty)
            Next

        End With

    End Sub

#End Region

#Region "コントロールイベント"

    ''' <summary>
    ''' OKボタンクリック
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmdOK_Click(sender As Object, e As EventArgs) Handles cmdOK.Click
        'フォームを閉じる
        Me.Close()
    End Sub

    ''' <summary>
    ''' バージョンデータグリッドビューのセルEnter(フォーカスを設定することで任意のセルが選択状態にならないために作成)
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub dgvVersion_CellEnter(sender As Object, e As DataGridViewCellEventArgs) Handles dgvVersion.CellEnter
        Try
            ' Clearing ActiveControl takes focus away from the grid whenever a cell is entered, so
            ' no cell shows as selected. Any exception is ignored so that the grid's own event
            ' handling continues.
            Me.ActiveControl = Nothing
        Catch ex As Exception
            '処理なし
        End Try
    End Sub

#End Region

#Region "関数"

    ''' <summary>
    ''' レジストリ設定値取得処理
    ''' </summary>
    ''' <param name="astrRegistryPath">レジストリパス</param>
    ''' <param name="astrRegistryValueName">レジストリキー名</param>
    ''' <returns>成功：レジストリキーに登録されている値　失敗：空白</returns>
    ''' <remarks></remarks>
    Private Function pfnGetRegistryValue(astrRegistryPath As String, astrRegistryValueName As String) As String

        Try
            ' Registry.GetValue returns the supplied default "" when the value name is absent
            ' under an existing key, but returns Nothing when the key itself does not exist. In
            ' that case ToString throws, and the Catch turns that, like any access error, into an
            ' empty string.
            Return My.Computer.Registry.GetValue(astrRegistryPath, astrRegistryValueName, "").ToString
        Catch ex As Exception
            Return String.Empty
        End Try

    End Function

    ''' <summary>
    ''' オブジェクトフォント調整処理
    ''' </summary>
    ''' <param name="aobjContainer">処理を行うオブジェクト</param>
    ''' <param name="adblRatio">調整する率</param>
    ''' <remarks>処理を行うオブジェクトがコンテナである場合、再帰的に呼び出されます</remarks>
    Private Sub psbAdjustFontSize(aobjContainer As Control, adblRatio As Double)

        ' Containers are recursed into before their own font is replaced, so descendants are
        ' scaled first. Each control gets a new Font with the same name and style and its size
        ' multiplied by the ratio.
        Dim objCont As Control
        'コントロール分ループ
        For Each objCont In aobjContainer.Controls
            '子がある場合
            If objCont.HasChildren Then
                '再帰
                psbAdjustFontSize(objCont, adblRatio)
            End If
            Dim fr As FontStyle = objCont.Font.Style
            objCont.Font = New Drawing.Font(objCont.Font.Name, CSng(objCont.Font.Size * adblRatio), fr)
        Next

    End Sub

#End Region

End Class

' Loads three XML settings files for the update feature into memory and runs the update check
' flows that read and change them. UpdateInfo.xml and UpdateSetting.xml in the SETTING DATA folder
' each load into one cached DataRow. InstallInfo.xml in the RESOURCE folder loads into a cached
' DataTable with one row per install item. Per-column properties read and write those cached rows,
' and the psb...ToXmlWrite routines rebuild each file from the properties. Each of the four check
' entry points clears the caches through psbInitSettingData, records the current confirmation mode
' in shared state, then runs a fixed chain of check, download and install steps; the first step
' that fails ends the run with False. Three of them can mark a queued update by saving
' StartingUpdate as True, and they check that flag with the first InstallInfo row to report a
' pending update instead of starting another.
Imports System.IO
Imports System.Text
Imports System.Xml

''' <summary>
''' SCVCK011
''' </summary>
'''<remarks></remarks>
Public Class UpdateManager

    '========================================================================================
    ' クラス変数
    Private Shared _UpdateInfo As DataSet       ' UpdateInfo.XMLの値を格納する
    ''' <summary>
    ''' The three shared caches start as Nothing and are filled by the matching property on first
    ''' access. psbInitSettingData sets all three back to Nothing, which throws away unsaved edits
    ''' and makes the next access reread the file.
    ''' </summary>
    Private Shared _UpdateSetting As DataSet    ' UpdateSetting.XMLの値を格納する
    ''' <summary>
    ''' Unlike the other two, this cache is read from the RESOURCE folder, and psbInstallInfoNewFile
    ''' disposes any cached DataSet before replacing it.
    ''' </summary>
    Private Shared _InstallInfo As DataSet      ' InstallInfo.XMLの値を格納する
    '----------------------------------------------------------------------------------------
    '   ｸﾗｽ変数（UpdateInfo.XMLの値を格納する）
    '----------------------------------------------------------------------------------------
#Region "UpdateInfo.xml関連"
    ''' <summary>
    ''' UpdateInfo.XML用DataRow
    ''' </summary>
    ''' <returns></returns>
    Friend Shared ReadOnly Property UpdateInfo As DataRow       ' UpdateInfo.XML用DataRow
        Get

            ' The file is loaded only when nothing is cached. After the first successful read,
            ' every caller shares the same DataSet and sees the others' edits until
            ' psbInitSettingData clears it.
            If _UpdateInfo Is Nothing Then

                ' Dir returns an empty string when no file matches, so a missing file yields
                ' Nothing and leaves the cache empty. Every later access then checks the disk
                ' again, and each column property below turns that Nothing into an empty string.
                If Dir(SettingDataPath & "UpdateInfo.xml").Equals(String.Empty) Then
                    Return Nothing
                End If

                ' インスタンス生成
                _UpdateInfo = New DataSet()

                ' ファイルストリーム生成
                Dim fs As New FileStream(SettingDataPath & "UpdateInfo.xml", FileMode.Open, FileAccess.ReadWrite, FileShare.ReadWrite)
                ' The file is decoded explicitly as UTF-8, the encoding psbUpdateInfoToXmlWrite
                ' declares when it saves the file.
                Dim xmlSR As New StreamReader(fs, System.Text.Encoding.GetEncoding("UTF-8"))
                ' ReadXml infers the schema from the nesting. The root becomes the DataSet, the
                ' repeated child element becomes Tables(0), and each leaf element becomes a column
                ' named after it. That is why the column properties index by element name.
                _UpdateInfo.ReadXml(xmlSR)

                ' Closing the reader also closes the FileStream beneath it, which releases the
                ' file so the writer routines can overwrite it later.
                xmlSR.Close()
            End If

            ' Precondition: the file must yield at least one table with at least one row. Only
            ' that first row is ever read or written, so any further rows are ignored.
            Return _UpdateInfo.Tables(0).Rows(0)
        End Get
        '----------------------------------------------------------------------------------------
        ' DataSetのセットは現行でも行われていない
        ' 誤ってセットしてしまわないよう、Setterは削除する
        '----------------------------------------------------------------------------------------
    End Property
#Region "UpdateInfo.xmlのｶﾗﾑごとｶﾌﾟｾﾙ化"

    ''' <summary>
    ''' システム区分(C:請求情報送信 L:広域連合情報取込)
    '''          (1:障害福祉サービス     2:障害児支援       3:地域生活支援事業)
    '''          現行SCVCK010で使用されている
    ''' </summary>
    Friend Shared ReadOnly Property SystemKbn As String
        Get
            ' Every UpdateInfo column property follows this pattern: when the file is absent it
            ' returns an empty string instead of indexing a Nothing row.
            If UpdateInfo Is Nothing Then
                Return String.Empty
            End If
            ' The column name must match the element name in UpdateInfo.xml. ReplaceNull gets an
            ' empty string as its fallback before the value is turned into text.
            Return ReplaceNull(UpdateInfo("SystemKbn"), String.Empty).ToString
        End Get
    End Property
    ''' <summary>
    ''' マスター更新データの格納場所
    ''' </summary>
    Friend Shared ReadOnly Property UpdateInfo_MasterUpdatePath As String
        Get
            If UpdateInfo Is Nothing Then
                Return String.Empty
            End If
            Return ReplaceNull(UpdateInfo("MasterUpdatePath"), String.Empty).ToString
        End Get
    End Property

    ''' <summary>
    ''' アップデート処理中フラグ
    ''' </summary>
    Friend Shared Property StartingUpdate As String
        Get
            If UpdateInfo Is Nothing Then
                Return String.Empty
            End If
            ' Callers compare this text with Equals, which is case-sensitive. Only the exact text
            ' True, written by the entry points, counts as a pending update.
            Return ReplaceNull(UpdateInfo("StartingUpdate"), String.Empty).ToString
        End Get
        Set(value As String)
            If UpdateInfo IsNot Nothing Then
                ' This changes only the cached row. The file keeps its old value until
                ' psbUpdateInfoToXmlWrite runs, and a psbInitSettingData call in between discards
                ' the change. When the file is missing, the assignment is skipped silently.
                UpdateInfo("StartingUpdate") = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' アップデートリソースの有無チェック区分
    ''' </summary>
    Friend Shared Property UpdateCheckKbn As String
        Get
            If UpdateInfo Is Nothing Then
                Return String.Empty
            End If
            ' gfnCheckUpdateAuto and gfnCheckUpdateMasterChange pass this value to the install
            ' process as one of its arguments.
            Return ReplaceNull(UpdateInfo("UpdateCheckKbn"), String.Empty).ToString
        End Get
        Set(value As String)
            If UpdateInfo IsNot Nothing Then
                ' Like the other guarded setters here, this does nothing when UpdateInfo.xml is
                ' absent, and psbUpdateInfoToXmlWrite is the only thing that saves it.
                UpdateInfo("UpdateCheckKbn") = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' メッセージ非表示
    ''' </summary>
    Friend Shared Property MsgHide As String
        Get
            If UpdateInfo Is Nothing Then
                Return String.Empty
            End If
            Return ReplaceNull(UpdateInfo("MsgHide"), String.Empty).ToString
        End Get
        Set(value As String)
            If UpdateInfo IsNot Nothing Then
                UpdateInfo("MsgHide") = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' 自動アップデートリソースのzipのファイル名
    ''' </summary>
    Friend Shared Property AutoUpdateFileName As String
        Get
            If UpdateInfo Is Nothing Then
                Return String.Empty
            End If
            Return ReplaceNull(UpdateInfo("AutoUpdateFileName"), String.Empty).ToString
        End Get
        Set(value As String)
            UpdateInfo("AutoUpdateFileName") = value
        End Set
    End Property

    ''' <summary>
    ''' アップデート適用日付
    ''' </summary>
    Friend Shared Property UpdateConfirmDate As String
        Get
            If UpdateInfo Is Nothing Then
                Return String.Empty
            End If
            Return ReplaceNull(UpdateInfo("UpdateConfirmDate"), String.Empty).ToString
        End Get
        Set(value As String)
            If UpdateInfo IsNot Nothing Then
                UpdateInfo("UpdateConfirmDate") = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' 端末アップデート適用日付
    ''' </summary>
    Friend Shared Property ClientConfirmDate As String
        Get
            If UpdateInfo Is Nothing Then
                Return String.Empty
            End If
            Return ReplaceNull(UpdateInfo("ClientConfirmDate"), String.Empty).ToString
        End Get
        Set(value As String)
            If UpdateInfo IsNot Nothing Then
                UpdateInfo("ClientConfirmDate") = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' サーバ更新適用日付
    ''' </summary>
    Friend Shared Property ServerConfirmDate As String
        Get
            If UpdateInfo Is Nothing Then
                Return String.Empty
            End If
            Return ReplaceNull(UpdateInfo("ServerConfirmDate"), String.Empty).ToString
        End Get
        Set(value As String)
            If UpdateInfo IsNot Nothing Then
                UpdateInfo("ServerConfirmDate") = value
            End If
        End Set
    End Property

    '''<summary>
    '''システム名称
    '''</summary>
    Friend Shared ReadOnly Property SystemName As String
        Get
            ' This guard repeats the one inside SystemKbn, so a missing file gives an empty name
            ' either way.
            If UpdateInfo Is Nothing Then
                Return String.Empty
            End If

            ' Only the codes 1 to 5 have a name here. Any other SystemKbn, including an empty
            ' column, falls to Case Else and yields an empty string. The entry points put this
            ' name into the pending-update messages.
            Select Case SystemKbn
                Case "1"
                    Return "簡易入力システム（障害福祉サービス）"
                Case "2"
                    Return "簡易入力システム（障害児支援）"
                Case "3"
                    Return "簡易入力システム（地域生活支援事業）"
                Case "4"
                    Return "取込送信システム"
                Case "5"
                    Return "サポートソフトウェアインストーラ"
                Case Else
                    Return String.Empty
            End Select
        End Get
    End Property
#End Region
#End Region

    '----------------------------------------------------------------------------------------
    '   ｸﾗｽ変数(UpdateSetting.XMLの値を格納する)
    '----------------------------------------------------------------------------------------
#Region "UpdateSetting.xml関連"
    ''' <summary>
    ''' UpdateSetting.XML用DataRow
    ''' </summary>
    ''' <returns></returns>
    Friend Shared ReadOnly Property UpdateSetting As DataRow        ' UpdateSetting.XML用DataRow(外部アクセス不可)
        Get
            ' Unlike UpdateInfo, a missing UpdateSetting.xml is created on first access, so this
            ' property does not return Nothing for an absent file.
            If _UpdateSetting Is Nothing Then

                ' ファイルが無ければ作る
                If Dir(SettingDataPath & "UpdateSetting.xml").Equals(String.Empty) Then
                    ' Append is False, so the file is created fresh. This runs only after Dir
                    ' found no file, so an existing file is never overwritten here.
                    Dim sw As StreamWriter = New StreamWriter(SettingDataPath & "UpdateSetting.xml", False, System.Text.Encoding.GetEncoding("UTF-8"))

                    ' The template holds one tblUpdateSetting row with an empty UpdateKbn element,
                    ' so ReadXml infers that column and Rows(0) exists. Unlike the InstallInfo
                    ' template, this row is kept.
                    sw.Write("<?xml version=""1.0"" encoding=""UTF-8""?>" & "<dstUpdateSetting>" & "<tblUpdateSetting>" & "<UpdateKbn></UpdateKbn>" & "</tblUpdateSetting>" & "</dstUpdateSetting>")
                    sw.Close()
                End If

                ' インスタンス生成
                _UpdateSetting = New DataSet()

                ' ファイルストリーム生成
                Dim fs As New FileStream(SettingDataPath & "UpdateSetting.xml", FileMode.Open, FileAccess.ReadWrite, FileShare.ReadWrite)
                Dim xmlSR As New StreamReader(fs, System.Text.Encoding.GetEncoding("UTF-8"))
                _UpdateSetting.ReadXml(xmlSR)

                xmlSR.Close()
            End If

            ' Only the first row is used, matching the single row that the template and
            ' psbUpdateSettingToXmlWrite produce.
            Return _UpdateSetting.Tables(0).Rows(0)
        End Get
        '----------------------------------------------------------------------------------------
        ' DataSetのセットは現行でも行われていない
        ' 誤ってセットしてしまわないよう、Setterは削除する
        '----------------------------------------------------------------------------------------
    End Property

#Region "UpdateSetting.xmlのｶﾗﾑごとｶﾌﾟｾﾙ化"

    ''' <summary>
    ''' アップデート区分
    '''      (-1:未設定 1:自動アップデート 2:手動アップデート)
    ''' </summary>
    Friend Shared Property UpdateKbn As Integer
        Get
            If UpdateSetting Is Nothing Then
                Return PCintAutoUpdateKbn_None
            End If
            ' ReplaceNull falls back to PCintAutoUpdateKbn_None before CInt converts; for example,
            ' an element holding 2 gives the integer 2. gfnCheckUpdateAuto treats a result equal
            ' to PCintAutoUpdateKbn_None as no mode chosen yet.
            Return CInt(ReplaceNull(UpdateSetting("UpdateKbn"), PCintAutoUpdateKbn_None))
        End Get
        Set(value As Integer)
            If UpdateSetting IsNot Nothing Then
                ' The value is stored only in the cached row. psbUpdateSettingToXmlWrite writes it
                ' back as its integer text.
                UpdateSetting("UpdateKbn") = value
            End If
        End Set
    End Property

#End Region
#End Region

    '----------------------------------------------------------------------------------------
    '   ｸﾗｽ変数（InstallInfo.XMLの値を格納する）
    '----------------------------------------------------------------------------------------
#Region "InstallInfo.xml関連"
    ''' <summary>
    ''' InstallInfo.XML用DataTable
    ''' </summary>
    ''' <returns></returns>
    Friend Shared ReadOnly Property InstallInfo As DataTable        ' InstallInfo.XML用DataTable
        Get
            ' A reload here goes through psbInstallInfoNewFile with False, so rows already in the
            ' file are kept and only a freshly created template row is cleared.
            If _InstallInfo Is Nothing Then
                psbInstallInfoNewFile(False)
            End If

            ' 戻り先をDataBindするかもしれないので参照渡し
            Return _InstallInfo.Tables(0)
        End Get
        '----------------------------------------------------------------------------------------
        ' DataSetのセットは現行でも行われていない
        ' 誤ってセットしてしまわないよう、Setterは削除する
        '----------------------------------------------------------------------------------------
    End Property

#Region "InstallInfo.xmlのｶﾗﾑごとｶﾌﾟｾﾙ化"

    ''' <summary>
    ''' インストール区分(0'自動アップデート,1'障害福祉サービスインストール,2'資産インストール,　L:広域連合情報取込)
    ''' </summary>
    ''' <remarks>行に対するIndexがインジェクション・メソッドの引数</remarks>
    Friend Shared Property InstallKbn(aintIndex As Integer) As String
        Get
            ' This is the guard for every indexed InstallInfo property. An empty table gives an
            ' empty string, but a non-empty table still requires aintIndex to be from 0 to
            ' Rows.Count - 1, or the row lookup throws.
            If InstallInfo Is Nothing OrElse InstallInfo.Rows.Count = 0 Then
                Return String.Empty
            End If
            ' Rows added by pfnInstallInfoNewRow hold DBNull in every column, and the empty-string
            ' fallback makes them read as empty text.
            Return ReplaceNull(InstallInfo.Rows(aintIndex)("InstallKbn"), String.Empty).ToString
        End Get
        Set(value As String)
            If InstallInfo IsNot Nothing AndAlso InstallInfo.Rows.Count > 0 Then
                ' On an empty table the write is dropped silently, so a row must first be added
                ' with pfnInstallInfoNewRow. The change stays in memory until
                ' psbInstallInfoToXmlWrite saves the table.
                InstallInfo.Rows(aintIndex)("InstallKbn") = value
            End If
        End Set
    End Property
    ''' <summary>
    ''' リソースファイル名
    ''' </summary>
    ''' <remarks>行に対するIndexがインジェクション・メソッドの引数</remarks>
    Friend Shared Property ResourceFileName(aintIndex As Integer) As String
        Get
            If InstallInfo Is Nothing OrElse InstallInfo.Rows.Count = 0 Then
                Return String.Empty
            End If
            ' The same guard and index rule apply to each column property below; only the column
            ' name differs.
            Return ReplaceNull(InstallInfo.Rows(aintIndex)("ResourceFileName"), String.Empty).ToString
        End Get
        Set(value As String)
            If InstallInfo IsNot Nothing AndAlso InstallInfo.Rows.Count > 0 Then
                InstallInfo.Rows(aintIndex)("ResourceFileName") = value
            End If
        End Set
    End Property
    ''' <summary>
    ''' マスター更新データの格納場所
    ''' </summary>
    ''' <remarks>行に対するIndexがインジェクション・メソッドの引数</remarks>
    Friend Shared Property InstallInfo_MasterUpdatePath(aintIndex As Integer) As String
        Get
            If InstallInfo Is Nothing OrElse InstallInfo.Rows.Count = 0 Then
                Return String.Empty
            End If
            Return ReplaceNull(InstallInfo.Rows(aintIndex)("MasterUpdatePath"), String.Empty).ToString
        End Get
        Set(value As String)
            If InstallInfo IsNot Nothing AndAlso InstallInfo.Rows.Count > 0 Then
                InstallInfo.Rows(aintIndex)("MasterUpdatePath") = value
            End If
        End Set
    End Property
    ''' <summary>
    ''' 資産区分(更新の場合、何の資産のインストールかを定義 00'自動アップデート,01'障害福祉サービス,02'障害児支援,03'地域生活支援事業,04'取込送信システム,05'サポートソフトウェアインストーラ)
    '''            (マスターの場合、何のマスター更新データかを定義 11'福祉単位数ﾏｽﾀ,12'児童単位数ﾏｽﾀ,13'地域単位数ﾏｽﾀ)
    ''' </summary>
    ''' <remarks>行に対するIndexがインジェクション・メソッドの引数</remarks>
    Friend Shared Property AssetsKbn(aintIndex As Integer) As String
        Get
            If InstallInfo Is Nothing OrElse InstallInfo.Rows.Count = 0 Then
                Return String.Empty
            End If
            ' gfnCheckUpdateManual, gfnCheckUpdateSeikyuSend and gfnCheckUpdateMasterChange read
            ' this column of row 0, together with InstallKbn, to choose which pending-update
            ' message to show.
            Return ReplaceNull(InstallInfo.Rows(aintIndex)("AssetsKbn"), String.Empty).ToString
        End Get
        Set(value As String)
            If InstallInfo IsNot Nothing AndAlso InstallInfo.Rows.Count > 0 Then
                InstallInfo.Rows(aintIndex)("AssetsKbn") = value
            End If
        End Set
    End Property
    ''' <summary>
    ''' 資産名称
    ''' </summary>
    ''' <remarks>行に対するIndexがインジェクション・メソッドの引数</remarks>
    Friend Shared Property AssetsName(aintIndex As Integer) As String
        Get
            If InstallInfo Is Nothing OrElse InstallInfo.Rows.Count = 0 Then
                Return String.Empty
            End If
            Return ReplaceNull(InstallInfo.Rows(aintIndex)("AssetsName"), String.Empty).ToString
        End Get
        Set(value As String)
            If InstallInfo IsNot Nothing AndAlso InstallInfo.Rows.Count > 0 Then
                InstallInfo.Rows(aintIndex)("AssetsName") = value
            End If
        End Set
    End Property
    ''' <summary>
    ''' 市町村コード
    ''' </summary>
    ''' <remarks>行に対するIndexがインジェクション・メソッドの引数</remarks>
    Friend Shared Property CityCode(aintIndex As Integer) As String
        Get
            If InstallInfo Is Nothing OrElse InstallInfo.Rows.Count = 0 Then
                Return String.Empty
            End If
            Return ReplaceNull(InstallInfo.Rows(aintIndex)("CityCode"), String.Empty).ToString
        End Get
        Set(value As String)
            If InstallInfo IsNot Nothing AndAlso InstallInfo.Rows.Count > 0 Then
                InstallInfo.Rows(aintIndex)("CityCode") = value
            End If
        End Set
    End Property
    ''' <summary>
    ''' インストール前バージョン
    ''' </summary>
    ''' <remarks>行に対するIndexがインジェクション・メソッドの引数</remarks>
    Friend Shared Property InstallVersion(aintIndex As Integer) As String
        Get
            If InstallInfo Is Nothing OrElse InstallInfo.Rows.Count = 0 Then
                Return String.Empty
            End If
            Return ReplaceNull(InstallInfo.Rows(aintIndex)("InstallVersion"), String.Empty).ToString
        End Get
        Set(value As String)
            If InstallInfo IsNot Nothing AndAlso InstallInfo.Rows.Count > 0 Then
                InstallInfo.Rows(aintIndex)("InstallVersion") = value
            End If
        End Set
    End Property
    ''' <summary>
    ''' インストール後バージョン
    ''' </summary>
    ''' <remarks>行に対するIndexがインジェクション・メソッドの引数</remarks>
    Friend Shared Property UpdateVersion(aintIndex As Integer) As String
        Get
            If InstallInfo Is Nothing OrElse InstallInfo.Rows.Count = 0 Then
                Return String.Empty
            End If
            ' gfnCheckUpdateManual and gfnCheckUpdateMasterChange show row 0's value in the E0030
            ' message.
            Return ReplaceNull(InstallInfo.Rows(aintIndex)("UpdateVersion"), String.Empty).ToString
        End Get
        Set(value As String)
            If InstallInfo IsNot Nothing AndAlso InstallInfo.Rows.Count > 0 Then
                InstallInfo.Rows(aintIndex)("UpdateVersion") = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' 資産名称を取得する
    ''' </summary>
    ''' <param name="astrAssetsKbn">参照したい資産区分</param>
    ''' <returns>資産名称</returns>
    ''' <remarks></remarks>
    Friend Shared ReadOnly Property AssetsNames(astrAssetsKbn As String) As String
        Get
            ' This is a pure lookup that does not touch InstallInfo. Keys are compared as exact
            ' strings, so 00 and 000 both map to the same name, while 1 or 011 fall to Case Else
            ' and return an empty string.
            Select Case astrAssetsKbn
                Case "00", "000"
                    Return "自動アップデート"
                Case "01"
                    Return "簡易入力システム（障害福祉サービス）"
                Case "02"
                    Return "簡易入力システム（障害児支援）"
                Case "03"
                    Return "簡易入力システム（地域生活支援事業）"
                Case "04"
                    Return "取込送信システム"
                Case "05"
                    Return "サポートソフトウェアインストーラ"
                Case "11"
                    Return "障害福祉サービス単位数表標準マスタ"
                Case "12"
                    Return "障害児支援単位数表標準マスタ"
                Case "13"
                    Return "地域生活支援単位数表マスタ"
                Case Else
                    Return String.Empty
            End Select
        End Get
    End Property
#End Region
#End Region
    '----------------------------------------------------------------------------------------
    '   ｸﾗｽ変数（ﾊﾟｽ定義）
    '----------------------------------------------------------------------------------------
#Region "ﾊﾟｽ定義"

    ''' <summary>
    ''' アップデートプログラム起動ﾊﾟｽ
    ''' </summary>
    Friend Shared ReadOnly Property UpdPath() As String
        Get
            ' The path is resolved relative to the executable's folder. With the program in
            ' C:\App\BIN this gives C:\App\BIN\..\UPD\, which Windows resolves to the sibling
            ' folder C:\App\UPD\. The trailing backslash lets the other paths be appended
            ' directly.
            Return My.Application.Info.DirectoryPath & "\..\UPD\"
        End Get
    End Property

    ''' <summary>
    ''' 各種設定ﾌｫﾙﾀﾞへのﾊﾟｽ
    ''' </summary>
    Friend Shared ReadOnly Property SettingDataPath() As String
        Get
            ' Substring(1, 13) on the 14-character literal drops its leading backslash and gives
            ' SETTING DATA\. The result is UpdPath followed by SETTING DATA\ with no doubled
            ' separator. UpdateInfo.xml and UpdateSetting.xml are read and saved here.
            Return UpdPath & "\SETTING DATA\".Substring(1, "\SETTING DATA\".Length - 1)
        End Get
    End Property

    ''' <summary>
    ''' リソースﾌｫﾙﾀﾞへのﾊﾟｽ
    ''' </summary>
    Friend Shared ReadOnly Property ResourcePath() As String
        Get
            ' The same trimming on the 10-character literal gives RESOURCE\. InstallInfo.xml is
            ' read and saved under this folder, and gfnCheckUpdateMasterChange passes it to
            ' gfnDeleteAllFile after installing.
            Return UpdPath & "\RESOURCE\".Substring(1, "\RESOURCE\".Length - 1)
        End Get
    End Property

#End Region

#Region "gfuncCheckUpdate"

    ''' <summary>
    ''' アップデートチェック
    ''' </summary>
    ''' <param name="astrSystemVersion">  [IN]  SYSTEM_VERSION</param>
    ''' <param name="astrJigyosyoNo">    [OUT] 事業所番号</param>
    ''' <param name="astrCityCd">        [OUT] 市町村コード</param>
    ''' <param name="astrCityName">      [OUT] 市町村名称</param>
    ''' <param name="astrMasterVersion"> [OUT] マスターバージョン</param>
    ''' <returns>True:成功 False:失敗(中断)</returns>
    ''' <remarks></remarks>
    Public Shared Function gfnCheckUpdateAuto(
                                astrSystemVersion As String,
                                Optional ByRef astrJigyosyoNo() As String = Nothing,
                                Optional ByRef astrCityCd() As String = Nothing,
                                Optional ByRef astrCityName() As String = Nothing,
                                Optional ByRef astrMasterVersion() As String = Nothing,
                                Optional ByRef astrUpdSystemName As String = Nothing,
                                Optional ByRef astrRelationSystemName() As String = Nothing,
                                Optional ByRef astrRelationSystemPath() As String = Nothing
                                    ) As Boolean

        ' This starts as Nothing and is handed to pfnGetUpdateInfo before any later step that uses
        ' it; each later step receives the same object.
        Dim objUpdate As clsTSRENKEI = Nothing                      ' 管理テーブルオブジェクト
        ' The flag starts True and is passed to pfnStartUpdateConfirmRun. After that call it
        ' decides whether a False result ends the run or sends it through the full check and
        ' download chain.
        Dim ablnSystemMsgHideSet As Boolean = True

        '-------------------------------------------------------------------------------------
        ' setting.xml読み込み
        '-------------------------------------------------------------------------------------
        Call psbInitSettingData()
        ' A missing UpdateInfo.xml stops the auto check at once, before any mode is recorded or
        ' any dialog is shown.
        If UpdateInfo Is Nothing Then
            Return False
        End If

        ' アップデート確認区分=「自動アップデート」
        penmCurUpdateConfirmMode = enmUpdateConfirmMode.enmAutoUpdateConfirmMode

        '-------------------------------------------------------------------------------------
        ' 引数チェック、再起動チェック、実行中重複チェック
        '-------------------------------------------------------------------------------------
        If pfnCheckRunParameter(astrSystemVersion) = False Then
            ' The three prechecks run in this order after the confirmation mode has been recorded
            ' in shared state. The first one that fails ends the auto run before UpdateKbn is
            ' examined.
            Return False
        End If
        If pfnCheckRestart() = False Then
            Return False
        End If
        ' Environment.GetCommandLineArgs includes the executable path as its first element, so
        ' pfnArgsCheck receives the full command line of the current process.
        If pfnArgsCheck(Environment.GetCommandLineArgs) = False Then
            Return False
        End If

        ' When no update mode has been chosen yet, message I0010 and then the settings window are
        ' shown. UpdateKbn is read again through the property when it is passed to
        ' pfnAutoUpdateHanteiRun below, so that call sees the current cached value.
        If UpdateKbn = PCintAutoUpdateKbn_None Then
            Call frmMessage.gfnShowWindow("I0010", Nothing, False, False)
            Call frmUpdateSetting.gfnShowWindow()
        End If

        '-------------------------------------------------------------------------------------
        ' アップデート開始前確認
        '-------------------------------------------------------------------------------------
        If pfnStartUpdateConfirmRun(astrSystemVersion, astrCityCd, astrCityName, astrMasterVersion, astrUpdSystemName, astrRelationSystemName, astrRelationSystemPath, ablnSystemMsgHideSet) = False Then
            ' A True result from the start confirmation skips this whole block and goes straight
            ' to the install loop, for resources already downloaded. On False the flag decides:
            ' False ends the run, and True runs every check below in order, each returning False
            ' at its first failure.
            If ablnSystemMsgHideSet = False Then
                Return False
            End If

            '-------------------------------------------------------------------------------------
            ' アップデート区分判定
            '-------------------------------------------------------------------------------------
            If pfnAutoUpdateHanteiRun(UpdateKbn) = False Then
                Return False
            End If

            '-------------------------------------------------------------------------------------
            ' アップデート確認
            '-------------------------------------------------------------------------------------
            If pfnUpdateConfirmRun(astrJigyosyoNo, astrUpdSystemName, astrRelationSystemName, astrRelationSystemPath) = False Then
                Return False
            End If

            '-------------------------------------------------------------------------------------
            ' 管理テーブル読み込み
            '-------------------------------------------------------------------------------------
            If pfnGetUpdateInfo(astrSystemVersion, objUpdate, astrJigyosyoNo, astrCityCd, astrCityName, astrMasterVersion, True) = False Then
                Return False
            End If

            '-------------------------------------------------------------------------------------
            ' アップデートリソースの有無チェック
            '-------------------------------------------------------------------------------------
            If pfnUpdateResultRun(objUpdate, astrCityCd, astrCityName, astrMasterVersion, True) = False Then
                Return False
            End If

            '-------------------------------------------------------------------------------------
            ' サーバーOS判定
            '-------------------------------------------------------------------------------------
            If pfnOSVersionCheck(objUpdate) = False Then
                Return False
            End If

            '-------------------------------------------------------------------------------------
            ' インストール先ﾊﾟｽﾁｪｯｸ
            '-------------------------------------------------------------------------------------
            If pfnCheckInstallPath(SystemKbn) = False Then
                ' SystemKbn comes from the cached UpdateInfo row, so the path check uses the
                ' system code stored in UpdateInfo.xml.
                Return False
            End If

            '-------------------------------------------------------------------------------------
            ' リソースのダウンロード
            '-------------------------------------------------------------------------------------
            If pfnResourceDownload(objUpdate, astrSystemVersion, astrCityCd, astrCityName, astrMasterVersion) = False Then
                ' Control reaches the install loop below only after a successful download. The
                ' auto path itself never sets StartingUpdate or saves UpdateInfo.xml.
                Return False
            End If
        End If

        '-------------------------------------------------------------------------------------
        ' リソースのダウンロードが既に行われている場合
        '-------------------------------------------------------------------------------------
        Do
            '-------------------------------------------------------------------------------------
            ' アップデート処理実行(SCVCK011呼び出し)
            '-------------------------------------------------------------------------------------
            If pfnUpdateRunProcess(ResourcePath & "InstallInfo.xml", UpdateCheckKbn, Application.ExecutablePath, ResourcePath, UpdPath & "Install.log") = True Then
                ' The install step gets InstallInfo.xml in the RESOURCE folder, UpdateCheckKbn,
                ' this executable's path, the RESOURCE folder and a log path under UPD, and
                ' success returns True at once. Otherwise a warning offers a retry: OkCancel (1)
                ' combined with YesNo (4) gives 5, which the MsgBox style enumeration defines as
                ' RetryCancel, and every answer other than Cancel runs the install step again.
                Return True
            End If
            '-------------------------------------------------------------------------------------
            ' キャンセルが選択されるまで繰り返す
            '-------------------------------------------------------------------------------------
        Loop While MsgBox("アップデートがキャンセルされたか、アップデート処理に失敗したため、アップデートは行われませんでした。", MsgBoxStyle.OkCancel Or MsgBoxStyle.YesNo Or MsgBoxStyle.Exclamation, "警告") <> MsgBoxResult.Cancel

        '-------------------------------------------------------------------------------------
        ' アップデートをキャンセルしました
        '-------------------------------------------------------------------------------------
        Return False

    End Function

#End Region

#Region "gfnCheckUpdateManual"

    ''' <summary>
    ''' アップデートをチェックする
    ''' </summary>
    ''' <param name="astrSystemVersion">  [IN]  SYSTEM_VERSION</param>
    ''' <param name="astrJigyosyoNo">    [OUT] 事業所番号</param>
    ''' <param name="astrCityCd">        [OUT] 市町村コード</param>
    ''' <param name="astrCityName">      [OUT] 市町村名称</param>
    ''' <param name="astrMasterVersion"> [OUT] マスターバージョン</param>
    ''' <returns>True:成功 False:失敗(中断)</returns>
    ''' <remarks>手動アップデート起動、及び初回取得時の案内</remarks>
    Public Shared Function gfnCheckUpdateManual(
                                        astrSystemVersion As String,
                                        Optional ByRef astrJigyosyoNo() As String = Nothing,
                                        Optional ByRef astrCityCd() As String = Nothing,
                                        Optional ByRef astrCityName() As String = Nothing,
                                        Optional ByRef astrMasterVersion() As String = Nothing
                                        ) As Boolean


        ' Unlike the auto path, this manual path runs no startup prechecks and never opens the
        ' settings window.
        Dim objUpdate As clsTSRENKEI = Nothing                      ' 管理テーブルオブジェクト
        Dim astrCityCd_w() As String = Nothing
        Dim astrCityName_w() As String = Nothing
        Dim astrMasterVersion_w() As String = Nothing

        ' Arrays are reference types, so these locals point at the caller's arrays rather than at
        ' copies. The Replace below therefore also rewrites the elements the caller passed in.
        astrCityCd_w = astrCityCd
        astrCityName_w = astrCityName
        astrMasterVersion_w = astrMasterVersion

        ' SystemKbn is read here before psbInitSettingData runs, so it comes from whatever
        ' UpdateInfo row is already cached, or from the file if nothing is cached. For code 3
        ' every asterisk is removed from each master version, so 0102* becomes 0102; other codes
        ' leave the array as it is.
        If astrMasterVersion_w IsNot Nothing Then
            Select Case SystemKbn
                Case "3"
                    For intIcnt As Integer = 0 To astrMasterVersion_w.Length - 1

                        astrMasterVersion_w(intIcnt) = astrMasterVersion_w(intIcnt).Replace("*", "")

                    Next
            End Select
        End If

        '-------------------------------------------------------------------------------------
        ' setting.xml読み込み
        '-------------------------------------------------------------------------------------
        Call psbInitSettingData()
        ' Reset, then reload: the check sees the files as they are on disk now, and a missing
        ' UpdateInfo.xml ends the manual check with False.
        If UpdateInfo Is Nothing Then
            Return False
        End If

        ' The mode is stored in shared state before pfnUpdateConfirmRun, which gets Nothing for
        ' its three system-name outputs in this path.
        penmCurUpdateConfirmMode = enmUpdateConfirmMode.enmManualUpdateConfirmMode

        '-------------------------------------------------------------------------------------
        ' アップデート確認
        '-------------------------------------------------------------------------------------
        If pfnUpdateConfirmRun(astrJigyosyoNo, Nothing, Nothing, Nothing) = False Then
            Return False
        End If


        '-------------------------------------------------------------------------------------
        ' 「アップデートを開始しますか？」でYesされ、進行中の場合、進行済みのアップデートがあることを通知して終了
        '-------------------------------------------------------------------------------------
        If StartingUpdate.Equals("True") Then
            ' Reading InstallKbn(0) loads InstallInfo.xml from the RESOURCE folder. If the file
            ' had to be created, its template row is cleared, so the empty table gives an empty
            ' string and no message is shown. Only InstallKbn 1, or 2 with AssetsKbn 11, 12 or 13,
            ' returns here; any other pending combination falls through to a fresh check.
            Select Case InstallKbn(0)
                Case "1"
                    Call frmMessage.gfnShowWindow("E0030", {SystemName, UpdateVersion(0)}, False, False)
                    ' After the message this returns True, the same result a successfully queued
                    ' update gives.
                    Return True
                Case "2"
                    Select Case AssetsKbn(0)
                        Case "11", "12"
                            ' AssetsNames turns the asset code of row 0 into the display name
                            ' shown in the E0031 message.
                            Call frmMessage.gfnShowWindow("E0031", {AssetsNames(AssetsKbn(0))}, False, False)
                            Return True
                        Case "13"
                            Call frmMessage.gfnShowWindow("E0032", Nothing, False, False)
                            Return True
                    End Select
            End Select
        End If

        '-------------------------------------------------------------------------------------
        ' 最新アップデート取得（初回）
        '-------------------------------------------------------------------------------------
        If pfnGetUpdateInfo(astrSystemVersion, objUpdate, astrJigyosyoNo, astrCityCd_w, astrCityName_w, astrMasterVersion_w, True) = False Then
            ' Each remaining step returns False at its first failure and leaves StartingUpdate and
            ' UpdateInfo.xml unchanged. For system code 3, the working arrays passed on carry the
            ' versions without asterisks.
            Return False
        End If

        '-------------------------------------------------------------------------------------
        ' アップデートリソースの有無チェック
        '-------------------------------------------------------------------------------------
        If pfnUpdateResultRun(objUpdate, astrCityCd_w, astrCityName_w, astrMasterVersion_w, True) = False Then
            Return False
        End If

        '-------------------------------------------------------------------------------------
        ' サーバーOS判定
        '-------------------------------------------------------------------------------------
        If pfnOSVersionCheck(objUpdate) = False Then
            Return False
        End If

        '-------------------------------------------------------------------------------------
        ' インストール先ﾊﾟｽﾁｪｯｸ
        '-------------------------------------------------------------------------------------
        If pfnCheckInstallPath(SystemKbn) = False Then
            Return False
        End If

        '-------------------------------------------------------------------------------------
        ' リソースのダウンロード
        '-------------------------------------------------------------------------------------
        If pfnResourceDownload(objUpdate, astrSystemVersion, astrCityCd_w, astrCityName_w, astrMasterVersion_w) = False Then
            Return False
        End If

        '-------------------------------------------------------------------------------------
        ' 更新が存在した場合、
        ' アップデート処理中フラグの更新＆xmlの書き込みを行う
        '-------------------------------------------------------------------------------------
        Call frmMessage.gfnShowWindow("I0050", Nothing, False, False)

        ' The pending flag is set only after a successful download and message I0050, and it is
        ' saved at once. The next manual, SeikyuSend or master-change check then takes its
        ' pending-update branch.
        StartingUpdate = "True"
        ' This rewrites the whole UpdateInfo.xml from the cached row, so every other column is
        ' saved with its current cached value too.
        Call psbUpdateInfoToXmlWrite()

        Return True

    End Function

#End Region

#Region "gfnCheckUpdateSeikyuSend"

    ''' <summary>
    ''' 請求情報送信でアップデートをチェックする
    ''' </summary>
    ''' <param name="astrSystemVersion">  [IN]  SYSTEM_VERSION</param>
    ''' <param name="ablnSeikyuInfoSendKaHi">[IN/OUT] 請求情報送信可否</param>
    ''' <param name="astrJigyosyoNo">    [OUT] 事業所番号</param>
    ''' <param name="astrCityCd">        [OUT] 市町村コード</param>
    ''' <param name="astrCityName">      [OUT] 市町村名称</param>
    ''' <param name="astrMasterVersion"> [OUT] マスターバージョン</param>
    ''' <returns>True:成功 False:失敗(中断)</returns>
    ''' <remarks></remarks>
    Public Shared Function gfnCheckUpdateSeikyuSend(
                                            astrSystemVersion As String, 'SYSTEM_VERSION
                                            ByRef ablnSeikyuInfoSendKaHi As Boolean,
                                            Optional ByRef astrJigyosyoNo() As String = Nothing,
                                            Optional ByRef astrCityCd() As String = Nothing,
                                            Optional ByRef astrCityName() As String = Nothing,
                                            Optional ByRef astrMasterVersion() As String = Nothing
                                        ) As Boolean

        ' This path differs from the manual one in two ways. ablnSeikyuInfoSendKaHi is passed to
        ' pfnGetUpdateInfo and pfnUpdateResultRun in place of True, and it is set False on the
        ' later failure paths and on success.
        Dim objUpdate As clsTSRENKEI = Nothing                      ' 管理テーブルオブジェクト
        Dim astrCityCd_w() As String = Nothing
        Dim astrCityName_w() As String = Nothing
        Dim astrMasterVersion_w() As String = Nothing
        ' These lists collect the entries kept by the filter below; they are used only when the
        ' system code is 3.
        Dim ArListCode As New ArrayList
        Dim ArListName As New ArrayList
        Dim ArListVersion As New ArrayList


        astrCityCd_w = astrCityCd
        astrCityName_w = astrCityName
        astrMasterVersion_w = astrMasterVersion

        ' For system code 3, only entries whose master version contains an asterisk are kept, and
        ' the three arrays are filtered together by index, so astrCityCd and astrCityName must be
        ' at least as long as astrMasterVersion. For example, versions {0102*, 0101} with codes
        ' {A, B} give codes {A} and versions {0102}. If no version has an asterisk, all three
        ' become empty arrays, not Nothing.
        If astrMasterVersion_w IsNot Nothing Then
            Select Case SystemKbn
                Case "3"
                    For intIcnt As Integer = 0 To astrMasterVersion_w.Length - 1
                        If astrMasterVersion_w(intIcnt).Contains("*") Then
                            ArListCode.Add(astrCityCd_w(intIcnt))
                            ArListName.Add(astrCityName_w(intIcnt))
                            ArListVersion.Add(astrMasterVersion_w(intIcnt).Replace("*", ""))
                        End If

                    Next
                    ' ToArray with the String type gives typed String() arrays. These locals now
                    ' point at new arrays, so unlike the manual path the caller's arrays are not
                    ' changed.
                    astrCityCd_w = CType(ArListCode.ToArray(GetType(String)), String())
                    astrCityName_w = CType(ArListName.ToArray(GetType(String)), String())
                    astrMasterVersion_w = CType(ArListVersion.ToArray(GetType(String)), String())
            End Select
        End If

        '-------------------------------------------------------------------------------------
        ' setting.xml読み込み
        '-------------------------------------------------------------------------------------
        Call psbInitSettingData()
        If UpdateInfo Is Nothing Then
            Return False
        End If

        penmCurUpdateConfirmMode = enmUpdateConfirmMode.enmSeikyuInfoSendUpdateConfirmMode

        '-------------------------------------------------------------------------------------
        ' 「アップデートを開始しますか？」でYesされ、進行中の場合、進行済みのアップデートがあることを通知して終了
        '-------------------------------------------------------------------------------------
        If StartingUpdate.Equals("True") Then


            ' A pending update always ends this path with the send flag False and a True result,
            ' whether or not a message is shown. An InstallKbn or AssetsKbn outside the listed
            ' codes shows no message at all.
            Select Case InstallKbn(0)
                Case "1"
                    Call frmMessage.gfnShowWindow("E0040", {SystemName}, False, False)

                Case "2"
                    Select Case AssetsKbn(0)
                        Case "11", "12"
                            Call frmMessage.gfnShowWindow("E0041", {AssetsNames(AssetsKbn(0))}, False, False)

                        Case "13"
                            Call frmMessage.gfnShowWindow("E0042", Nothing, False, False)

                    End Select
            End Select

            ablnSeikyuInfoSendKaHi = False
            Return True
        End If

        '-------------------------------------------------------------------------------------
        ' 最新アップデート取得（初回）
        '-------------------------------------------------------------------------------------
        If pfnGetUpdateInfo(astrSystemVersion, objUpdate, astrJigyosyoNo, astrCityCd_w, astrCityName_w, astrMasterVersion_w, ablnSeikyuInfoSendKaHi) = False Then
            ' This method does not change the send flag itself on this failure path or the next
            ' one.
            Return False
        End If

        '-------------------------------------------------------------------------------------
        ' アップデートリソースの有無チェック
        '-------------------------------------------------------------------------------------
        If pfnUpdateResultRun(objUpdate, astrCityCd_w, astrCityName_w, astrMasterVersion_w, ablnSeikyuInfoSendKaHi) = False Then
            Return False
        End If

        '-------------------------------------------------------------------------------------
        ' サーバーOS判定
        '-------------------------------------------------------------------------------------
        If pfnOSVersionCheck(objUpdate) = False Then
            ' From the OS check onward, every failure also clears the send flag before returning
            ' False.
            ablnSeikyuInfoSendKaHi = False
            Return False
        End If

        '-------------------------------------------------------------------------------------
        ' インストール先ﾊﾟｽﾁｪｯｸ
        '-------------------------------------------------------------------------------------
        If pfnCheckInstallPath(SystemKbn) = False Then
            ablnSeikyuInfoSendKaHi = False
            Return False
        End If

        '-------------------------------------------------------------------------------------
        ' リソースのダウンロード
        '-------------------------------------------------------------------------------------
        If pfnResourceDownload(objUpdate, astrSystemVersion, astrCityCd_w, astrCityName_w, astrMasterVersion_w) = False Then
            ablnSeikyuInfoSendKaHi = False
            Return False
        End If

        ' Message I0090 replaces the manual path's I0050; the pending flag is then set and saved
        ' the same way.
        Call frmMessage.gfnShowWindow("I0090", Nothing, False, False)

        StartingUpdate = "True"

        Call psbUpdateInfoToXmlWrite()

        ' The flag is cleared even on success, so after a download has been queued the caller
        ' always receives False in it.
        ablnSeikyuInfoSendKaHi = False
        Return True

    End Function

#End Region

#Region "gfnShowUpdateSetting"

    ''' <summary>
    ''' アップデートオプションを表示する
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared Sub gfnShowUpdateSetting()

        ' This opens the same settings window that gfnCheckUpdateAuto shows when no update mode
        ' has been chosen.
        Call frmUpdateSetting.gfnShowWindow()

    End Sub

#End Region

#Region "gfnCheckUpdateMasterChange"

    ''' <summary>
    ''' 事業所・マスター変更でアップデートをチェックする
    ''' </summary>
    ''' <param name="astrSystemVersion">  [IN]  SYSTEM_VERSION</param>
    ''' <param name="ablnMC01Input">     [OUT] マスター更新実行有無</param>
    ''' <param name="astrJigyosyoNo">    [OUT] 事業所番号</param>
    ''' <param name="astrCityCd">        [OUT] 市町村コード</param>
    ''' <param name="astrCityName">      [OUT] 市町村名称</param>
    ''' <param name="astrMasterVersion"> [OUT] マスターバージョン</param>
    ''' <returns>True:成功 False:失敗(中断)</returns>
    ''' <remarks></remarks>
    Public Shared Function gfnCheckUpdateMasterChange(
                                                astrSystemVersion As String,
                                                ByRef ablnMC01Input As Boolean,
                                                Optional ByRef astrJigyosyoNo() As String = Nothing,
                                                Optional ByRef astrCityCd() As String = Nothing,
                                                Optional ByRef astrCityName() As String = Nothing,
                                                Optional ByRef astrMasterVersion() As String = Nothing
                                                    ) As Boolean

        Dim objUpdate As clsTSRENKEI = Nothing                      ' 管理テーブルオブジェクト
        ' This is set only when the wait-process install succeeds, and it becomes the return value
        ' of the install branch, so a cancelled retry loop returns False.
        Dim blnUpdated As Boolean = False

        '-------------------------------------------------------------------------------------
        ' setting.xml読み込み
        '-------------------------------------------------------------------------------------
        Call psbInitSettingData()
        If UpdateInfo Is Nothing Then
            Return False
        End If

        penmCurUpdateConfirmMode = enmUpdateConfirmMode.enmMasterChangeUpdateConfirmMode

        '-------------------------------------------------------------------------------------
        ' 「アップデートを開始しますか？」でYesされ、進行中の場合、進行済みのアップデートがあることを通知して終了
        '-------------------------------------------------------------------------------------
        If StartingUpdate.Equals("True") Then
            ' This check is narrower than the manual path. Only InstallKbn 1, or 2 with AssetsKbn
            ' 13, stops here with ablnMC01Input False; a pending 11 or 12 falls through to a fresh
            ' check.
            Select Case InstallKbn(0)
                Case "1"
                    Call frmMessage.gfnShowWindow("E0030", {SystemName, UpdateVersion(0)}, False, False)
                    ablnMC01Input = False
                    Return True
                Case "2"
                    Select Case AssetsKbn(0)
                        Case "13"
                            Call frmMessage.gfnShowWindow("E0032", Nothing, False, False)
                            ablnMC01Input = False
                            Return True
                    End Select
            End Select
        End If

        '-------------------------------------------------------------------------------------
        ' 最新アップデート取得（初回）
        '-------------------------------------------------------------------------------------
        If pfnGetUpdateInfo(astrSystemVersion, objUpdate, astrJigyosyoNo, astrCityCd, astrCityName, astrMasterVersion, True) = False Then
            Return False
        End If

        '-------------------------------------------------------------------------------------
        ' アップデートリソースの有無チェック
        '-------------------------------------------------------------------------------------
        If pfnUpdateResultRun(objUpdate, astrCityCd, astrCityName, astrMasterVersion, True) = False Then
            Return False
        End If

        ' Operator precedence makes this A OrElse B OrElse (C = False). The OS and path checks run
        ' when installer resources or standard master resources exist, or when
        ' UpdateResourceExistTaniMst is False. They are skipped only when neither of the first two
        ' holds and UpdateResourceExistTaniMst is True.
        If objUpdate.UpdateResourceExistInstaller _
        OrElse objUpdate.UpdateResourceExistTaniMstHyoJun _
        OrElse objUpdate.UpdateResourceExistTaniMst = False Then

            '-------------------------------------------------------------------------------------
            ' サーバーOS判定
            '-------------------------------------------------------------------------------------
            If pfnOSVersionCheck(objUpdate) = False Then
                Return False
            End If

            '-------------------------------------------------------------------------------------
            ' インストール先ﾊﾟｽﾁｪｯｸ
            '-------------------------------------------------------------------------------------
            If pfnCheckInstallPath(SystemKbn) = False Then
                Return False
            End If

        End If

        '-------------------------------------------------------------------------------------
        ' リソースのダウンロード
        '-------------------------------------------------------------------------------------
        If pfnResourceDownload(objUpdate, astrSystemVersion, astrCityCd, astrCityName, astrMasterVersion) = False Then
            Return False
        End If

        ' This repeats the test above, so the branch taken after the download matches whether the
        ' OS and path checks ran. True queues the update for later; False installs at once and
        ' waits on the install process.
        If objUpdate.UpdateResourceExistInstaller _
        OrElse objUpdate.UpdateResourceExistTaniMstHyoJun _
        OrElse objUpdate.UpdateResourceExistTaniMst = False Then
            Call frmMessage.gfnShowWindow("I0050", Nothing, False, False)

            StartingUpdate = "True"

            Call psbUpdateInfoToXmlWrite()

            ' A queued update reports no master input and returns True.
            ablnMC01Input = False
            Return True
        Else
            ' The install runs and is waited on. It gets InstallInfo.xml, UpdateCheckKbn, a third
            ' argument of two quote characters (the six-quote literal), the RESOURCE folder and
            ' the log path. Success sets both flags and leaves the loop without the warning;
            ' otherwise the same Retry and Cancel warning repeats until Cancel is chosen.
            Do
                '-------------------------------------------------------------------------------------
                ' アップデート処理実行(SCVCK011呼び出し)
                '-------------------------------------------------------------------------------------
                If pfnUpdateRunWaitProcess(ResourcePath & "InstallInfo.xml", UpdateCheckKbn, """""", ResourcePath, UpdPath & "Install.log") = True Then
                    blnUpdated = True
                    ablnMC01Input = True
                    Exit Do
                End If
                '-------------------------------------------------------------------------------------
                ' キャンセルが選択されるまで繰り返す
                '-------------------------------------------------------------------------------------
            Loop While MsgBox("アップデートがキャンセルされたか、アップデート処理に失敗したため、アップデートは行われませんでした。", MsgBoxStyle.OkCancel Or MsgBoxStyle.YesNo Or MsgBoxStyle.Exclamation, "警告") <> MsgBoxResult.Cancel

            '-------------------------------------------------------------------------------------
            ' リソース削除
            '-------------------------------------------------------------------------------------
            Call gfnDeleteAllFile(ResourcePath)
            ' gfnDeleteAllFile receives the RESOURCE folder after either outcome, before
            ' blnUpdated is returned: True after a successful install, False after Cancel.
            Return blnUpdated
        End If

    End Function

#End Region

#Region "psbUpdateSettingToXmlWrite"

    ''' <summary>
    ''' UpdateSetting.xml書き込み
    ''' </summary>
    ''' <remarks></remarks>
    Friend Shared Sub psbUpdateSettingToXmlWrite()

        If UpdateSetting Is Nothing Then
            Return
        End If

        ' The file is built node by node rather than with DataSet.WriteXml, so only UpdateKbn is
        ' written, under fixed names that match what the UpdateSetting reader infers.
        Dim xmlDoc As New XmlDocument
        Dim xmlDec As XmlDeclaration = Nothing
        Dim xmlDstUpdateInfo As XmlElement = Nothing      ' ROOT
        Dim xmlTblUpdateInfo As XmlElement = Nothing      ' 第1階層
        Dim xmlElem As XmlElement = Nothing
        Dim xmlTxt As XmlText = Nothing

        ' XML宣言の作成
        xmlDec = xmlDoc.CreateXmlDeclaration("1.0", "UTF-8", Nothing)
        ' The declaration names UTF-8, the encoding the loaders use when they read the file back.
        xmlDoc.AppendChild(xmlDec)

        '------------------------------------------------------------------------------
        ' 第0階層（Root）
        '------------------------------------------------------------------------------
        xmlDstUpdateInfo = xmlDoc.CreateElement("dstUpdateSetting")
        ' Whitespace nodes are added explicitly for layout; this one is a newline between the
        ' declaration and the root element.
        xmlDoc.AppendChild(xmlDoc.CreateSignificantWhitespace(vbLf))
        xmlDoc.AppendChild(xmlDstUpdateInfo)

        '------------------------------------------------------------------------------
        ' 第1階層
        '------------------------------------------------------------------------------
        xmlTblUpdateInfo = xmlDoc.CreateElement("tblUpdateSetting")
        ' Indentation is two spaces per level. The table element sits on its own line indented by
        ' 2 and its field by 4, and each closing tag is preceded by a newline and the parent's
        ' indent.
        xmlDstUpdateInfo.AppendChild(xmlDoc.CreateSignificantWhitespace(vbLf & Space(2)))
        xmlDstUpdateInfo.AppendChild(xmlTblUpdateInfo)
        xmlElem = xmlDoc.CreateElement("UpdateKbn")
        xmlTblUpdateInfo.AppendChild(xmlDoc.CreateSignificantWhitespace(vbLf & Space(4)))
        xmlTblUpdateInfo.AppendChild(xmlElem)
        ' The integer is written as decimal text, so a value of 2 becomes the text 2, which the
        ' UpdateKbn getter converts back with CInt.
        xmlTxt = xmlDoc.CreateTextNode(UpdateKbn.ToString)
        xmlElem.AppendChild(xmlTxt)
        xmlTblUpdateInfo.AppendChild(xmlDoc.CreateSignificantWhitespace(vbLf & Space(2)))

        ' 改行を入れる
        xmlDstUpdateInfo.AppendChild(xmlDoc.CreateSignificantWhitespace(vbLf))

        ' XMLファイルの保存
        xmlDoc.PreserveWhitespace = True
        ' PreserveWhitespace is True before Save, so the document is written with the hand-made
        ' whitespace nodes as laid out rather than reindented; Save replaces the existing file.
        xmlDoc.Save(SettingDataPath & "UpdateSetting.xml")

    End Sub

#End Region

#Region "psbUpdateInfoToXmlWrite"

    ''' <summary>
    ''' UpdateInfo.xml書き込み
    ''' </summary>
    ''' <remarks></remarks>
    Friend Shared Sub psbUpdateInfoToXmlWrite()

        If UpdateInfo Is Nothing Then
            Return
        End If

        ' This uses the same hand-built layout as psbUpdateSettingToXmlWrite, with root
        ' dstUpdateInfo and one tblUpdateInfo row. The element names must match the column names
        ' the getters use, or the next read would infer different columns.
        Dim xmlDoc As New XmlDocument
        Dim xmlDec As XmlDeclaration = Nothing
        Dim xmlDstUpdateInfo As XmlElement = Nothing      ' ROOT
        Dim xmlTblUpdateInfo As XmlElement = Nothing      ' 第1階層
        Dim xmlElem As XmlElement = Nothing
        Dim xmlTxt As XmlText = Nothing

        ' XML宣言の作成
        xmlDec = xmlDoc.CreateXmlDeclaration("1.0", "UTF-8", Nothing)
        xmlDoc.AppendChild(xmlDec)

        '------------------------------------------------------------------------------
        ' 第0階層（Root）
        '------------------------------------------------------------------------------
        xmlDstUpdateInfo = xmlDoc.CreateElement("dstUpdateInfo")
        xmlDoc.AppendChild(xmlDoc.CreateSignificantWhitespace(vbLf))
        xmlDoc.AppendChild(xmlDstUpdateInfo)

        '------------------------------------------------------------------------------
        ' 第1階層
        '------------------------------------------------------------------------------
        xmlTblUpdateInfo = xmlDoc.CreateElement("tblUpdateInfo")
        xmlDstUpdateInfo.AppendChild(xmlDoc.CreateSignificantWhitespace(vbLf & Space(2)))
        xmlDstUpdateInfo.AppendChild(xmlTblUpdateInfo)
        ' Exactly nine elements are written, each from its property getter. Any other element in
        ' the loaded file is not carried over, and the values come from the cached row, including
        ' edits not yet saved.
        xmlElem = xmlDoc.CreateElement("SystemKbn")
        xmlTblUpdateInfo.AppendChild(xmlDoc.CreateSignificantWhitespace(vbLf & Space(4)))
        xmlTblUpdateInfo.AppendChild(xmlElem)
        xmlTxt = xmlDoc.CreateTextNode(SystemKbn)
        xmlElem.AppendChild(xmlTxt)
        xmlElem = xmlDoc.CreateElement("MasterUpdatePath")
        xmlTblUpdateInfo.AppendChild(xmlDoc.CreateSignificantWhitespace(vbLf & Space(4)))
        xmlTblUpdateInfo.AppendChild(xmlElem)
        xmlTxt = xmlDoc.CreateTextNode(UpdateInfo_MasterUpdatePath)
        xmlElem.AppendChild(xmlTxt)
        xmlElem = xmlDoc.CreateElement("StartingUpdate")
        xmlTblUpdateInfo.AppendChild(xmlDoc.CreateSignificantWhitespace(vbLf & Space(4)))
        xmlTblUpdateInfo.AppendChild(xmlElem)
        xmlTxt = xmlDoc.CreateTextNode(StartingUpdate)
        xmlElem.AppendChild(xmlTxt)
        xmlElem = xmlDoc.CreateElement("UpdateCheckKbn")
        xmlTblUpdateInfo.AppendChild(xmlDoc.CreateSignificantWhitespace(vbLf & Space(4)))
        xmlTblUpdateInfo.AppendChild(xmlElem)
        xmlTxt = xmlDoc.CreateTextNode(UpdateCheckKbn)
        xmlElem.AppendChild(xmlTxt)
        xmlElem = xmlDoc.CreateElement("MsgHide")
        xmlTblUpdateInfo.AppendChild(xmlDoc.CreateSignificantWhitespace(vbLf & Space(4)))
        xmlTblUpdateInfo.AppendChild(xmlElem)
        xmlTxt = xmlDoc.CreateTextNode(MsgHide)
        xmlElem.AppendChild(xmlTxt)
        xmlElem = xmlDoc.CreateElement("AutoUpdateFileName")
        xmlTblUpdateInfo.AppendChild(xmlDoc.CreateSignificantWhitespace(vbLf & Space(4)))
        xmlTblUpdateInfo.AppendChild(xmlElem)
        xmlTxt = xmlDoc.CreateTextNode(AutoUpdateFileName)
        xmlElem.AppendChild(xmlTxt)
        xmlElem = xmlDoc.CreateElement("UpdateConfirmDate")
        xmlTblUpdateInfo.AppendChild(xmlDoc.CreateSignificantWhitespace(vbLf & Space(4)))
        xmlTblUpdateInfo.AppendChild(xmlElem)
        xmlTxt = xmlDoc.CreateTextNode(UpdateConfirmDate)
        xmlElem.AppendChild(xmlTxt)
        xmlElem = xmlDoc.CreateElement("ClientConfirmDate")
        xmlTblUpdateInfo.AppendChild(xmlDoc.CreateSignificantWhitespace(vbLf & Space(4)))
        xmlTblUpdateInfo.AppendChild(xmlElem)
        xmlTxt = xmlDoc.CreateTextNode(ClientConfirmDate)
        xmlElem.AppendChild(xmlTxt)
        xmlElem = xmlDoc.CreateElement("ServerConfirmDate")
        xmlTblUpdateInfo.AppendChild(xmlDoc.CreateSignificantWhitespace(vbLf & Space(4)))
        xmlTblUpdateInfo.AppendChild(xmlElem)
        xmlTxt = xmlDoc.CreateTextNode(ServerConfirmDate)
        xmlElem.AppendChild(xmlTxt)
        xmlTblUpdateInfo.AppendChild(xmlDoc.CreateSignificantWhitespace(vbLf & Space(2)))

        ' 改行を入れる
        xmlDstUpdateInfo.AppendChild(xmlDoc.CreateSignificantWhitespace(vbLf))

        ' XMLファイルの保存
        xmlDoc.PreserveWhitespace = True
        ' The file is written to SETTING DATA, where the UpdateInfo property reads it, and Save
        ' replaces the whole file.
        xmlDoc.Save(SettingDataPath & "UpdateInfo.xml")

    End Sub

#End Region

    '----------------------------------------------------------------------------------------
    '       InstallInfo.xmlのｶﾗﾑごとｶﾌﾟｾﾙ化
    '----------------------------------------------------------------------------------------
#Region "psbInstallInfoToXmlWrite"

    ''' <summary>
    ''' InstallInfo.Xmlへのデータセット
    ''' </summary>
    ''' <remarks></remarks>
    Friend Shared Sub psbInstallInfoToXmlWrite()

        ' Reading InstallInfo loads or creates the file first, so this writes whatever the cached
        ' table holds, including rows added or edited since loading.
        If InstallInfo Is Nothing Then
            Return
        End If

        Dim xmlDoc As New XmlDocument
        Dim xmlDec As XmlDeclaration = Nothing
        Dim xmlDstInstallInfo As XmlElement = Nothing      ' ROOT
        Dim xmlTblInstallInfo As XmlElement = Nothing      ' 第1階層
        Dim xmlElem As XmlElement = Nothing
        Dim xmlTxt As XmlText = Nothing

        ' XML宣言の作成
        xmlDec = xmlDoc.CreateXmlDeclaration("1.0", "UTF-8", Nothing)
        xmlDoc.AppendChild(xmlDec)

        '------------------------------------------------------------------------------
        ' 第0階層（Root）
        '------------------------------------------------------------------------------
        xmlDstInstallInfo = xmlDoc.CreateElement("dstInstallInfo")
        ' Root dstInstallInfo and row element tblInstallInfo match the template in
        ' psbInstallInfoNewFile, so a saved file reloads with the same table and columns.
        xmlDoc.AppendChild(xmlDoc.CreateSignificantWhitespace(vbLf))
        xmlDoc.AppendChild(xmlDstInstallInfo)

        '------------------------------------------------------------------------------
        ' 第1階層
        '------------------------------------------------------------------------------
        For intIcnt As Integer = 0 To InstallInfo.Rows.Count - 1
            ' Each row becomes one tblInstallInfo element, in table order, so row index i is
            ' element i on the next read. An empty table produces a root with only a newline
            ' inside.
            xmlTblInstallInfo = xmlDoc.CreateElement("tblInstallInfo")
            xmlDstInstallInfo.AppendChild(xmlDoc.CreateSignificantWhitespace(vbLf & Space(2)))
            xmlDstInstallInfo.AppendChild(xmlTblInstallInfo)
            xmlElem = xmlDoc.CreateElement("InstallKbn")
            xmlTblInstallInfo.AppendChild(xmlDoc.CreateSignificantWhitespace(vbLf & Space(4)))
            xmlTblInstallInfo.AppendChild(xmlElem)
            ' Values come through the indexed getters, so the DBNull columns of rows from
            ' pfnInstallInfoNewRow are written as empty elements.
            xmlTxt = xmlDoc.CreateTextNode(InstallKbn(intIcnt))
            xmlElem.AppendChild(xmlTxt)
            xmlElem = xmlDoc.CreateElement("ResourceFileName")
            xmlTblInstallInfo.AppendChild(xmlDoc.CreateSignificantWhitespace(vbLf & Space(4)))
            xmlTblInstallInfo.AppendChild(xmlElem)
            xmlTxt = xmlDoc.CreateTextNode(ResourceFileName(intIcnt))
            xmlElem.AppendChild(xmlTxt)
            xmlElem = xmlDoc.CreateElement("MasterUpdatePath")
            xmlTblInstallInfo.AppendChild(xmlDoc.CreateSignificantWhitespace(vbLf & Space(4)))
            xmlTblInstallInfo.AppendChild(xmlElem)
            xmlTxt = xmlDoc.CreateTextNode(InstallInfo_MasterUpdatePath(intIcnt))
            xmlElem.AppendChild(xmlTxt)
            xmlElem = xmlDoc.CreateElement("AssetsKbn")
            xmlTblInstallInfo.AppendChild(xmlDoc.CreateSignificantWhitespace(vbLf & Space(4)))
            xmlTblInstallInfo.AppendChild(xmlElem)
            xmlTxt = xmlDoc.CreateTextNode(AssetsKbn(intIcnt))
            xmlElem.AppendChild(xmlTxt)
            xmlElem = xmlDoc.CreateElement("AssetsName")
            xmlTblInstallInfo.AppendChild(xmlDoc.CreateSignificantWhitespace(vbLf & Space(4)))
            xmlTblInstallInfo.AppendChild(xmlElem)
            xmlTxt = xmlDoc.CreateTextNode(AssetsName(intIcnt))
            xmlElem.AppendChild(xmlTxt)
            xmlElem = xmlDoc.CreateElement("CityCode")
            xmlTblInstallInfo.AppendChild(xmlDoc.CreateSignificantWhitespace(vbLf & Space(4)))
            xmlTblInstallInfo.AppendChild(xmlElem)
            xmlTxt = xmlDoc.CreateTextNode(CityCode(intIcnt))
            xmlElem.AppendChild(xmlTxt)
            xmlElem = xmlDoc.CreateElement("InstallVersion")
            xmlTblInstallInfo.AppendChild(xmlDoc.CreateSignificantWhitespace(vbLf & Space(4)))
            xmlTblInstallInfo.AppendChild(xmlElem)
            xmlTxt = xmlDoc.CreateTextNode(InstallVersion(intIcnt))
            xmlElem.AppendChild(xmlTxt)
            xmlElem = xmlDoc.CreateElement("UpdateVersion")
            xmlTblInstallInfo.AppendChild(xmlDoc.CreateSignificantWhitespace(vbLf & Space(4)))
            xmlTblInstallInfo.AppendChild(xmlElem)
            xmlTxt = xmlDoc.CreateTextNode(UpdateVersion(intIcnt))
            xmlElem.AppendChild(xmlTxt)
            xmlTblInstallInfo.AppendChild(xmlDoc.CreateSignificantWhitespace(vbLf & Space(2)))
        Next intIcnt
        ' A closing newline goes before the root's end tag, as in the other two writers.
        xmlDstInstallInfo.AppendChild(xmlDoc.CreateSignificantWhitespace(vbLf))

        ' XMLファイルの保存
        xmlDoc.PreserveWhitespace = True
        ' The file is saved to the RESOURCE folder, the path both install loops pass to the
        ' install process.
        xmlDoc.Save(ResourcePath & "InstallInfo.xml")

    End Sub

#End Region

#Region "pfnInstallInfoNewRow"

    ''' <summary>
    ''' InstallInfoに行追加、OKなら行番号を返す
    ''' </summary>
    ''' <returns>失敗：-1 成功：行番号</returns>
    ''' <remarks></remarks>
    Friend Shared Function pfnInstallInfoNewRow() As Integer

        If InstallInfo Is Nothing Then
            Return -1
        Else
            InstallInfo.Rows.Add() ' 追加した行の各項目はDBNull
        End If

        ' The new row is last, so its index is Rows.Count - 1. With two existing rows the count
        ' becomes 3 and 2 is returned, ready for the indexed setters.
        Return InstallInfo.Rows.Count - 1
    End Function

#End Region

#Region "psbInstallInfoNewFile"

    ''' <summary>
    ''' InstallInfo.xmlを読み込む、無ければ作成後読み込む
    ''' </summary>
    ''' <remarks></remarks>
    Friend Shared Sub psbInstallInfoNewFile(ByVal ablnDataRowClearFlg As Boolean)

        ' Any previous DataSet is disposed and dropped before reloading, so tables handed out
        ' earlier are no longer the cached one.
        If _InstallInfo IsNot Nothing Then
            _InstallInfo.Dispose()
        End If

        '再インスタンス､前状態破棄がてら
        '★こうしないと、2回目以降の処理で作成済みの空行がMoveNextの初期状態の行となってしま
        'う、これを回避するためにインスタンスを再定義している。
        _InstallInfo = Nothing
        ' This flag is True only for a file that already exists. It is computed before the
        ' template is written and later decides whether rows are cleared.
        Dim ablnCreatedFlg As Boolean = Dir(ResourcePath & "InstallInfo.xml").Length > 0

        If ablnCreatedFlg = False Then
            ' The template holds one row with all eight InstallInfo elements empty, so ReadXml
            ' infers all eight columns even though that row is removed again below.
            Dim sw As StreamWriter = New StreamWriter(ResourcePath & "InstallInfo.xml", False, System.Text.Encoding.GetEncoding("UTF-8"))

            ' 項目名を書き込みます
            sw.Write("<?xml version=""1.0"" encoding=""UTF-8""?>" & "<dstInstallInfo>" &
                     "<tblInstallInfo>" &
                         "<InstallKbn></InstallKbn>" &
                         "<ResourceFileName></ResourceFileName>" &
                         "<MasterUpdatePath></MasterUpdatePath>" &
                         "<AssetsKbn></AssetsKbn>" &
                         "<AssetsName></AssetsName>" &
                         "<CityCode></CityCode>" &
                         "<InstallVersion></InstallVersion>" &
                         "<UpdateVersion></UpdateVersion>" &
                     "</tblInstallInfo>" &
                 "</dstInstallInfo>")
            sw.Close()
        End If

        '再インスタンス
        _InstallInfo = New DataSet()
        Dim fs As New FileStream(ResourcePath & "InstallInfo.xml", FileMode.Open, FileAccess.ReadWrite, FileShare.ReadWrite)
        Dim xmlSR As New StreamReader(fs, System.Text.Encoding.GetEncoding("UTF-8"))
        ' The schema is inferred from the file as in the other two loaders, and Tables(0) is the
        ' tblInstallInfo element.
        _InstallInfo.ReadXml(xmlSR)
        xmlSR.Close()
        ' レコードをクリアする
        ' 新規作成直後は空のレコードができているので削除する
        If ablnCreatedFlg = False OrElse ablnDataRowClearFlg = True Then
            ' Clearing rows keeps the inferred columns. A freshly created file loads one empty
            ' row, which is removed so the table starts with 0 rows. With ablnDataRowClearFlg
            ' True, an existing file's rows are dropped as well, but the file itself changes only
            ' when psbInstallInfoToXmlWrite saves.
            _InstallInfo.Tables(0).Rows.Clear()
        End If

    End Sub

#End Region

#Region "psbInitSettingData"

    ''' <summary>
    ''' SettingDataのXML用、Info系Dataをすべてリセットする
    ''' </summary>
    ''' <remarks></remarks>
    Friend Shared Sub psbInitSettingData()
        ' This only drops the references, without disposing, so the next property access rereads
        ' each file. Every check entry point calls this, and any unsaved edits in the caches are
        ' lost.
        _InstallInfo = Nothing
        _UpdateInfo = Nothing
        _UpdateSetting = Nothing
    End Sub

#End Region

End Class

' Holds the state of one send operation in clsSendData and reads string values from the local
' machine registry in clsRegistry. Callers fill clsSendData through its properties, and three of
' them do more than store a field. Setting JigyoshoNo recomputes the read-only ServiceId. Setting
' DataCountArray writes a SyoruiName into every entry of that array. Reading SendResultData stores
' a fallback result when no ResultCode is set, so that getter changes state. ShallowCopy
' duplicates the object field by field, so arrays and the dictionary stay shared between copies
' while nested structures are copied by value.
Option Strict On
Option Explicit On
Imports Microsoft.Win32

''' <summary>
''' Most properties only wrap a private field; the exceptions are JigyoshoNo, DataCountArray and
''' SendResultData, whose setters or getters run extra code. The nested structures describe the
''' items held in its array, dictionary and structure properties.
''' </summary>
Public Class clsSendData
    Implements ICloneable

    Private pblnDairinin As Boolean = False
    Private pstrSeikyuDate As String = String.Empty
    Private pstrVersion As String = String.Empty
    Private penmRenkeiKubun As RenkeiKubun = RenkeiKubun.Other
    Private pSeikyuFileArray As FileInfo() = Nothing
    Private pTaniVersionArray As TaniVersionInfo() = Nothing
    Private pstrJigyoshoNo As String = String.Empty
    Private pstrJigyoshoName As String = String.Empty
    Private pstrDairininName As String = String.Empty
    Private pstrKokuhoRengokaiCode As String = String.Empty
    Private pstrKokuhoRengokaiName As String = String.Empty
    Private penmKubun As SoshinKubun = SoshinKubun.Real
    ''' <summary>
    ''' Holds a WorkMode value and starts as WorkMode.J. It is reassigned only in the JigyoshoNo
    ''' setter, so ServiceId reports J until a number has been set.
    ''' </summary>
    Private pstrServiceId As WorkMode = WorkMode.J
    ''' <summary>
    ''' No initializer, so SoshinDate returns the default Date value until it is assigned.
    ''' </summary>
    Private pdtmSoshinDate As Date
    Private psrtJigyoshoMasterArray As JigyoshoMasterCheckInfo() = Nothing
    Private psrtCityMasterArray As CityMasterCheckInfo() = Nothing
    Private psrtShoguKaizenArray As ShoguKaizenInfo() = Nothing
    Private psrtDataCountArray As DataCountInfo() = Nothing
    Private psrtRirekiArray As RirekiInfo() = Nothing
    ''' <summary>
    ''' Starts as Nothing, unlike the arrays, which are set to Nothing explicitly; callers must
    ''' assign a dictionary before reading entries.
    ''' </summary>
    Private pSeikyuServiceList As SortedDictionary(Of ShikibetsuBango, SeikyuServiceInfo())
    Private pMasterData As MasterInfo = Nothing
    ''' <summary>
    ''' SendResultInfo is a structure, so Nothing here means its default value: every string field
    ''' is Nothing and HasLoginError is False. That state is what makes the SendResultData getter
    ''' apply its fallback.
    ''' </summary>
    Private pSendResultData As SendResultInfo = Nothing
    Private pstrUserId As String = String.Empty
    Private pstrPassword As String = String.Empty
    ''' <summary>
    ''' Defaults to True, so DisabledUserId is True unless a caller sets it to False.
    ''' </summary>
    Private pblnDisabledUserId As Boolean = True
    Private pstrTotatsuKekkaFilePath As String = String.Empty
    Private pstrTaniHyoujyunVersion As String = String.Empty
    Private pDuplicationCheckArray As DuplicationCheckInfo() = Nothing
    Private pDuplicationCheckFilePath As String = String.Empty
    Private pDuplicationCheckUserId As String = String.Empty
    ''' <summary>
    ''' 代理人フラグ
    ''' </summary>
    Public Property DairininFlag() As Boolean
        Get
            Return pblnDairinin
        End Get
        Set(ByVal value As Boolean)
            pblnDairinin = value
        End Set
    End Property
    ''' <summary>
    ''' 請求年月
    ''' </summary>
    Public Property SeikyuDate() As String
        Get
            Return pstrSeikyuDate
        End Get
        Set(ByVal value As String)
            pstrSeikyuDate = value
        End Set
    End Property
    ''' <summary>
    ''' バージョン
    ''' </summary>
    Public Property Version() As String
        Get
            Return pstrVersion
        End Get
        Set(ByVal value As String)
            pstrVersion = value
        End Set
    End Property
    ''' <summary>
    ''' 連携区分（「ソフトからの起動」はページ遷移のとき設定）
    ''' </summary>
    Public Property RenkeiKubun() As RenkeiKubun
        Get
            Return penmRenkeiKubun
        End Get
        Set(ByVal value As RenkeiKubun)
            penmRenkeiKubun = value
        End Set
    End Property
    ''' <summary>
    ''' 請求ファイルリスト
    ''' </summary>
    Public Property SeikyuFileArray() As FileInfo()
        Get
            Return pSeikyuFileArray
        End Get
        Set(ByVal value As FileInfo())
            pSeikyuFileArray = value
        End Set
    End Property
    ''' <summary>
    ''' 単位バージョン
    ''' </summary>
    Public Property TaniVersionArray() As TaniVersionInfo()
        Get
            Return pTaniVersionArray
        End Get
        Set(ByVal value As TaniVersionInfo())
            pTaniVersionArray = value
        End Set
    End Property
    ''' <summary>
    ''' 事業所番号
    ''' </summary>
    Public Property JigyoshoNo() As String
        Get
            Return pstrJigyoshoNo
        End Get
        Set(ByVal value As String)
            ' The number is stored first because the next call derives ServiceId from this field.
            ' Every assignment, even of an unchanged value, recomputes ServiceId through
            ' clsTSUtil.GetServiceByJigyoshoNo.
            pstrJigyoshoNo = value
            'サービスIDを設定する
            pstrServiceId = clsTSUtil.GetServiceByJigyoshoNo(pstrJigyoshoNo)
        End Set
    End Property
    ''' <summary>
    ''' 事業所名
    ''' </summary>
    Public Property JigyoshoName() As String
        Get
            Return pstrJigyoshoName
        End Get
        Set(ByVal value As String)
            pstrJigyoshoName = value
        End Set
    End Property
    ''' <summary>
    ''' 代理人の場合の代理人名
    ''' </summary>
    Public Property DairininName() As String
        Get
            Return pstrDairininName
        End Get
        Set(ByVal value As String)
            pstrDairininName = value
        End Set
    End Property
    ''' <summary>
    ''' 国保連合会コード
    ''' </summary>
    Public Property KokuhoRengokaiCode() As String
        Get
            Return pstrKokuhoRengokaiCode
        End Get
        Set(ByVal value As String)
            pstrKokuhoRengokaiCode = value
        End Set
    End Property
    ''' <summary>
    ''' 国保連合会名
    ''' </summary>
    Public Property KokuhoRengokaiName() As String
        Get
            Return pstrKokuhoRengokaiName
        End Get
        Set(ByVal value As String)
            pstrKokuhoRengokaiName = value
        End Set
    End Property
    ''' <summary>
    ''' 送信区分（本番／テスト）
    ''' </summary>
    Public Property Kubun() As SoshinKubun
        Get
            Return penmKubun
        End Get
        Set(ByVal value As SoshinKubun)
            penmKubun = value
        End Set
    End Property
    ''' <summary>
    ''' サービスＩＤ
    ''' </summary>
    Public ReadOnly Property ServiceId() As WorkMode
        Get
            Return pstrServiceId
        End Get
    End Property
    ''' <summary>
    ''' 送信日
    ''' </summary>
    Public Property SoshinDate() As Date
        Get
            Return pdtmSoshinDate
        End Get
        Set(ByVal value As Date)
            pdtmSoshinDate = value
        End Set
    End Property
    ''' <summary>
    ''' 事業所マスタキーチェック配列
    ''' </summary>
    Public Property JigyoshoMasterArray() As JigyoshoMasterCheckInfo()
        Get
            Return psrtJigyoshoMasterArray
        End Get
        Set(ByVal value As JigyoshoMasterCheckInfo())
            psrtJigyoshoMasterArray = value
        End Set
    End Property
    ''' <summary>
    ''' 市町村マスタキーチェック配列
    ''' </summary>
    Public Property CityMasterArray() As CityMasterCheckInfo()
        Get
            Return psrtCityMasterArray
        End Get
        Set(ByVal value As CityMasterCheckInfo())
            psrtCityMasterArray = value
        End Set
    End Property
    ''' <summary>
    ''' 処遇改善マスタキーチェック配列
    ''' </summary>
    Public Property ShoguKaizenArray() As ShoguKaizenInfo()
        Get
            Return psrtShoguKaizenArray
        End Get
        Set(ByVal value As ShoguKaizenInfo())
            psrtShoguKaizenArray = value
        End Set
    End Property
    ''' <summary>
    ''' データ件数配列（各識別番号のデータ件数）
    ''' </summary>
    Public Property DataCountArray() As DataCountInfo()
        Get
            Return psrtDataCountArray
        End Get
        Set(ByVal value As DataCountInfo())
            psrtDataCountArray = value
            ' Runs after the field is stored because psbSetSeikyuFileName reads the field. Arrays
            ' are reference types, so the names it writes land in the same array the caller passed
            ' in. Assigning Nothing makes the call fail when it reads the bounds.
            psbSetSeikyuFileName()
        End Set
    End Property
    ''' <summary>
    ''' 送信時処理履歴配列（処理履歴に追加する情報）
    ''' </summary>
    Public Property RirekiArray() As RirekiInfo()
        Get
            Return psrtRirekiArray
        End Get
        Set(ByVal value As RirekiInfo())
            psrtRirekiArray = value
        End Set
    End Property
    ''' <summary>
    ''' 請求ファイル内のサービス一覧（代理人アップロード時に事業者情報を取得する際に使用）
    ''' </summary>
    Public Property SeikyuServiceList() As SortedDictionary(Of ShikibetsuBango, SeikyuServiceInfo())
        Get
            Return pSeikyuServiceList
        End Get
        Set(ByVal value As SortedDictionary(Of ShikibetsuBango, SeikyuServiceInfo()))
            pSeikyuServiceList = value
        End Set
    End Property
    ''' <summary>
    ''' マスタ情報
    ''' </summary>
    Public Property MasterData() As MasterInfo
        Get
            Return pMasterData
        End Get
        Set(ByVal value As MasterInfo)
            pMasterData = value
        End Set
    End Property
    ''' <summary>
    ''' 送信結果
    ''' </summary>
    Public Property SendResultData() As SendResultInfo
        Get
            ' Fills the stored field before returning it, so the first read after a result without
            ' ResultCode changes this object. The structure comes back by value, so editing the
            ' returned copy does not change what is stored; callers must assign it back.
            psbSetSendResultData()
            Return pSendResultData
        End Get
        Set(ByVal value As SendResultInfo)
            pSendResultData = value
        End Set
    End Property
    ''' <summary>
    ''' ユーザーＩＤ
    ''' </summary>
    Public Property UserId() As String
        Get
            Return pstrUserId
        End Get
        Set(ByVal value As String)
            pstrUserId = value
        End Set
    End Property
    ''' <summary>
    ''' パスワード
    ''' </summary>
    Public Property Password() As String
        Get
            Return pstrPassword
        End Get
        Set(ByVal value As String)
            pstrPassword = value
        End Set
    End Property
    ''' <summary>
    ''' ユーザーＩＤ未検索時の処理
    ''' </summary>
    ''' <remarks>True:終了してしまう、False:再入力を即す</remarks>
    Public Property DisabledUserId() As Boolean
        Get
            Return pblnDisabledUserId
        End Get
        Set(ByVal value As Boolean)
            pblnDisabledUserId = value
        End Set
    End Property
    ''' <summary>
    ''' 取込処理結果ファイルのフルパス
    ''' </summary>
    Public Property TotatsuKekkaFilePath() As String
        Get
            Return pstrTotatsuKekkaFilePath
        End Get
        Set(ByVal value As String)
            pstrTotatsuKekkaFilePath = value
        End Set
    End Property
    ''' <summary>
    ''' 単位版情報
    ''' </summary>
    Public Property TaniHyoujyunVersion() As String
        Get
            Return pstrTaniHyoujyunVersion
        End Get
        Set(ByVal value As String)
            pstrTaniHyoujyunVersion = value
        End Set
    End Property
    ''' <summary>
    ''' 重複チェック配列
    ''' </summary>
    Public Property DuplicationCheckArray() As DuplicationCheckInfo()
        Get
            Return pDuplicationCheckArray
        End Get
        Set(ByVal value As DuplicationCheckInfo())
            pDuplicationCheckArray = value
        End Set
    End Property
    ''' <summary>
    ''' 重複チェックファイルのフルパス
    ''' </summary>
    Public Property DuplicationCheckFilePath() As String
        Get
            Return pDuplicationCheckFilePath
        End Get
        Set(ByVal value As String)
            pDuplicationCheckFilePath = value
        End Set
    End Property
    ''' <summary>
    ''' 重複チェックに使用するユーザーID
    ''' </summary>
    Public Property DuplicationCheckUserId() As String
        Get
            Return pDuplicationCheckUserId
        End Get
        Set(ByVal value As String)
            pDuplicationCheckUserId = value
        End Set
    End Property

#Region "-- システム処理用プロパティ --"
    ''' <summary>
    ''' Gives each DataCountInfo entry its SyoruiName. Two cases get a fixed name and Continue For
    ''' to skip the general step: J131 entries with a TeikyoDate that sorts before "201404", and
    ''' J121, J221, K122 or K221 entries whose RecordTypeCode is "05". Every other entry gets the
    ''' label clsLabeledEnumAttribute returns for its ShikibetsuBango.
    ''' </summary>
    Private Sub psbSetSeikyuFileName()
        ' Walks the array's own bounds, so an empty array does nothing. The array must not be
        ' Nothing.
        For i As Integer = Me.psrtDataCountArray.GetLowerBound(0) To Me.psrtDataCountArray.GetUpperBound(0)

            ' Elements are structures, but indexing the array writes SyoruiName into the stored
            ' element itself, not into a copy.
            Select Case Me.psrtDataCountArray(i).ShikibetsuBango
                Case ShikibetsuBango.J131
                    '2014/04より前の提供年月は介護給付費等明細書情報とする
                    If Me.psrtDataCountArray(i).TeikyoDate < "201404" Then
                        psrtDataCountArray(i).SyoruiName = "介護給付費等明細書情報"
                        Continue For
                    End If
                ' J141 and J211 have empty cases. They leave the Select at once and take the
                ' general label, like any unlisted value, and never reach the record-type check.
                Case ShikibetsuBango.J141
                Case ShikibetsuBango.J211
                ' For these four numbers, only RecordTypeCode "05" gets the fixed name; any other
                ' code, including Nothing, falls through to the label.
                Case ShikibetsuBango.J121, ShikibetsuBango.J221, ShikibetsuBango.K122, ShikibetsuBango.K221
                    '契約情報の場合
                    If Me.psrtDataCountArray(i).RecordTypeCode = "05" Then
                        psrtDataCountArray(i).SyoruiName = "契約情報"
                        Continue For
                    End If
            End Select
            ' Reached by every entry that did not take a Continue For above; the name comes from
            ' the label attached to the enum value.
            Me.psrtDataCountArray(i).SyoruiName = clsLabeledEnumAttribute.GetLabel(Me.psrtDataCountArray(i).ShikibetsuBango)
        Next
    End Sub
    ''' <summary>
    ''' A Nothing or empty ResultCode counts as no result. It then writes "11" when Kubun is Real
    ''' and "21" for any other Kubun, sets the caption, and clears ArriveNo. UserId, Password and
    ''' the other fields are left as they were. A non-empty ResultCode is never touched, so the
    ''' fallback applies only until a real code is stored.
    ''' </summary>
    Private Sub psbSetSendResultData()
        ' OrElse stops after IsNothing succeeds, so the Equals test only sees a non-Nothing code;
        ' both a missing and an empty string lead to the fallback.
        If IsNothing(pSendResultData.ResultCode) OrElse String.Empty.Equals(pSendResultData.ResultCode) Then
            If Me.penmKubun.Equals(SoshinKubun.Real) Then
                pSendResultData.ResultCode = "11"
            Else
                pSendResultData.ResultCode = "21"
            End If
            pSendResultData.ResultCodeCaption = "キャンセル"
            pSendResultData.ArriveNo = String.Empty
        End If
    End Sub
#End Region

    ''' <summary>
    ''' このオブジェクトの簡易コピーを返します。
    ''' </summary>
    ''' <returns> クラスのコピーとして作成されます</returns>
    ''' <remarks> クラスのコピーとして作成されます</remarks>
    Public Function ShallowCopy() As clsSendData
        ' Casts the result of the private ICloneable implementation. The copy and the original
        ' share every array and the SeikyuServiceList dictionary, so editing an element in one
        ' shows in the other. MasterData, SendResultData and the scalar fields are copied
        ' independently.
        Return CType(Me.Clone, clsSendData)
    End Function
    ''' <summary>
    ''' Private, yet still reachable by callers through an ICloneable reference. MemberwiseClone
    ''' copies each field without running any property setter, so ServiceId and the SyoruiName
    ''' values are not recomputed.
    ''' </summary>
    Private Function Clone() As Object Implements ICloneable.Clone
        Return Me.MemberwiseClone
    End Function

    ''' <summary>
    ''' 送信結果コード（共通部分の処理結果）
    ''' </summary>
    Public Structure SendResultInfo
        ''' <summary>結果コード</summary>
        Dim ResultCode As String
        ''' <summary>結果コードの名称</summary>
        Dim ResultCodeCaption As String
        ''' <summary>到着番号</summary>
        Dim ArriveNo As String
        ''' <summary>ユーザーID</summary>
        Dim UserId As String
        ''' <summary>パスワード</summary>
        Dim Password As String
        ''' <summary>最終接続時刻</summary>
        Dim LastConnectTime As String
        ''' <summary>ログインエラー有無</summary>
        Dim HasLoginError As Boolean
        ''' <summary>受付結果データ</summary>
        Dim ArriveResultData As String
    End Structure

    ''' <summary>
    ''' 送信時処理履歴情報
    ''' </summary>
    Public Structure RirekiInfo
        ''' <summary>ファイル種別</summary>
        Dim FileType As DataType
        ''' <summary>データ件数</summary>
        Dim Count As Integer
    End Structure
    ''' <summary>
    ''' 事業所マスタキーチェック情報
    ''' </summary>
    Public Structure JigyoshoMasterCheckInfo
        ''' <summary>事業所番号</summary>
        Dim JigyoshoNo As String
        ''' <summary>提供年月</summary>
        Dim TeikyoDate As String
    End Structure
    ''' <summary>
    ''' 市町村マスタキーチェック情報
    ''' </summary>
    Public Structure CityMasterCheckInfo
        ''' <summary>市町村番号</summary>
        Dim CityNo As String
        ''' <summary>提供年月</summary>
        Dim TeikyoDate As String
    End Structure
    ''' <summary>
    ''' 処遇改善マスタキーチェック情報
    ''' </summary>
    Public Structure ShoguKaizenInfo
        ''' <summary>都道府県番号</summary>
        Dim PrefectureNo As String
        ''' <summary>提供年月</summary>
        Dim TeikyoDate As String
    End Structure
    ''' <summary>
    ''' 送信時データ件数情報
    ''' </summary>
    Public Structure DataCountInfo
        ''' <summary>識別番号</summary>
        Dim ShikibetsuBango As ShikibetsuBango
        ''' <summary>レコード種別コード</summary>
        Dim RecordTypeCode As String
        ''' <summary>帳票名</summary>
        Dim SyoruiName As String
        ''' <summary>提供年月</summary>
        Dim TeikyoDate As String
        ''' <summary>レコード件数</summary>
        Dim Count As Integer
        ''' <summary>レコードエラー件数</summary>
        Dim ErrCount As Integer
        ''' <summary>送信レコード件数</summary>
        Dim SentCount As Integer
    End Structure

    ''' <summary>
    ''' Inside clsSendData this name refers to this structure, which is the element type of
    ''' SeikyuFileArray.
    ''' </summary>
    Public Structure FileInfo
        Dim FileType As DataType
        Dim FilePath As String
        Dim FilePathTemp As String
        Dim FileHash As String
    End Structure

    ''' <summary>
    ''' Element type of DuplicationCheckArray; its fields are plain public values with no checks of
    ''' their own.
    ''' </summary>
    Public Structure DuplicationCheckInfo
        Public ShikibetsuBango As ShikibetsuBango
        Public TeikyoDate As String
        Public RecordShubetsuCode As String
        Public ShichosonBango As String
        Public TotatsuBango As String
        Public JukyushashoBango As String
        Public JigyoshoBango As String
        Public JogengakuKanriJigyoshoBango As String
        Public YoshikiShubetsuBango As String
        Public KeiyakuInfoCount As Integer
    End Structure

    ''' <summary>
    ''' マスタ情報
    ''' </summary>
    Public Structure MasterInfo
        ''' <summary>事業所番号</summary>
        Public JigyoshoNo As String
        ''' <summary>名称カナ</summary>
        Public MeishoKana As String
        ''' <summary>名称漢字</summary>
        Public MeishoKanji As String
        ''' <summary>郵便番号</summary>
        Public YubinBango As String
        ''' <summary>所在地カナ</summary>
        Public JushoKana As String
        ''' <summary>所在地漢字</summary>
        Public JushoKanji As String
        ''' <summary>電話番号</summary>
        Public Denwa As String
        ''' <summary>FAX番号</summary>
        Public Fax As String
        ''' <summary>代表者氏名カナ</summary>
        Public DaihyoshaSimeiKana As String
        ''' <summary>代表者氏名漢字</summary>
        Public DaihyoshaSimeiKanji As String
        ''' <summary>代表者職名</summary>
        Public DaihyoshaShokumei As String
        ''' <summary>E-mailアドレス</summary>
        Public Mail As String
    End Structure

    ''' <summary>
    ''' 請求ファイル内のサービス一覧（代理人アップロード時に事業者情報を取得する際に使用）
    ''' </summary>
    Public Structure SeikyuServiceInfo
        ''' <summary>提供年月</summary>
        Public TeikyoDate As String
        ''' <summary>サービス種別</summary>
        Public ServiceType() As String
    End Structure

    ''' <summary>
    ''' 単位バージョン情報
    ''' </summary>
    Public Structure TaniVersionInfo
        ''' <summary>
        ''' Element type of TaniVersionArray; all three fields are strings, and Nothing is their
        ''' default until assigned.
        ''' </summary>
        Public CityNo As String
        Public CityName As String
        Public Version As String
    End Structure

End Class

''' <summary>
''' レジストリ操作クラス
''' </summary>
Public NotInheritable Class clsRegistry
    'インスタンスメソッドを呼べなくするためデフォルト以外のコンストラクタを記述
    Private Sub New()
    End Sub

#Region "キー定数"
    ''' <summary>
    ''' Subkey paths are relative to HKEY_LOCAL_MACHINE when passed to gfnGetValue. Each one is
    ''' paired with the value-name constant that follows it.
    ''' </summary>
    Public Const GCstrKeyTS As String = "SOFTWARE\自立支援\取込送信V2"
    Public Const GCstrValueNameVersion As String = "Version"
    Public Const GCstrKeyS1CLOfficeClient As String = "SOFTWARE\kokuho\eSeikyuClient\S1CLOfficeClient"
    Public Const GCstrValueNameS1CLOfficeClient As String = "Path"
#End Region
    ''' <summary>
    ''' 他社のキー
    ''' </summary>
    Public Const RegKeyMV As String = "SOFTWARE\kokuho\ManualViewer"
    ''' <summary>
    ''' This key and RegKeyMV are both read with ValueNameSetupPath as the value name.
    ''' </summary>
    Public Const RegKeyTN As String = "SOFTWARE\kokuho\ToiawasehyoNyuryoku"
    Public Const ValueNameSetupPath As String = "SetupPath"

    ''' <summary>
    ''' レジストリから値の取得します
    ''' </summary>
    ''' <param name="astrKey">キー</param>
    ''' <param name="strValueName">バリューネーム</param>
    ''' <returns>取得した値</returns>
    ''' <remarks>取得する値が「String」の場合</remarks>
    Public Shared Function gfnGetValue(ByVal astrKey As String, ByVal strValueName As String) As String
        ' Declared before the Try so the Finally block can still see it after a failed open.
        Dim rgkyKey As RegistryKey = Nothing
        Try
            ' Opens read-only. OpenSubKey returns Nothing when the key does not exist; GetValue on
            ' Nothing then throws, and the Catch passes the exception on to the caller.
            rgkyKey = Registry.LocalMachine.OpenSubKey(astrKey)
            ' A value name missing under an existing key yields Nothing. A non-string value, such
            ' as a DWORD, is converted to its text form. The Finally block runs after this
            ' expression is evaluated.
            Return CType(rgkyKey.GetValue(strValueName), String)
        Catch ex As Exception
            ' Any failure reaches the caller; the function has no default value to return.
            Throw ex
        Finally
            Try
                ' Has its own Try so that closing a key that is still Nothing after a failed open
                ' cannot replace the exception already on its way to the caller.
                rgkyKey.Close()
            Catch ex As Exception
            End Try
        End Try
    End Function
End Class

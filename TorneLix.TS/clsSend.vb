' Turns a set of claim CSV files into an encrypted submission and runs the external sending client
' on it. gfnSetSendData scans the CSV rows once through psbReadCsv and stores counts, master-check
' keys, service lists and duplicate-check keys on the shared SendInfo object. gsbDuplicateCheck
' can then match those keys against rows sent before. gfnSendFile copies the CSVs into TEMP,
' writes the XML files, encrypts them with one S1CLEncrypter, writes the key and launch
' parameters, and starts the client, whose exit code and result files become
' SendInfo.SendResultData. Every private step reads SendInfo, so the arrays gfnSetSendData builds
' must exist before gfnSendFile runs.
Imports System.IO
Imports System.Text
Imports System.Security.Cryptography

''' <summary>
''' The submission being worked on lives in the private SendInfo field. Each public method that
''' receives a clsSendData replaces that field, and every private step reads it, so the private
''' steps always act on whichever object the latest public call supplied.
''' </summary>
Public Class clsSend

    '----------------------------------------------------------------------------------------------------
    '構造体(件数情報)
    '----------------------------------------------------------------------------------------------------
    Private SendInfo As clsSendData = Nothing
    ''' <summary>
    ''' Raised once for every CSV row read by psbReadCsv, detail or not, right after clsProgress has
    ''' been advanced for that row, so a handler can redraw progress while a large file is
    ''' validated.
    ''' </summary>
    Public Event ValidateProgressUpdate()

    '【2015.08.11】ADD START
    '----------------------------------------------------------------------------------------------------
    '                                   プロパティ
    '----------------------------------------------------------------------------------------------------
    Public Property URL As String = "https://www.jshien.e-seikyuu.jp/Shinsei/main"
    '【2015.08.11】ADD END

    '----------------------------------------------------------------------------------------------------
    '                                   パブリックメソッド
    '----------------------------------------------------------------------------------------------------
    ''' <summary>
    '''   送信に必要な情報(送信データ)を設定する
    ''' </summary>
    ''' <param name="aSendInfo">送信データ</param>
    ''' <returns>送信データ設定の成否</returns>
    ''' <remarks></remarks>
    Public Function gfnSetSendData(ByVal aSendInfo As Object) As Boolean

        ' CType throws InvalidCastException when the argument is not a clsSendData.
        ' SeikyuFileArray, ServiceId and JigyoshoNo must already be set on it, because psbReadCsv
        ' reads them. The timestamp stored in SoshinDate just after this names every temporary
        ' file of the send (CSV copies, dated encrypted XML, decrypted result files), so it is
        ' fixed here, before gfnSendFile runs.
        SendInfo = CType(aSendInfo, clsSendData)


        'ADD 2016/06/28 ↓↓↓*****
        SendInfo.SoshinDate = DateTime.Now
        'ADD 2016/06/28 ↑↑↑*****


        '請求情報CSVの読込(Validate)
        psbReadCsv()

        ' Empty arrays pass this test; only an array still Nothing fails. Failure is reported by
        ' throwing, not by returning False, so True is the only value this function returns and
        ' callers must catch the exception.
        If IsNothing(SendInfo.SeikyuFileArray) = True OrElse IsNothing(SendInfo.JigyoshoMasterArray) = True OrElse IsNothing(SendInfo.CityMasterArray) = True OrElse IsNothing(SendInfo.DataCountArray) = True OrElse IsNothing(SendInfo.RirekiArray) = True Then
            Throw New NullReferenceException("送信に必要な情報が取得できませんでした。")
        Else
            Return True
        End If

    End Function

    ''' <summary> 
    '''   送信処理を実施する
    ''' </summary>
    ''' <param name="aSendInfo">送信データ</param>
    ''' <returns>送信処理の成否</returns>
    ''' <remarks></remarks>
    Public Function gfnSendFile(ByRef aSendInfo As clsSendData, ByVal aApplicationMode As ApplicationMode, ByRef ablnSeikyuFileChanged As Boolean) As Boolean
        ' The argument replaces SendInfo, so the arrays and SoshinDate produced by gfnSetSendData
        ' must already be on this object. Values produced during the send, such as FilePathTemp,
        ' DuplicationCheckFilePath and SendResultData, are written back onto it.
        SendInfo = aSendInfo

        ' A single encrypter instance is threaded through file encryption, key encryption and,
        ' after the client exits, decryption of the client's result files.
        Dim objS1CLEnc As New S1CLEncrypter()

        Dim strDumyFilePath As String
        Dim strDummyDefineXmlPath As String
        Dim strDummyTargetListXmlPath As String
        Dim strDummyLoginInfoXmlPath As String
        Dim strDummyProxyInfoXmlPath As String
        Dim strKeyPath As String
        Dim strParameterXmlPath As String

        Dim strDefineXmlPath As String
        Dim strTargetListXmlPath As String
        Dim strLoginInfoXmlPath As String
        Dim strProxyInfoXmlPath As String
        Dim strDuplicationCheckXmlPath As String '重複チェック情報xml

        ' Cleared before anything is built, so the define and target-list XML name the
        ' duplicate-check attachment only when pfnCreateDuplicationCheckXML saves one during this
        ' call; a path left on the object by an earlier send would otherwise be listed again.
        SendInfo.DuplicationCheckFilePath = String.Empty

        ' Every temporary artifact of the send goes into this folder: CSV copies, plaintext and
        ' encrypted XML, the key, the parameter file and the client's result files.
        Dim strTempPath As String = System.Environment.GetEnvironmentVariable("TEMP")
        ' A missing TEMP variable and a TEMP path whose folder does not exist are both reported
        ' the same way, as clsDataAccessException with message E5212, before any file is written.
        If IsNothing(strTempPath) = True OrElse clsFile.gfnFolderExists(strTempPath, "情報") = False Then
            Throw New clsDataAccessException(clsMessage.gfnGetErrorMessage(ErrorMessage.E5212), True)
        End If

        '(0)請求情報CSVファイルのコピー
        If pfnCopySeikyuFile(strTempPath) = False Then
            ' pfnCopySeikyuFile returns True whenever the copies complete; copy failures surface
            ' as exceptions from clsFile.gsbCopyFile rather than through this branch.
            Return False
        End If

        '(1)xml作成
        'フル org
        strDefineXmlPath = pfnGetDefineXMLPath(strTempPath, False)
        ' Step (1) uses the undated fixed names (DEFINE.XML, TARGET_LIST.XML, LoginInfo.XML,
        ' ProxyInfo.XML) for the plaintext files; step (2) later derives dated names for the
        ' encrypted copies the client actually receives.
        strTargetListXmlPath = pfnGetTargetListXMLPath(strTempPath, False)
        strLoginInfoXmlPath = pfnGetLoginInfoXMLPath(strTempPath, False)
        strProxyInfoXmlPath = pfnGetProxyInfoXMLPath(strTempPath, False)
        ' Empty means no duplicate-check XML: pfnCreateXML then skips that file and
        ' DuplicationCheckFilePath stays empty, so no extra attachment is listed.
        strDuplicationCheckXmlPath = String.Empty

        '単体への障害対応 2017/2/13
        If aApplicationMode = ApplicationMode.StandAlone AndAlso aSendInfo.Kubun = SoshinKubun.Honban Then
            ' Only a stand-alone production (Honban) send produces CheckInfo.XML; network mode and
            ' test sends are submitted without it.
            strDuplicationCheckXmlPath = pfnGetDuplicationCheckXMLPath(strTempPath, False)
        End If

        ' The five XML files are built in one call that stops at the first failed save; a False
        ' here ends the send before anything is encrypted.
        If pfnCreateXML(strTempPath, strDefineXmlPath, strTargetListXmlPath, strLoginInfoXmlPath, strProxyInfoXmlPath, strDuplicationCheckXmlPath) = False Then
            Return False
        End If

        '(2)ファイル暗号化とダミーファイル用xml作成
        strDumyFilePath = pfnGetDummyFilePath(strTempPath)
        ' With ablnAddDate True each name carries SoshinDate as yyyyMMdd_HHmmss, for example
        ' DEFINE_<stamp>.XML; these dated encrypted files are the ones the parameter file points
        ' the client to.
        strDummyDefineXmlPath = pfnGetDefineXMLPath(strTempPath, True)
        strDummyTargetListXmlPath = pfnGetTargetListXMLPath(strTempPath, True)
        strDummyLoginInfoXmlPath = pfnGetLoginInfoXMLPath(strTempPath, True)
        strDummyProxyInfoXmlPath = pfnGetProxyInfoXMLPath(strTempPath, True)

        ' Encrypts the define XML once more into Dummy.enc, then each of the four plaintext XML
        ' files into its dated path, and finally deletes the plaintext define, target-list and
        ' login files.
        If pfnFileEncrypter(objS1CLEnc, strDefineXmlPath, strTargetListXmlPath, strLoginInfoXmlPath, strProxyInfoXmlPath, strDumyFilePath, strDummyDefineXmlPath, strDummyTargetListXmlPath, strDummyLoginInfoXmlPath, strDummyProxyInfoXmlPath) = False Then
            Return False
        End If

        '(3)鍵暗号化
        strKeyPath = System.IO.Path.Combine(strTempPath, "Key.dat")

        ' Key.dat is written after the files are encrypted, through the same encrypter instance;
        ' an existing Key.dat is deleted first so the file is always freshly written.
        If pfnEncryptKey(objS1CLEnc, strKeyPath) = False Then
            Return False
        End If

        '(4)送信ソフト起動用パラメータxml作成
        strParameterXmlPath = System.IO.Path.Combine(strTempPath, "OfficeShinseiParam.txt")
        ' The parameter file names only encrypted dated files, the dummy file and Key.dat, plus
        ' the result paths the client writes to; none of the plaintext XML paths appears in it.
        If pfnCreateParameterXML(strTempPath, strParameterXmlPath, strDumyFilePath, strDummyDefineXmlPath, strDummyTargetListXmlPath, strDummyLoginInfoXmlPath, strDummyProxyInfoXmlPath, strKeyPath) = False Then
            Return False
        End If

        'ファイル更新チェック
        If aApplicationMode = ApplicationMode.StandAlone AndAlso pfnCheckChangeSeikyuFile() = False Then
            ' AndAlso means the hash check runs only in stand-alone mode. A CSV whose hash no
            ' longer matches stops the send before the client starts; the flag tells the caller
            ' the failure was a file change rather than an XML error, and the files already
            ' written stay in TEMP.
            ablnSeikyuFileChanged = True
            Return False
        End If

        '(5)送信ソフト起動
        If pfnStartSendProgram(strTempPath, objS1CLEnc, strParameterXmlPath) = False Then
            Return False
        End If

        ' True means the client ran and SendInfo.SendResultData was filled; whether the claim
        ' actually arrived is in its ResultCode and ArriveNo, not in this return value.
        Return True
    End Function


    ''' <summary>
    ''' Fills TotatsuBango of every duplicate-check entry with up to three arrival numbers of
    ''' previously sent rows that match all of its key fields, and recounts SentCount per count
    ''' entry. aSentData.Tables(0) must have the columns named in the filter plus 到達日時 and 到達番号, and
    ''' the arrays must come from psbReadCsv.
    ''' </summary>
    Public Sub gsbDuplicateCheck(ByRef aSendInfo As clsSendData, ByVal aSentData As DataSet)
        ' SentCount is recomputed from zero on every call, so calling this twice does not double
        ' the counts.
        For i As Integer = 0 To aSendInfo.DataCountArray.Length - 1
            aSendInfo.DataCountArray(i).SentCount = 0
        Next

        For i As Integer = 0 To aSendInfo.DuplicationCheckArray.Length - 1
            Dim sb As New StringBuilder
            ' ShikibetsuBango is an enum, so its name goes into the filter as written; the
            ' remaining values come from CSV data and pass through pfnEscapeFilterValue so a quote
            ' inside them cannot end the literal.
            sb.Append(String.Format("     交換情報識別番号   = '{0}'", aSendInfo.DuplicationCheckArray(i).ShikibetsuBango))
            sb.Append(String.Format(" AND サービス提供年月   = '{0}'", pfnEscapeFilterValue(aSendInfo.DuplicationCheckArray(i).TeikyoDate)))
            sb.Append(String.Format(" AND レコード種別コード = '{0}'", pfnEscapeFilterValue(aSendInfo.DuplicationCheckArray(i).RecordShubetsuCode)))
            sb.Append(String.Format(" AND 市町村番号         = '{0}'", pfnEscapeFilterValue(aSendInfo.DuplicationCheckArray(i).ShichosonBango)))

            '本人確認区分 → 受給者証番号の空白をNull扱いにする
            If String.IsNullOrEmpty(aSendInfo.DuplicationCheckArray(i).JukyushashoBango) Then
                ' Blank key fields were stored as String.Empty by psbReadCsv for types without
                ' that column; the filter matches them against NULL in the sent data instead of
                ' against an empty string.
                sb.Append(" AND 受給者証番号 IS NULL")
            Else
                sb.Append(String.Format(" AND 受給者証番号 = '{0}'", pfnEscapeFilterValue(aSendInfo.DuplicationCheckArray(i).JukyushashoBango)))
            End If


            ' Same blank-to-NULL rule as the recipient number, applied to the office, cap-manager
            ' office and form-type fields in turn.
            If String.IsNullOrEmpty(aSendInfo.DuplicationCheckArray(i).JigyoshoBango) Then
                sb.Append(" AND 事業所番号 IS NULL")
            Else
                sb.Append(String.Format(" AND 事業所番号 = '{0}'", pfnEscapeFilterValue(aSendInfo.DuplicationCheckArray(i).JigyoshoBango)))
            End If


            If String.IsNullOrEmpty(aSendInfo.DuplicationCheckArray(i).JogengakuKanriJigyoshoBango) Then
                sb.Append(" AND 上限額管理事業所番号 IS NULL")
            Else
                sb.Append(String.Format(" AND 上限額管理事業所番号 = '{0}'", pfnEscapeFilterValue(aSendInfo.DuplicationCheckArray(i).JogengakuKanriJigyoshoBango)))
            End If


            If String.IsNullOrEmpty(aSendInfo.DuplicationCheckArray(i).YoshikiShubetsuBango) Then
                sb.Append(" AND 様式種別番号 IS NULL")
            Else
                sb.Append(String.Format(" AND 様式種別番号 = '{0}'", pfnEscapeFilterValue(aSendInfo.DuplicationCheckArray(i).YoshikiShubetsuBango)))
            End If


            ' DefaultView belongs to the table itself, so the RowFilter and Sort set here remain
            ' on it after this method returns and affect other users of that view.
            Dim dv As DataView = aSentData.Tables(0).DefaultView
            dv.RowFilter = sb.ToString
            ' No earlier send matches this key: TotatsuBango keeps whatever value it had and no
            ' SentCount is raised for it.
            If dv.Count = 0 Then
                Continue For
            End If

            '重複チェックの到達番号
            dv.Sort = "到達日時 DESC"
            ' Rows are taken newest first and at most three numbers are kept; e.g. matches whose
            ' arrival numbers are n1 (newest), n2, n3 and n4 give 'n1,n2,n3'.
            Dim count As Integer = 0
            Dim temp As New StringBuilder
            For Each v As DataRowView In dv
                If count >= 3 Then Exit For
                temp.Append(String.Format("{0},", v("到達番号")))
                count += 1
            Next
            ' TrimEnd drops the comma left after the last number appended in the loop.
            aSendInfo.DuplicationCheckArray(i).TotatsuBango = temp.ToString.TrimEnd(",")

            'count updata
            For j As Integer = 0 To aSendInfo.DataCountArray.Length - 1
                ' Only the first count entry with the same exchange type, record type code and
                ' service month is raised, once per matching duplicate-check entry, however many
                ' sent rows matched it.
                If aSendInfo.DataCountArray(j).ShikibetsuBango.Equals(aSendInfo.DuplicationCheckArray(i).ShikibetsuBango) AndAlso aSendInfo.DataCountArray(j).RecordTypeCode.Equals(aSendInfo.DuplicationCheckArray(i).RecordShubetsuCode) AndAlso aSendInfo.DataCountArray(j).TeikyoDate.Equals(aSendInfo.DuplicationCheckArray(i).TeikyoDate) Then
                    aSendInfo.DataCountArray(j).SentCount += 1
                    Exit For
                End If

            Next
        Next

    End Sub

#Region "private関数"

    ''' <summary>
    '''   RowFilter用に文字列の引用符をエスケープする
    ''' </summary>
    ''' <param name="astrValue">対象文字列</param>
    ''' <returns>エスケープ後の文字列</returns>
    ''' <remarks></remarks>
    Private Function pfnEscapeFilterValue(ByVal astrValue As String) As String
        ' Nothing is returned unchanged, and String.Format then writes it as empty text. Otherwise
        ' each single quote is doubled, as RowFilter expects inside a quoted literal; e.g. "a'b"
        ' becomes "a''b".
        If astrValue Is Nothing Then
            Return astrValue
        End If
        Return astrValue.Replace("'", "''")
    End Function

    ''' <summary>
    ''' XMLを作成するまでの間に請求情報ファイルが更新されていないかチェックする
    ''' </summary>
    ''' <returns>True:請求情報ファイル更新なし/False:請求情報ファイル更新あり</returns>
    ''' <remarks></remarks>
    Private Function pfnCheckChangeSeikyuFile() As Boolean
        ' Returns False at the first file whose current SHA-256 differs from its recorded
        ' FileInfo.FileHash, and True when all match or the array is empty.
        For i As Integer = 0 To SendInfo.SeikyuFileArray.GetUpperBound(0)
            Dim FileInfo As clsSendData.FileInfo = SendInfo.SeikyuFileArray(i)

            ' Hashes the original FilePath, not the TEMP copy, so the check notices edits made to
            ' the source between validation and launch.
            Dim objStream As New System.IO.FileStream(FileInfo.FilePath, IO.FileMode.Open, IO.FileAccess.Read)
            Dim objSha256 As New SHA256CryptoServiceProvider
            Dim hash_binary As Byte() = objSha256.ComputeHash(objStream)
            objSha256.Clear()
            objStream.Close()

            ' BitConverter gives uppercase hex pairs separated by dashes; removing the dashes
            ' leaves 64 characters.
            Dim strHashValue As String = BitConverter.ToString(hash_binary)
            strHashValue = strHashValue.Replace("-", "")

            ' The comparison is ordinal and case-sensitive, so FileHash must hold the same
            ' uppercase dash-free form for an unchanged file to pass.
            If strHashValue.Equals(FileInfo.FileHash) = False Then
                Return False
            End If

        Next
        Return True
    End Function

    ''' <summary>
    '''   ファイルからデータを取得し各情報の作成とチェックを行う
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub psbReadCsv()
        '*****************************************************************************************************************************
        '* 事業所マスタチェック用変数
        '*****************************************************************************************************************************
        Dim dicJigyoshoMaster As New SortedDictionary(Of String, String())
        ' psbReadCsv reads every row of every claim CSV once, feeds several SortedDictionary
        ' collections, and then turns each into an array on SendInfo; the sorted keys drop repeats
        ' and give the arrays a stable order. This key is city number plus service month, and its
        ' value keeps both parts so later loops never split the key.
        Dim astrCityKey As String = String.Empty
        Dim arrCity() As String = Nothing

        '*****************************************************************************************************************************
        '* 市町村マスタチェック用変数
        '*****************************************************************************************************************************
        Dim dicCityMaster As New SortedDictionary(Of String, String())
        ' dicCityMaster collects prefecture number plus service month pairs taken from code-06
        ' rows; they become ShoguKaizenArray.
        Dim astrShikibetsuKey As String = String.Empty
        Dim arrShikibetsu() As String = Nothing

        '*****************************************************************************************************************************
        '* 件数情報用変数 
        '*****************************************************************************************************************************
        Dim dicCountData As New SortedDictionary(Of String, clsSendData.DataCountInfo)
        ' The count key comes from pfnGetCountKey, and each value is the running DataCountInfo for
        ' that key.
        Dim strCountDataKey As String = String.Empty
        Dim CountData As clsSendData.DataCountInfo = Nothing


        '*****************************************************************************************************************************
        '* 実績返戻用
        '*****************************************************************************************************************************
        Dim dicCountRireki As New SortedDictionary(Of DataType, Integer)
        ' Counts, per file, the detail rows that pass pfnIsMasterCheck; each file's total goes
        ' into dicCountRireki under its file type and is reported through RirekiArray.
        Dim CountRireki As Integer = 0


        '*****************************************************************************************************************************
        '* 請求サービス情報用変数 
        '*****************************************************************************************************************************
        'サービス一覧を取得
        Dim dicService As New SortedDictionary(Of ShikibetsuBango, SortedDictionary(Of String, String()))
        ' Maps each exchange type to a month-keyed list of the distinct service types seen, for
        ' example J121 → {month M → ['a','b']}.
        Dim dicGroupbyTeikyoDate As New SortedDictionary(Of String, String())

        '+サービス提供年月毎のサービス一覧を取得
        Dim lstServiceType As New List(Of String)
        Dim strServiceType As String = String.Empty

        '*****************************************************************************************************************************
        '* 重複チェックキー情報
        '*****************************************************************************************************************************
        Dim dicDuplicationCheck As New SortedDictionary(Of String, clsSendData.DuplicationCheckInfo)
        ' One buffer is reused for every row's comma-joined duplicate-check key; setting Length to
        ' 0 clears it before each row.
        Dim sbDuplicationCheck As New StringBuilder
        Dim DuplicationCheckInfo As New clsSendData.DuplicationCheckInfo()

        '重複チェック対象  2017/02/28 ↓
        Dim jigyoshoNoList As List(Of String)
        Dim pJigyoshoMaster As clsSendData.JigyoshoMasterCheckInfo
        Dim jigyoshoMasterList As List(Of clsSendData.JigyoshoMasterCheckInfo)

        Dim pCityMaster As clsSendData.CityMasterCheckInfo
        Dim cityMasterInfoList As List(Of clsSendData.CityMasterCheckInfo)

        Dim shoguKaizenInfo As clsSendData.ShoguKaizenInfo
        Dim shoguKaizenList As List(Of clsSendData.ShoguKaizenInfo)

        'END

        For intFileCount = 0 To SendInfo.SeikyuFileArray.Length - 1
            ' An empty SeikyuFileArray skips the loop and leaves every derived array empty, while
            ' a Nothing array throws on Length.
            Dim FileInfo As clsSendData.FileInfo = SendInfo.SeikyuFileArray(intFileCount)

            ' The master-check count restarts for each file, so RirekiArray reports per file type
            ' rather than a running total.
            CountRireki = 0

            ' Each row comes back as a string array; every column index used below, from 0 to 9,
            ' must exist in a detail row of the type being handled, or the indexing throws
            ' IndexOutOfRangeException and the read stops.
            Dim result As IList(Of String()) = clsCsv.gfnGetCSVFileData(FileInfo.FilePath)

            For i As Integer = 0 To result.Count - 1
                ' Column 0 is parsed as a RecordType name or number; a value that is neither makes
                ' Enum.Parse throw ArgumentException and aborts the whole read. Only detail
                ' (Meisai) rows feed the collections, but every row, header or summary included,
                ' advances the progress below.
                Dim arrRecord() As String = result(i)

                'Validateメソッドは明細レコードのみだけど、CountインクリはV1.3までヘッダ、サマリーも含んでいたので考慮している

                '明細行の時
                If CType([Enum].Parse(GetType(RecordType), arrRecord(0)), Integer) = RecordType.Meisai Then
                    ' Column 2 holds the exchange type and must parse as a ShikibetsuBango; column
                    ' 3 is the record type code and column 4 the service month, both kept as text
                    ' and used unchanged in every key built below.
                    Dim enmShikibetsuBango As ShikibetsuBango = CType([Enum].Parse(GetType(ShikibetsuBango), arrRecord(2)), ShikibetsuBango) 'レコード種別コードを取得
                    Dim astrRecordTypeCode As String = arrRecord(3)
                    Dim strTeikyoDate As String = arrRecord(4)

                    'マスターチェック
                    If pfnIsMasterCheck(enmShikibetsuBango, astrRecordTypeCode) = True Then
                        ' The pair is stored separately while the concatenation dedupes it; e.g.
                        ' city C and month M give key 'CM' with value {C, M}. Repeated pairs are
                        ' added only once.
                        Dim strArray(1) As String
                        ' pfnGetCityNo reads column 6 for J411, K411, J421 and K421 and column 5
                        ' for every other type.
                        strArray(0) = pfnGetCityNo(enmShikibetsuBango, arrRecord)
                        strArray(1) = strTeikyoDate
                        astrCityKey = String.Concat(strArray(0), strArray(1))

                        If dicJigyoshoMaster.ContainsKey(astrCityKey) = False Then
                            dicJigyoshoMaster.Add(astrCityKey, strArray)
                        End If

                        ' Raised for every qualifying row, whether or not its pair was already in
                        ' the dictionary, so this is a row count rather than a pair count.
                        CountRireki += 1
                    End If

                    '処遇改善
                    If pfnIsShoguKaizen(enmShikibetsuBango, astrRecordTypeCode) Then
                        ' Only code-06 rows of J121, J131, J221 and K121 reach this branch.
                        Dim strArray(1) As String
                        ' Column 9 is read as the prefecture number; the key is prefecture plus
                        ' month, deduplicated the same way as the city pairs above.
                        strArray(0) = pfnGetSeikyusakiTodofuKenNo(arrRecord)
                        strArray(1) = strTeikyoDate
                        astrShikibetsuKey = String.Concat(strArray(0), strArray(1))

                        If dicCityMaster.ContainsKey(astrShikibetsuKey) = False Then
                            dicCityMaster.Add(astrShikibetsuKey, strArray)
                        End If
                    End If

                    '件数
                    If pfnIsCountUp(SendInfo.ServiceId, enmShikibetsuBango, astrRecordTypeCode, strTeikyoDate) Then
                        ' J and K keys are month & type & record code, e.g. month M, J121 and '01'
                        ' give 'MJ12101'; for L the record code is left out, so all counted codes
                        ' of one L type and month share a single count.
                        strCountDataKey = pfnGetCountKey(SendInfo.ServiceId, enmShikibetsuBango, astrRecordTypeCode, strTeikyoDate)
                        ' The first row for a key stores the four fields with Count 1.
                        If dicCountData.ContainsKey(strCountDataKey) = False Then
                            CountData.ShikibetsuBango = enmShikibetsuBango
                            CountData.RecordTypeCode = astrRecordTypeCode
                            CountData.TeikyoDate = strTeikyoDate
                            CountData.Count = 1
                            dicCountData.Add(strCountDataKey, CountData)
                        Else
                            ' The entry is copied out, incremented and written back under the same
                            ' key, so the dictionary holds the updated count.
                            CountData = dicCountData(strCountDataKey)
                            CountData.Count += 1
                            dicCountData(strCountDataKey) = CountData
                        End If
                    End If

                    'サービス一覧
                    If pfnIsSeikyuServiceAdd(FileInfo.FileType, enmShikibetsuBango, astrRecordTypeCode, arrRecord, strServiceType) = True Then
                        ' lstServiceType is scratch space cleared for each qualifying row; ToArray
                        ' copies it, so later clears do not alter arrays already stored in the
                        ' dictionary.
                        lstServiceType.Clear()
                        ' This fresh dictionary is kept only when the exchange type is new; for a
                        ' known type it is replaced by the stored dictionary in the next branch.
                        dicGroupbyTeikyoDate = New SortedDictionary(Of String, String())

                        If dicService.ContainsKey(enmShikibetsuBango) = False Then
                            ' First service type recorded for this exchange type and month.
                            lstServiceType.Add(strServiceType)
                            dicGroupbyTeikyoDate.Add(strTeikyoDate, lstServiceType.ToArray)
                            dicService.Add(enmShikibetsuBango, dicGroupbyTeikyoDate)
                        Else
                            dicGroupbyTeikyoDate = dicService(enmShikibetsuBango)

                            If dicGroupbyTeikyoDate.ContainsKey(strTeikyoDate) = False Then
                                lstServiceType.Add(strServiceType)
                                dicGroupbyTeikyoDate.Add(strTeikyoDate, lstServiceType.ToArray)
                                dicService(enmShikibetsuBango) = dicGroupbyTeikyoDate
                            Else
                                Dim ServiceTypeArray As String() = dicGroupbyTeikyoDate(strTeikyoDate)

                                ' Rebuilds the month's list without strServiceType and then
                                ' appends it once at the end, so repeats never accumulate:
                                ' existing {'a','b'} with 'a' gives {'b','a'}. The order here does
                                ' not matter, because each array is sorted when SeikyuServiceList
                                ' is built.
                                For lCount As Integer = 0 To ServiceTypeArray.Length - 1
                                    If ServiceTypeArray(lCount).Equals(strServiceType) = False Then
                                        lstServiceType.Add(ServiceTypeArray(lCount))
                                    End If
                                Next

                                ' Appended after the copy loop, so the new type appears exactly
                                ' once whether or not it was already present.
                                lstServiceType.Add(strServiceType)
                                dicGroupbyTeikyoDate(strTeikyoDate) = lstServiceType.ToArray

                                dicService(enmShikibetsuBango) = dicGroupbyTeikyoDate
                            End If
                        End If
                    End If

                    '重複チェックリスト
                    If pfnIsDuplicationCheck(enmShikibetsuBango, astrRecordTypeCode) = True Then
                        ' A fresh instance per row, so no field of the previous qualifying row
                        ' carries into this one.
                        DuplicationCheckInfo = New clsSendData.DuplicationCheckInfo()

                        DuplicationCheckInfo.ShikibetsuBango = enmShikibetsuBango
                        DuplicationCheckInfo.TeikyoDate = strTeikyoDate
                        DuplicationCheckInfo.RecordShubetsuCode = astrRecordTypeCode

                        If enmShikibetsuBango.Equals(ShikibetsuBango.J411) _
                           OrElse enmShikibetsuBango.Equals(ShikibetsuBango.K411) _
                           OrElse enmShikibetsuBango.Equals(ShikibetsuBango.J421) _
                           OrElse enmShikibetsuBango.Equals(ShikibetsuBango.K421) Then
                            ' Same column choice as pfnGetCityNo: column 6 for J411, K411, J421
                            ' and K421, column 5 for every other type.
                            DuplicationCheckInfo.ShichosonBango = arrRecord(6)
                        Else
                            DuplicationCheckInfo.ShichosonBango = arrRecord(5)
                        End If

                        '件数情報様式を判定する
                        '表示順序１
                        Select Case enmShikibetsuBango

                            ' The recipient number is in column 7 for this first group and column
                            ' 8 for the second. Types in neither group (J111, J211, K111, K112,
                            ' K211, L111) get an empty value, which pfnCreateDuplicationCheckXML
                            ' leaves out and gsbDuplicateCheck matches as NULL.
                            Case ShikibetsuBango.J121,
                                 ShikibetsuBango.J131,
                                 ShikibetsuBango.J141,
                                 ShikibetsuBango.J221,
                                 ShikibetsuBango.J611,
                                 ShikibetsuBango.K121,
                                 ShikibetsuBango.K122,
                                 ShikibetsuBango.K221,
                                 ShikibetsuBango.K611,
                                 ShikibetsuBango.L121

                                ' Column 7 for the types listed in this group, including J611 and
                                ' K611, whose column 8 is read as the form type further down.
                                DuplicationCheckInfo.JukyushashoBango = arrRecord(7)

                            Case ShikibetsuBango.J311,
                                 ShikibetsuBango.J312,
                                 ShikibetsuBango.J321,
                                 ShikibetsuBango.J411,
                                 ShikibetsuBango.J421,
                                 ShikibetsuBango.K311,
                                 ShikibetsuBango.K321,
                                 ShikibetsuBango.K411,
                                 ShikibetsuBango.K421

                                ' Column 8 for the bundle types and for J411, K411, J421 and K421,
                                ' whose column 7 is taken as the cap-manager office number
                                ' instead.
                                DuplicationCheckInfo.JukyushashoBango = arrRecord(8)
                            Case Else
                                DuplicationCheckInfo.JukyushashoBango = String.Empty
                        End Select

                        '表示順序2
                        If enmShikibetsuBango.Equals(ShikibetsuBango.J411) _
                           OrElse enmShikibetsuBango.Equals(ShikibetsuBango.K411) _
                           OrElse enmShikibetsuBango.Equals(ShikibetsuBango.J421) _
                           OrElse enmShikibetsuBango.Equals(ShikibetsuBango.K421) Then

                            ' These four types carry no office number in the key; their column 7
                            ' is read as the cap-manager office number in the next step.
                            DuplicationCheckInfo.JigyoshoBango = String.Empty
                        Else
                            DuplicationCheckInfo.JigyoshoBango = arrRecord(6)
                        End If

                        '表示順序3
                        If enmShikibetsuBango.Equals(ShikibetsuBango.J411) _
                           OrElse enmShikibetsuBango.Equals(ShikibetsuBango.K411) _
                           OrElse enmShikibetsuBango.Equals(ShikibetsuBango.J421) _
                           OrElse enmShikibetsuBango.Equals(ShikibetsuBango.K421) Then
                            ' Only J411, K411, J421 and K421 carry a cap-manager office number,
                            ' taken from column 7; every other type stores an empty value.
                            DuplicationCheckInfo.JogengakuKanriJigyoshoBango = arrRecord(7)
                        Else
                            DuplicationCheckInfo.JogengakuKanriJigyoshoBango = String.Empty
                        End If

                        '表示順序4
                        If enmShikibetsuBango.Equals(ShikibetsuBango.J611) _
                           OrElse enmShikibetsuBango.Equals(ShikibetsuBango.K611) Then
                            ' Only J611 and K611 carry a form type number, taken from column 8;
                            ' every other type stores an empty value.
                            DuplicationCheckInfo.YoshikiShubetsuBango = arrRecord(8)
                        Else
                            DuplicationCheckInfo.YoshikiShubetsuBango = String.Empty
                        End If

                        '契約数 2017/02/28 ↓
                        If pfnIsSeikyuMeisai(enmShikibetsuBango) = True AndAlso astrRecordTypeCode.Equals("05") Then
                            ' A code-05 row of a claim-detail type counts as one contract.
                            ' Identical code-05 rows merge into one key below, so the merged
                            ' entry's count ends up equal to the number of identical rows.
                            DuplicationCheckInfo.KeiyakuInfoCount = 1
                        Else
                            DuplicationCheckInfo.KeiyakuInfoCount = 0
                        End If


                        ' Eight fields joined by commas in a fixed order (type, month, record
                        ' code, city, recipient, office, cap-manager office, form type), e.g.
                        ' 'J121,M,01,C,R,O,,' for a J121 row with empty cap-manager and form
                        ' fields.
                        sbDuplicationCheck.Length = 0
                        sbDuplicationCheck.Append(String.Format("{0},", DuplicationCheckInfo.ShikibetsuBango.ToString))
                        sbDuplicationCheck.Append(String.Format("{0},", DuplicationCheckInfo.TeikyoDate))
                        sbDuplicationCheck.Append(String.Format("{0},", DuplicationCheckInfo.RecordShubetsuCode))
                        sbDuplicationCheck.Append(String.Format("{0},", DuplicationCheckInfo.ShichosonBango))
                        sbDuplicationCheck.Append(String.Format("{0},", DuplicationCheckInfo.JukyushashoBango))
                        sbDuplicationCheck.Append(String.Format("{0},", DuplicationCheckInfo.JigyoshoBango))
                        sbDuplicationCheck.Append(String.Format("{0},", DuplicationCheckInfo.JogengakuKanriJigyoshoBango))
                        sbDuplicationCheck.Append(String.Format("{0}", DuplicationCheckInfo.YoshikiShubetsuBango))

                        '重複チェック対象キー項目を設定
                        If dicDuplicationCheck.ContainsKey(sbDuplicationCheck.ToString) = False Then
                            ' The first row with a given key is stored as it is.
                            dicDuplicationCheck.Add(sbDuplicationCheck.ToString, DuplicationCheckInfo)

                        Else
                            ' A repeated key only adds its contract count to the stored entry;
                            ' rows other than code 05 carry 0, so their repeats change nothing.
                            Dim ExistCheckInfo As clsSendData.DuplicationCheckInfo = dicDuplicationCheck(sbDuplicationCheck.ToString)
                            ExistCheckInfo.KeiyakuInfoCount += DuplicationCheckInfo.KeiyakuInfoCount
                            dicDuplicationCheck(sbDuplicationCheck.ToString) = ExistCheckInfo
                        End If

                    End If


                End If

                ' Each file type has its own progress weight, and every row adds weight \ row
                ' count using integer division; e.g. weight 100 over 30 rows adds 3 per row, 90 in
                ' total, and the remainder is lost. A file without rows never reaches the
                ' division.
                Dim pr = clsProgress.FileWeights.Item(FileInfo.FileType.ToString)
                ' Item(False) selects the CountInfo weight for this step from the weights
                ' registered for the file type.
                clsProgress.gsbIncrementProgress(pr.SingleWeight.CountInfo.Item(False) \ result.Count)
                RaiseEvent ValidateProgressUpdate()
            Next

            ' Add throws ArgumentException when two files share a FileType, so each type may
            ' appear at most once in SeikyuFileArray.
            dicCountRireki.Add(FileInfo.FileType, CountRireki)

        Next

        '*****************************************************************************************************************************
        '* 事業所マスタチェック情報を設定
        '*****************************************************************************************************************************
        jigyoshoNoList = New List(Of String)
        ' Collects the distinct service months from the city/month pairs; JigyoshoMasterArray then
        ' gets one entry per month, each carrying SendInfo.JigyoshoNo. E.g. pairs (C1,M1), (C2,M1)
        ' and (C1,M2) give two entries, for M1 and M2.
        jigyoshoMasterList = New List(Of clsSendData.JigyoshoMasterCheckInfo)
        For Each key As String In dicJigyoshoMaster.Keys
            arrCity = dicJigyoshoMaster(key)

            If jigyoshoNoList.Contains(arrCity(1)) = False Then
                jigyoshoNoList.Add(arrCity(1))
            End If
        Next

        ' Sorted as strings, and the XML writes the master-check entries in this order.
        jigyoshoNoList.Sort()
        For Each teikyodate In jigyoshoNoList
            pJigyoshoMaster.JigyoshoNo = SendInfo.JigyoshoNo
            pJigyoshoMaster.TeikyoDate = teikyodate
            jigyoshoMasterList.Add(pJigyoshoMaster)
        Next
        SendInfo.JigyoshoMasterArray = jigyoshoMasterList.ToArray

        '*****************************************************************************************************************************
        '* 市町村マスタチェック情報を設定
        '*****************************************************************************************************************************
        cityMasterInfoList = New List(Of clsSendData.CityMasterCheckInfo)
        ' One entry per distinct city/month pair, in SortedDictionary key order, which is string
        ' order of city followed by month because the key is their concatenation.
        For Each key As String In dicJigyoshoMaster.Keys
            arrCity = dicJigyoshoMaster(key)
            pCityMaster.CityNo = arrCity(0)
            pCityMaster.TeikyoDate = arrCity(1)
            cityMasterInfoList.Add(pCityMaster)
        Next
        SendInfo.CityMasterArray = cityMasterInfoList.ToArray


        '*****************************************************************************************************************************
        '* 処遇改善
        '*****************************************************************************************************************************
        shoguKaizenList = New List(Of clsSendData.ShoguKaizenInfo)
        ' One 処遇改善 entry per distinct prefecture/month pair, in key order.
        For Each key As String In dicCityMaster.Keys
            arrShikibetsu = dicCityMaster(key)
            shoguKaizenInfo.PrefectureNo = arrShikibetsu(0)
            shoguKaizenInfo.TeikyoDate = arrShikibetsu(1)
            shoguKaizenList.Add(shoguKaizenInfo)
        Next
        SendInfo.ShoguKaizenArray = shoguKaizenList.ToArray

        '*****************************************************************************************************************************
        '* 件数情報を設定
        '*****************************************************************************************************************************
        Dim CountDataList As New List(Of clsSendData.DataCountInfo)
        ' DataCountArray follows count-key order, month first and then type and record code;
        ' pfnCreateDefineXML numbers the 件数 elements in this same order.
        For Each key As String In dicCountData.Keys
            CountDataList.Add(dicCountData(key))
        Next
        SendInfo.DataCountArray = CountDataList.ToArray()


        '*****************************************************************************************************************************
        '* 送信履歴情報
        '*****************************************************************************************************************************
        Dim dicRirekiList As New List(Of clsSendData.RirekiInfo)
        ' One history entry per file type in DataType order, holding that file's count of
        ' master-check rows.
        For Each key As DataType In dicCountRireki.Keys
            Dim rirekiinfo As clsSendData.RirekiInfo
            rirekiinfo.FileType = key
            rirekiinfo.Count = dicCountRireki(key)
            dicRirekiList.Add(rirekiinfo)
        Next
        SendInfo.RirekiArray = dicRirekiList.ToArray


        '*****************************************************************************************************************************
        '* 請求サービス情報(提供日別履歴)
        '*****************************************************************************************************************************
        Dim dicShiburui As New SortedDictionary(Of ShikibetsuBango, clsSendData.SeikyuServiceInfo())
        Dim arrService As New List(Of clsSendData.SeikyuServiceInfo)
        Dim serviceInfo As clsSendData.SeikyuServiceInfo
        Dim aDicService As SortedDictionary(Of String, String())
        ' Builds SeikyuServiceList: per exchange type, one SeikyuServiceInfo for each month, in
        ' month-key order.
        For Each shikibetsu As ShikibetsuBango In dicService.Keys
            aDicService = dicService(shikibetsu)

            ' arrService is reused for every exchange type; ToArray copies its contents before the
            ' next Clear empties it.
            arrService.Clear()

            For Each teikyoDate As String In aDicService.Keys
                serviceInfo.TeikyoDate = teikyoDate
                ' Sorts the stored array in place, so the service types written to the define XML
                ' are in sorted order even though rows arrived unsorted.
                Array.Sort(aDicService(teikyoDate))
                serviceInfo.ServiceType = aDicService(teikyoDate)
                arrService.Add(serviceInfo)
            Next

            dicShiburui.Add(shikibetsu, arrService.ToArray)
        Next
        aDicService = Nothing

        '*****************************************************************************************************************************
        '* 重複チェック情報の到達番号は空
        '*****************************************************************************************************************************
        Dim CheckInfo As New clsSendData.DuplicationCheckInfo
        Dim CheckInfoArray As New List(Of clsSendData.DuplicationCheckInfo)

        ' For each key, 契約数 comes from the first code-05 entry of a claim-detail type with the
        ' same month, city and recipient, whatever that entry's exchange type is; the key's own
        ' merged count is not used. With no such entry it stays 0.
        For Each key As String In dicDuplicationCheck.Keys
            Dim 契約数 As Integer = 0 ' 契約数 2017/02/28
            '契約数 2017/02/28 ↓
            '代表事業所に契約数を集計する
            For Each duplicationCheckInfoItem In dicDuplicationCheck.Values
                ' E.g. one J121 01 entry and two identical J121 05 rows for the same month, city
                ' and recipient: the 05 rows merge with count 2, the 01 entry receives 契約数 2, and
                ' the 05 entry is dropped below.
                If dicDuplicationCheck(key).TeikyoDate.Equals(duplicationCheckInfoItem.TeikyoDate) _
                AndAlso dicDuplicationCheck(key).ShichosonBango.Equals(duplicationCheckInfoItem.ShichosonBango) _
                AndAlso dicDuplicationCheck(key).JukyushashoBango.Equals(duplicationCheckInfoItem.JukyushashoBango) _
                AndAlso pfnIsSeikyuMeisai(duplicationCheckInfoItem.ShikibetsuBango) = True _
                AndAlso duplicationCheckInfoItem.RecordShubetsuCode.Equals("05") Then

                    契約数 = duplicationCheckInfoItem.KeiyakuInfoCount
                    ' First match wins; when several code-05 entries qualify, the one earliest in
                    ' key order supplies the count.
                    Exit For
                End If
            Next

            CheckInfo.ShikibetsuBango = dicDuplicationCheck(key).ShikibetsuBango
            CheckInfo.TeikyoDate = dicDuplicationCheck(key).TeikyoDate
            CheckInfo.RecordShubetsuCode = dicDuplicationCheck(key).RecordShubetsuCode
            CheckInfo.ShichosonBango = dicDuplicationCheck(key).ShichosonBango
            ' Arrival numbers start empty here; gsbDuplicateCheck fills them later from the
            ' sent-data history.
            CheckInfo.TotatsuBango = String.Empty
            CheckInfo.JukyushashoBango = dicDuplicationCheck(key).JukyushashoBango
            CheckInfo.JigyoshoBango = dicDuplicationCheck(key).JigyoshoBango
            CheckInfo.JogengakuKanriJigyoshoBango = dicDuplicationCheck(key).JogengakuKanriJigyoshoBango
            CheckInfo.YoshikiShubetsuBango = dicDuplicationCheck(key).YoshikiShubetsuBango
            CheckInfo.KeiyakuInfoCount = 契約数    ' 契約数 2017/02/28


            CheckInfoArray.Add(CheckInfo)
        Next

        '【Validate】
        '①同一の受給者証番号に対して複数回の契約情報がある場合、代表事業所レコード以外は重複チェック情報に含めない

        '共有名詞の重複チェックはOK
        ' 2017/02/28 ↓

        For i As Integer = CheckInfoArray.Count - 1 To 0 Step -1
            ' Walking backwards keeps RemoveAt from shifting entries not yet visited. Every
            ' code-05 entry of a claim-detail type is removed here, after its count has already
            ' been copied to the matching entries above.
            If pfnIsSeikyuMeisai(CheckInfoArray(i).ShikibetsuBango) = True _
               AndAlso CheckInfoArray(i).RecordShubetsuCode.Equals("05") Then
                CheckInfoArray.RemoveAt(i)
            End If
        Next
        ' The final array keeps dicDuplicationCheck key order, which is also the order of the
        ' entries in CheckInfo.XML.
        SendInfo.DuplicationCheckArray = CheckInfoArray.ToArray

        SendInfo.SeikyuServiceList = dicShiburui
    End Sub


    ''' <summary>
    ''' Returns the city number column of a detail row: column 6 for J411, J421, K411 and K421,
    ''' column 5 for every other exchange type.
    ''' </summary>
    Private Function pfnGetCityNo(ByVal astrShikibetsuBango As ShikibetsuBango, ByVal astrArray() As String) As String
        Select Case astrShikibetsuBango
            Case ShikibetsuBango.J411, ShikibetsuBango.J421, ShikibetsuBango.K411, ShikibetsuBango.K421
                Return astrArray(6)
            Case Else
                Return astrArray(5)
        End Select
    End Function

    ''' <summary>
    ''' Reads column 9 of a code-06 row as the billing prefecture number.
    ''' </summary>
    Private Function pfnGetSeikyusakiTodofuKenNo(ByVal astrArray() As String) As String
        Return astrArray(9)
    End Function


    ''' <summary>
    ''' True for code-01 rows of 19 exchange types; those rows supply the city/month pairs for both
    ''' master checks and the per-file history count. And evaluates both operands, so the code
    ''' comparison runs even when the type differs, with the same result AndAlso would give.
    ''' </summary>
    Private Function pfnIsMasterCheck(ByVal aiShikibetsuBango As ShikibetsuBango, ByVal astrRecordTypeCode As String) As Boolean
        If ((aiShikibetsuBango.Equals(ShikibetsuBango.J121) And astrRecordTypeCode.Equals("01")) OrElse                 '●J121個別の日常生活上の支援
                (aiShikibetsuBango.Equals(ShikibetsuBango.J131) And astrRecordTypeCode.Equals("01")) OrElse             '●J131個別の社会生活上の支援
                (aiShikibetsuBango.Equals(ShikibetsuBango.J141) And astrRecordTypeCode.Equals("01")) OrElse             '●J141個別の居宅内のサービス
                (aiShikibetsuBango.Equals(ShikibetsuBango.J221) And astrRecordTypeCode.Equals("01")) OrElse             '●J221集団の日常生活上の支援
                (aiShikibetsuBango.Equals(ShikibetsuBango.J311) And astrRecordTypeCode.Equals("01")) OrElse             '●J311包括支援Aの社会生活上の支援
                (aiShikibetsuBango.Equals(ShikibetsuBango.J312) And astrRecordTypeCode.Equals("01")) OrElse             '●J312包括支援Bの社会生活上の支援
                (aiShikibetsuBango.Equals(ShikibetsuBango.J321) And astrRecordTypeCode.Equals("01")) OrElse             '●J321包括支援の外出支援
                (aiShikibetsuBango.Equals(ShikibetsuBango.J411) And astrRecordTypeCode.Equals("01")) OrElse             '●J411自立生活援助
                (aiShikibetsuBango.Equals(ShikibetsuBango.J421) And astrRecordTypeCode.Equals("01")) OrElse             '●J421就労定着
                (aiShikibetsuBango.Equals(ShikibetsuBango.J611) And astrRecordTypeCode.Equals("01")) OrElse            '●J611国保特定約定
                (aiShikibetsuBango.Equals(ShikibetsuBango.K121) And astrRecordTypeCode.Equals("01")) OrElse             '●K121個別の日常生活上の支援
                (aiShikibetsuBango.Equals(ShikibetsuBango.K122) And astrRecordTypeCode.Equals("01")) OrElse             '●K122個別の社会生活上の支援
                (aiShikibetsuBango.Equals(ShikibetsuBango.K221) And astrRecordTypeCode.Equals("01")) OrElse             '●K221集団の日常生活上の支援
                (aiShikibetsuBango.Equals(ShikibetsuBango.K311) And astrRecordTypeCode.Equals("01")) OrElse             '●K311包括支援Aの社会生活上の支援
                (aiShikibetsuBango.Equals(ShikibetsuBango.K321) And astrRecordTypeCode.Equals("01")) OrElse             '●K321包括支援の外出支援
                (aiShikibetsuBango.Equals(ShikibetsuBango.K411) And astrRecordTypeCode.Equals("01")) OrElse             '●K411自立生活援助
                (aiShikibetsuBango.Equals(ShikibetsuBango.K421) And astrRecordTypeCode.Equals("01")) OrElse             '●K421就労定着
                (aiShikibetsuBango.Equals(ShikibetsuBango.K611) And astrRecordTypeCode.Equals("01")) OrElse             '●K611国保特定約定
                (aiShikibetsuBango.Equals(ShikibetsuBango.L121) And astrRecordTypeCode.Equals("01"))) Then          '●L121食事介助

            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' True for code-06 rows of J121, J131, J221 and K121; these rows are the sole source of
    ''' 処遇改善情報.
    ''' </summary>
    Private Function pfnIsShoguKaizen(ByVal aiShikibetsuBango As ShikibetsuBango, ByVal astrRecordTypeCode As String) As Boolean

        If ((aiShikibetsuBango.Equals(ShikibetsuBango.J121) And astrRecordTypeCode.Equals("06")) OrElse                 'J121 個別の日常生活上の支援
                (aiShikibetsuBango.Equals(ShikibetsuBango.J131) And astrRecordTypeCode.Equals("06")) OrElse             'J131 個別の社会生活上の支援
                (aiShikibetsuBango.Equals(ShikibetsuBango.J221) And astrRecordTypeCode.Equals("06")) OrElse             'J221 集団の日常生活上の支援
                (aiShikibetsuBango.Equals(ShikibetsuBango.K121) And astrRecordTypeCode.Equals("06"))) Then          'K121 個別の日常生活上の支援

            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Decides which detail rows add to 件数, by service: J and K each have their own list, and every
    ''' other WorkMode uses the L list. J121, J221, K122 and K221 count both 01 and 05 rows, and the
    ''' 3xx bundle types count 02 rows.
    ''' </summary>
    Private Function pfnIsCountUp(ByVal aServiceId As WorkMode, ByVal aiShikibetsuBango As ShikibetsuBango, ByVal astrRecordTypeCode As String, ByVal astrTeikyoDate As String) As Boolean
        Select Case aServiceId
            Case WorkMode.J  'J
                If ((aiShikibetsuBango.Equals(ShikibetsuBango.J111) And astrRecordTypeCode.Equals("01")) OrElse                 '●J111共同生活援助
                        (aiShikibetsuBango.Equals(ShikibetsuBango.J121) And (astrRecordTypeCode.Equals("01") Or astrRecordTypeCode.Equals("05"))) OrElse                 '●J121個別の日常生活上の支援
                        (aiShikibetsuBango.Equals(ShikibetsuBango.J131) And astrRecordTypeCode.Equals("01")) OrElse            '●J131個別の社会生活上の支援
                        (aiShikibetsuBango.Equals(ShikibetsuBango.J141) And astrRecordTypeCode.Equals("01")) OrElse             '●J141個別の居宅内のサービス
                        (aiShikibetsuBango.Equals(ShikibetsuBango.J211) And astrRecordTypeCode.Equals("01")) OrElse              '●J211定員超過
                        (aiShikibetsuBango.Equals(ShikibetsuBango.J221) And (astrRecordTypeCode.Equals("01") Or astrRecordTypeCode.Equals("05"))) OrElse             '●J221集団の日常生活上の支援
                        (aiShikibetsuBango.Equals(ShikibetsuBango.J311) And astrRecordTypeCode.Equals("02")) OrElse             '●J311包括支援Aの社会生活上の支援
                        (aiShikibetsuBango.Equals(ShikibetsuBango.J312) And astrRecordTypeCode.Equals("02")) OrElse             ' ●J312包括支援Bの社会生活上の支援(食事)
                        (aiShikibetsuBango.Equals(ShikibetsuBango.J321) And astrRecordTypeCode.Equals("02")) OrElse             '●J321包括支援の外出支援
                        (aiShikibetsuBango.Equals(ShikibetsuBango.J411) And astrRecordTypeCode.Equals("01")) OrElse             '●J411自立生活援助
                        (aiShikibetsuBango.Equals(ShikibetsuBango.J421) And astrRecordTypeCode.Equals("01")) OrElse             '●J421就労定着
                        (aiShikibetsuBango.Equals(ShikibetsuBango.J611) And astrRecordTypeCode.Equals("01"))) Then           '●J611国保特定約定
                    Return True
                End If

            Case WorkMode.K 'K
                If ((aiShikibetsuBango.Equals(ShikibetsuBango.K111) And astrRecordTypeCode.Equals("01")) OrElse                 ' ●K111短期入所(福祉型)単身
                        (aiShikibetsuBango.Equals(ShikibetsuBango.K112) And astrRecordTypeCode.Equals("01")) OrElse             '●K112短期入所(医療型)単身
                        (aiShikibetsuBango.Equals(ShikibetsuBango.K121) And astrRecordTypeCode.Equals("01")) OrElse             '●K121個別の日常生活上の支援
                        (aiShikibetsuBango.Equals(ShikibetsuBango.K122) And (astrRecordTypeCode.Equals("01") Or astrRecordTypeCode.Equals("05"))) OrElse             '●K122個別の社会生活上の支援
                        (aiShikibetsuBango.Equals(ShikibetsuBango.K211) And astrRecordTypeCode.Equals("01")) OrElse             '●K211定員超過
                        (aiShikibetsuBango.Equals(ShikibetsuBango.K221) And (astrRecordTypeCode.Equals("01") Or astrRecordTypeCode.Equals("05"))) OrElse             '●K221集団の日常生活上の支援
                        (aiShikibetsuBango.Equals(ShikibetsuBango.K311) And astrRecordTypeCode.Equals("02")) OrElse             '●K311包括支援Aの社会生活上の支援
                        (aiShikibetsuBango.Equals(ShikibetsuBango.K321) And astrRecordTypeCode.Equals("02")) OrElse             '●K321包括支援の外出支援
                        (aiShikibetsuBango.Equals(ShikibetsuBango.K411) And astrRecordTypeCode.Equals("01")) OrElse             '●K411自立生活援助
                        (aiShikibetsuBango.Equals(ShikibetsuBango.K421) And astrRecordTypeCode.Equals("01")) OrElse             '●K421就労定着
                        (aiShikibetsuBango.Equals(ShikibetsuBango.K611) And astrRecordTypeCode.Equals("01"))) Then          '●K611国保特定約定
                    Return True
                End If
            Case Else 'L
                If ((aiShikibetsuBango.Equals(ShikibetsuBango.L111) And astrRecordTypeCode.Equals("01")) OrElse               '●L111施設入所支援利用者(就労継続支援B型)
                        (aiShikibetsuBango.Equals(ShikibetsuBango.L121) And astrRecordTypeCode.Equals("01"))) Then          '●L121食事介助
                    Return True
                End If
        End Select
        Return False
    End Function

    ''' <summary>
    ''' No separator is used: J and K keys are month &amp; type &amp; record code, e.g. month M with
    ''' J121 and '01' gives 'MJ12101'. For any other service the code is left out, so all counted
    ''' codes of one type and month share a count.
    ''' </summary>
    Private Function pfnGetCountKey(ByVal aServiceId As WorkMode, ByVal aiShikibetsuBango As ShikibetsuBango, ByVal astrRecordTypeCode As String, ByVal astrTeikyoDate As String) As String
        Dim strReturn As String = String.Empty
        Select Case aServiceId
            Case WorkMode.J, WorkMode.K  'JとK'
                strReturn = astrTeikyoDate & aiShikibetsuBango.ToString & astrRecordTypeCode
            Case Else 'L
                strReturn = astrTeikyoDate & aiShikibetsuBango.ToString
        End Select
        Return strReturn
    End Function

    ''' <summary>
    ''' Chooses, by the file's DataType, which rows add a service type and from which column. On
    ''' True the type is returned through aServiceType; on False aServiceType is set to empty. A
    ''' DataType not listed in any Case always returns False.
    ''' </summary>
    Private Function pfnIsSeikyuServiceAdd(ByVal aDataType As DataType, ByVal aiShikibetsuBango As ShikibetsuBango, ByVal astrRecordTypeCode As String, ByVal astrArray() As String, ByRef aServiceType As String) As Boolean
        Select Case aDataType

            Case DataType.J11, DataType.J21, DataType.K11, DataType.K21
                'J, K

                '明細で追加条件が違う
                If ((aiShikibetsuBango.Equals(ShikibetsuBango.J111) OrElse aiShikibetsuBango.Equals(ShikibetsuBango.J211) OrElse aiShikibetsuBango.Equals(ShikibetsuBango.K111) OrElse aiShikibetsuBango.Equals(ShikibetsuBango.K112) OrElse aiShikibetsuBango.Equals(ShikibetsuBango.K211)) And astrRecordTypeCode.Equals("02")) _
                   OrElse ((aiShikibetsuBango.Equals(ShikibetsuBango.J121) OrElse aiShikibetsuBango.Equals(ShikibetsuBango.J131) OrElse aiShikibetsuBango.Equals(ShikibetsuBango.J141) OrElse aiShikibetsuBango.Equals(ShikibetsuBango.J221) OrElse aiShikibetsuBango.Equals(ShikibetsuBango.K121) OrElse aiShikibetsuBango.Equals(ShikibetsuBango.K122) OrElse aiShikibetsuBango.Equals(ShikibetsuBango.K221)) And astrRecordTypeCode.Equals("02")) Then
                    ' Both exchange-type groups in the condition need record code 02 and take the
                    ' service type from column 8.
                    aServiceType = astrArray(8)
                    Return True
                End If
            Case DataType.L11
                'L
                If ((aiShikibetsuBango.Equals(ShikibetsuBango.L111) And astrRecordTypeCode.Equals("02")) OrElse                 '●L111施設入所支援利用者(就労継続支援B型)
                        (aiShikibetsuBango.Equals(ShikibetsuBango.L121) And astrRecordTypeCode.Equals("04"))) Then          '●L121食事介助
                    aServiceType = astrArray(8)
                    Return True
                End If
            Case DataType.J31, DataType.K31
                'J
                If astrRecordTypeCode.Equals("02") Then
                    ' J31 and K31 code-02 rows return True with an empty type, so their month is
                    ' still listed, with no 請求サービス種別 element under it.
                    aServiceType = String.Empty
                    Return True
                End If
            Case DataType.J61, DataType.K61
                'J
                If astrRecordTypeCode.Equals("01") Then
                    aServiceType = astrArray(8)
                    Return True
                End If
        End Select
        aServiceType = String.Empty
        Return False
    End Function

    ''' <summary>
    ''' Selects the rows that become duplicate-check keys: mostly code 01, code 02 for the 3xx
    ''' bundle types, and both 01 and 05 for J121, J221, K122 and K221, whose 05 rows later supply
    ''' contract counts and are then removed.
    ''' </summary>
    Private Function pfnIsDuplicationCheck(ByVal aiShikibetsuBango As ShikibetsuBango, ByVal astrRecordTypeCode As String) As Boolean
        If ((aiShikibetsuBango.Equals(ShikibetsuBango.J111) And astrRecordTypeCode.Equals("01")) OrElse                 ' 共同生活援助
            (aiShikibetsuBango.Equals(ShikibetsuBango.J211) And astrRecordTypeCode.Equals("01")) OrElse             '定員超過
            (aiShikibetsuBango.Equals(ShikibetsuBango.K111) And astrRecordTypeCode.Equals("01")) OrElse              ' 短期入所
            (aiShikibetsuBango.Equals(ShikibetsuBango.K112) And astrRecordTypeCode.Equals("01")) OrElse
            (aiShikibetsuBango.Equals(ShikibetsuBango.K211) And astrRecordTypeCode.Equals("01")) OrElse
            (aiShikibetsuBango.Equals(ShikibetsuBango.L111) And astrRecordTypeCode.Equals("01")) OrElse
            (aiShikibetsuBango.Equals(ShikibetsuBango.J121) And (astrRecordTypeCode.Equals("01") Or astrRecordTypeCode.Equals("05"))) OrElse    ' 個別の日常生活上の支援
            (aiShikibetsuBango.Equals(ShikibetsuBango.J221) And (astrRecordTypeCode.Equals("01") Or astrRecordTypeCode.Equals("05"))) OrElse
            (aiShikibetsuBango.Equals(ShikibetsuBango.K122) And (astrRecordTypeCode.Equals("01") Or astrRecordTypeCode.Equals("05"))) OrElse
            (aiShikibetsuBango.Equals(ShikibetsuBango.K221) And (astrRecordTypeCode.Equals("01") Or astrRecordTypeCode.Equals("05"))) OrElse
            (aiShikibetsuBango.Equals(ShikibetsuBango.J131) And astrRecordTypeCode.Equals("01")) OrElse
            (aiShikibetsuBango.Equals(ShikibetsuBango.J141) And astrRecordTypeCode.Equals("01")) OrElse
            (aiShikibetsuBango.Equals(ShikibetsuBango.K121) And astrRecordTypeCode.Equals("01")) OrElse
            (aiShikibetsuBango.Equals(ShikibetsuBango.L121) And astrRecordTypeCode.Equals("01")) OrElse
            (aiShikibetsuBango.Equals(ShikibetsuBango.J311) And astrRecordTypeCode.Equals("02")) OrElse    ' 個別の社会生活上の支援
            (aiShikibetsuBango.Equals(ShikibetsuBango.J312) And astrRecordTypeCode.Equals("02")) OrElse
            (aiShikibetsuBango.Equals(ShikibetsuBango.J321) And astrRecordTypeCode.Equals("02")) OrElse
            (aiShikibetsuBango.Equals(ShikibetsuBango.K311) And astrRecordTypeCode.Equals("02")) OrElse
            (aiShikibetsuBango.Equals(ShikibetsuBango.K321) And astrRecordTypeCode.Equals("02")) OrElse
            (aiShikibetsuBango.Equals(ShikibetsuBango.J411) And astrRecordTypeCode.Equals("01")) OrElse    ' 自立生活援助
            (aiShikibetsuBango.Equals(ShikibetsuBango.J421) And astrRecordTypeCode.Equals("01")) OrElse
            (aiShikibetsuBango.Equals(ShikibetsuBango.K411) And astrRecordTypeCode.Equals("01")) OrElse
            (aiShikibetsuBango.Equals(ShikibetsuBango.K421) And astrRecordTypeCode.Equals("01")) OrElse
            (aiShikibetsuBango.Equals(ShikibetsuBango.J611) And astrRecordTypeCode.Equals("01")) OrElse
            (aiShikibetsuBango.Equals(ShikibetsuBango.K611) And astrRecordTypeCode.Equals("01"))) Then  '国保特定約定
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Returns TEMP\CheckInfo.XML. Unlike the other XML files, this one is attached as written
    ''' rather than passed through the encrypter.
    ''' </summary>
    Private Function pfnGetDuplicationCheckXMLPath(ByVal astrTempPath As String, ByVal ablnAddDate As Boolean) As String
        Dim strReturn As String

        strReturn = System.IO.Path.Combine(astrTempPath, "CheckInfo.XML")

        Return strReturn
    End Function

    ''' <summary>
    ''' Writes one キー項目 block per DuplicationCheckArray entry, with every value escaped. Which
    ''' optional elements appear follows how psbReadCsv filled them. On a successful save the path
    ''' is recorded in SendInfo.DuplicationCheckFilePath, which the define and target-list builders
    ''' read to list this file as an extra attachment.
    ''' </summary>
    Private Function pfnCreateDuplicationCheckXML(ByVal astrTempPath As String, ByVal astrDuplicationCheckXmlPath As String) As Boolean
        Dim DuplicationCheck As New StringBuilder

        DuplicationCheck.Append("<重複チェックキー情報>")

        For Each dcv As clsSendData.DuplicationCheckInfo In SendInfo.DuplicationCheckArray

            DuplicationCheck.AppendLine("<キー項目>")
            DuplicationCheck.Append("<交換情報識別番号>")
            DuplicationCheck.Append(clsXml.gfnConvertEscapeString(dcv.ShikibetsuBango.ToString))
            DuplicationCheck.AppendLine("</交換情報識別番号>")

            DuplicationCheck.Append("<レコード種別コード>")
            DuplicationCheck.Append(clsXml.gfnConvertEscapeString(dcv.RecordShubetsuCode))
            DuplicationCheck.AppendLine("</レコード種別コード>")

            DuplicationCheck.Append("<サービス提供年月>")
            DuplicationCheck.Append(clsXml.gfnConvertEscapeString(dcv.TeikyoDate))
            DuplicationCheck.AppendLine("</サービス提供年月>")

            DuplicationCheck.Append("<市町村番号>")
            DuplicationCheck.Append(clsXml.gfnConvertEscapeString(dcv.ShichosonBango))
            DuplicationCheck.AppendLine("</市町村番号>")

            'ADD 2017/02/09(TS添付書類エラー)
            If dcv.ShikibetsuBango.Equals(ShikibetsuBango.J411) = False _
             AndAlso dcv.ShikibetsuBango.Equals(ShikibetsuBango.K411) = False _
             AndAlso dcv.ShikibetsuBango.Equals(ShikibetsuBango.J421) = False _
             AndAlso dcv.ShikibetsuBango.Equals(ShikibetsuBango.K421) = False Then

                ' Left out for J411, K411, J421 and K421, whose office number is empty; those four
                ' write 上限額管理事業所番号 instead.
                DuplicationCheck.Append("<事業所番号>")
                DuplicationCheck.Append(clsXml.gfnConvertEscapeString(dcv.JigyoshoBango))
                DuplicationCheck.AppendLine("</事業所番号>")
            End If

            'ADD 2017/02/09(TS添付書類エラー)
            If dcv.ShikibetsuBango.Equals(ShikibetsuBango.J411) _
                OrElse dcv.ShikibetsuBango.Equals(ShikibetsuBango.K411) _
                OrElse dcv.ShikibetsuBango.Equals(ShikibetsuBango.J421) _
                OrElse dcv.ShikibetsuBango.Equals(ShikibetsuBango.K421) Then

                ' Written only for the four types whose cap-manager office number came from column
                ' 7.
                DuplicationCheck.Append("<上限額管理事業所番号>")
                DuplicationCheck.Append(clsXml.gfnConvertEscapeString(dcv.JogengakuKanriJigyoshoBango))
                DuplicationCheck.AppendLine("</上限額管理事業所番号>")
            End If
            'END

            If dcv.ShikibetsuBango.Equals(ShikibetsuBango.J111) = False _
               AndAlso dcv.ShikibetsuBango.Equals(ShikibetsuBango.J211) = False _
               AndAlso dcv.ShikibetsuBango.Equals(ShikibetsuBango.K111) = False _
               AndAlso dcv.ShikibetsuBango.Equals(ShikibetsuBango.K112) = False _
               AndAlso dcv.ShikibetsuBango.Equals(ShikibetsuBango.K211) = False _
               AndAlso dcv.ShikibetsuBango.Equals(ShikibetsuBango.L111) = False Then

                ' Left out for J111, J211, K111, K112, K211 and L111, exactly the types for which
                ' psbReadCsv stored an empty recipient number.
                DuplicationCheck.Append("<受給者証番号>")
                DuplicationCheck.Append(clsXml.gfnConvertEscapeString(dcv.JukyushashoBango))
                DuplicationCheck.AppendLine("</受給者証番号>")

            End If

            'ADD 2017/02/09(TS添付書類エラー)
            If dcv.ShikibetsuBango.Equals(ShikibetsuBango.J611) _
                OrElse dcv.ShikibetsuBango.Equals(ShikibetsuBango.K611) Then
                ' Only J611 and K611 carry a form type number in the key.
                DuplicationCheck.Append("<様式種別番号>")
                DuplicationCheck.Append(clsXml.gfnConvertEscapeString(dcv.YoshikiShubetsuBango))
                DuplicationCheck.AppendLine("</様式種別番号>")
            End If

            DuplicationCheck.AppendLine("</キー項目>")

        Next

        DuplicationCheck.AppendLine("</重複チェックキー情報>")

        ' DuplicationCheckFilePath is set only after a successful save; a failed save stops
        ' pfnCreateXML before any other XML is written.
        If pfnSaveXml(astrDuplicationCheckXmlPath, DuplicationCheck.ToString()) = False Then
            Return False
        Else
            SendInfo.DuplicationCheckFilePath = astrDuplicationCheckXmlPath
            Return True
        End If

    End Function

    '契約数計算に必要 2017/02/28
    Private Function pfnIsSeikyuMeisai(ByVal aShikibetsuBango As ShikibetsuBango) As Boolean
        ' The eight exchange types whose code-05 rows are treated as contract rows, both when
        ' counting them in psbReadCsv and when removing them from the final duplicate-check list.
        Dim isSeikyuMeisai As Boolean = False
        If aShikibetsuBango.Equals(ShikibetsuBango.J121) _
           OrElse aShikibetsuBango.Equals(ShikibetsuBango.J131) _
           OrElse aShikibetsuBango.Equals(ShikibetsuBango.J141) _
           OrElse aShikibetsuBango.Equals(ShikibetsuBango.J221) _
           OrElse aShikibetsuBango.Equals(ShikibetsuBango.K121) _
           OrElse aShikibetsuBango.Equals(ShikibetsuBango.K122) _
           OrElse aShikibetsuBango.Equals(ShikibetsuBango.K221) _
           OrElse aShikibetsuBango.Equals(ShikibetsuBango.L121) Then

            isSeikyuMeisai = True
        End If
        Return isSeikyuMeisai
    End Function

    ''' <summary>
    '''   TEMPへのファイルコピー(0)
    ''' </summary>
    ''' <param name="astrTempPath">一時フォルダのパス</param>
    ''' <remarks></remarks>
    Private Function pfnCopySeikyuFile(ByVal astrTempPath As String) As Boolean
        ' Copies each original CSV into TEMP as <yyyyMMddHHmmss>_<FileType>.CSV using SoshinDate,
        ' e.g. a J11 file becomes '<stamp>_J11.CSV', and records the copy in FilePathTemp; the XML
        ' attachments reference these copies, not the originals.
        For i As Integer = 0 To SendInfo.SeikyuFileArray.GetUpperBound(0)
            Dim FileInfo As clsSendData.FileInfo = SendInfo.SeikyuFileArray(i)

            'ファイル名はDataType+日付
            Dim strDestFilePath As String = System.IO.Path.Combine(astrTempPath, SendInfo.SoshinDate.ToString("yyyyMMddHHmmss") & "_" & FileInfo.FileType.ToString & ".CSV")
            clsFile.gsbCopyFile(FileInfo.FilePath, strDestFilePath, "請求情報ファイル")
            ' Assigned on the array element itself, so the stored entry carries the copy's path.
            SendInfo.SeikyuFileArray(i).FilePathTemp = strDestFilePath

        Next
        Return True
    End Function

    ''' <summary>
    '''   XMLファイル作成(1)
    ''' </summary>
    ''' <param name="astrTempPath">一時フォルダのパス</param>
    ''' <param name="astrDefineXmlPath">定義XMLファイルのパス</param>
    ''' <param name="astrTargerListXmlPath">対象リストXMLファイルのパス</param>
    ''' <param name="astrLoginInfoXmlPath">ログイン情報XMLファイルのパス</param>
    ''' <param name="astrProxyInfoXmlPath"></param>
    ''' <remarks></remarks>
    Private Function pfnCreateXML(ByVal astrTempPath As String, ByVal astrDefineXmlPath As String, ByVal astrTargerListXmlPath As String, ByVal astrLoginInfoXmlPath As String, ByVal astrProxyInfoXmlPath As String, ByVal astrDuplicationCheckXmlPath As String) As Boolean
        '重複チェック情報xml作成(任意)
        If String.IsNullOrEmpty(astrDuplicationCheckXmlPath) = False Then
            ' A non-empty path that fails to save aborts here, before the define XML exists.
            If pfnCreateDuplicationCheckXML(astrTempPath, astrDuplicationCheckXmlPath) = False Then
                Return False
            End If
        End If

        '定義xml作成
        If pfnCreateDefineXML(astrTempPath, astrDefineXmlPath) = False Then
            Return False
        End If

        '送信リストxml作成
        If pfnCreateTargetListXML(astrTempPath, astrTargerListXmlPath) = False Then
            Return False
        End If

        'ログイン情報xml作成
        If pfnCreateLoginInfoXML(astrTempPath, astrLoginInfoXmlPath) = False Then
            Return False
        End If

        'Proxy認証情報xml作成
        If pfnCreateProxyInfoXML(astrTempPath, astrProxyInfoXmlPath) = False Then
            Return False
        End If

        Return True

    End Function

    ''' <summary>
    ''' Builds the define XML in one StringBuilder: management info, attachment list, claim key
    ''' data, master-check lists, applicant and contact data from SendInfo.MasterData, attachment
    ''' names and files, counts, service info, unit-table versions, 処遇改善 entries and an empty
    ''' signature block. It needs psbReadCsv's arrays, the FilePathTemp values and
    ''' DuplicationCheckFilePath.
    ''' </summary>
    Private Function pfnCreateDefineXML(ByVal astrTempPath As String, ByVal astrDefineXmlPath As String) As Boolean
        ' Holds the number of the last CSV attachment so the duplicate-check file can take the
        ' next number; with no CSVs it stays 0 and that file becomes number 1.
        Dim IntCnt As Integer = 0

        Dim strTarget As String
        Dim strTodofuken As String


        Dim SeikyuXml As New StringBuilder
        Dim i As Integer


        SeikyuXml.AppendLine("<構成管理情報>")

        SeikyuXml.AppendLine("<構成管理>")

        SeikyuXml.AppendLine("<管理情報>")

        SeikyuXml.Append("<構成管理情報版番号>")
        SeikyuXml.Append("0001")
        SeikyuXml.AppendLine("</構成管理情報版番号>")

        SeikyuXml.Append("<受付行政機関ID>")
        ' The receiving body ID is KokuhoRengokaiCode with the literal 999 appended and no check
        ' digit; 請求先連合会 further down adds one.
        SeikyuXml.Append(SendInfo.KokuhoRengokaiCode & "999")
        SeikyuXml.AppendLine("</受付行政機関ID>")

        SeikyuXml.Append("<手続ID>")
        SeikyuXml.Append(SendInfo.ServiceId.ToString)
        SeikyuXml.AppendLine("</手続ID>")

        SeikyuXml.Append("<手続名称>")
        ' The procedure name is the label attached to the ServiceId enum value, and the same label
        ' is reused for the form name.
        SeikyuXml.Append(clsLabeledEnumAttribute.GetLabel(SendInfo.ServiceId))
        SeikyuXml.AppendLine("</手続名称>")

        SeikyuXml.Append("<初回受付番号>")
        SeikyuXml.AppendLine("</初回受付番号>")

        SeikyuXml.AppendLine("</管理情報>")

        SeikyuXml.AppendLine("<申請書属性情報>")
        SeikyuXml.Append("<申請書様式ID>")
        SeikyuXml.Append(SendInfo.ServiceId.ToString)
        SeikyuXml.AppendLine("</申請書様式ID>")
        SeikyuXml.Append("<申請書様式名称>")
        SeikyuXml.Append(clsLabeledEnumAttribute.GetLabel(SendInfo.ServiceId))
        SeikyuXml.AppendLine("</申請書様式名称>")
        SeikyuXml.AppendLine("</申請書属性情報>")

        SeikyuXml.AppendLine("<添付書類属性情報>")

        For i = 0 To SendInfo.SeikyuFileArray.GetUpperBound(0)
            Dim CS As clsSendData.FileInfo = SendInfo.SeikyuFileArray(i)

            ' Element names carry the 1-based index, e.g. with two CSVs: 添付書類名称1 and 添付書類名称2, then
            ' the duplicate-check file as 添付書類名称3.
            SeikyuXml.Append("<添付書類名称" & (i + 1).ToString & ">")
            SeikyuXml.Append(pfnGetDocumentName(CS.FileType))
            SeikyuXml.AppendLine("</添付書類名称" & (i + 1).ToString & ">")

            SeikyuXml.Append("<添付書類参照情報" & (i + 1).ToString & ">")
            ' Full TEMP path of the copy made by pfnCopySeikyuFile, escaped for XML.
            SeikyuXml.Append(clsXml.gfnConvertEscapeString(CS.FilePathTemp))
            SeikyuXml.AppendLine("</添付書類参照情報" & (i + 1).ToString & ">")

            IntCnt = i + 1
        Next


        '重複チェックキー情報ファイル
        If String.IsNullOrEmpty(SendInfo.DuplicationCheckFilePath) = False Then
            ' Added only when CheckInfo.XML was saved during this send, under the next index after
            ' the CSVs.
            SeikyuXml.Append("<添付書類名称" & (IntCnt + 1).ToString & ">")
            SeikyuXml.Append("重複チェックキー情報")
            SeikyuXml.AppendLine("</添付書類名称" & (IntCnt + 1).ToString & ">")

            SeikyuXml.Append("<添付書類参照情報" & (IntCnt + 1).ToString & ">")
            SeikyuXml.Append(clsXml.gfnConvertEscapeString(SendInfo.DuplicationCheckFilePath))
            SeikyuXml.AppendLine("</添付書類参照情報" & (IntCnt + 1).ToString & ">")
        End If

        SeikyuXml.AppendLine("</添付書類属性情報>")

        SeikyuXml.AppendLine("</構成管理>")


        SeikyuXml.AppendLine("<申請書>")

        SeikyuXml.AppendLine("<申請書情報>")

        SeikyuXml.Append("<手続識別子>")
        SeikyuXml.Append(SendInfo.ServiceId.ToString)
        SeikyuXml.AppendLine("</手続識別子>")


        SeikyuXml.Append("<手続バージョン>")
        ' S001 for production sends and 0001 for any other SoshinKubun.
        SeikyuXml.Append(pfnGetProceduReVersion(SendInfo.Kubun))
        SeikyuXml.AppendLine("</手続バージョン>")

        SeikyuXml.Append("<申請種別>")
        SeikyuXml.AppendLine("</申請種別>")

        SeikyuXml.Append("<ページ番号>")
        SeikyuXml.Append("1")
        SeikyuXml.AppendLine("</ページ番号>")

        SeikyuXml.Append("<申請年号>")
        SeikyuXml.AppendLine("</申請年号>")

        SeikyuXml.Append("<申請年>")
        ' SeikyuDate is read by position: characters 0-3 give the year, 4-5 the month and 6-7 the
        ' day, so it needs at least eight characters or Substring throws
        ' ArgumentOutOfRangeException.
        SeikyuXml.Append(SendInfo.SeikyuDate.Substring(0, 4))
        SeikyuXml.AppendLine("</申請年>")

        SeikyuXml.Append("<申請月>")
        SeikyuXml.Append(SendInfo.SeikyuDate.Substring(4, 2))
        SeikyuXml.AppendLine("</申請月>")

        SeikyuXml.Append("<申請日>")
        SeikyuXml.Append(SendInfo.SeikyuDate.Substring(6, 2))
        SeikyuXml.AppendLine("</申請日>")

        SeikyuXml.AppendLine("<キー情報>")
        SeikyuXml.Append("<請求先連合会>")
        strTarget = SendInfo.KokuhoRengokaiCode & "999"
        ' CType to Int64 needs the code plus 999 to be all digits, or InvalidCastException is
        ' thrown. Leading zeros are lost in the conversion, but the digit routine works from the
        ' right and a zero adds nothing, so the check digit is unchanged.
        SeikyuXml.Append(strTarget & gfnCalcM10W21CheckDigit(CType(strTarget, System.Int64), 2))
        SeikyuXml.AppendLine("</請求先連合会>")

        SeikyuXml.Append("<事業所番号>")
        SeikyuXml.Append(SendInfo.JigyoshoNo)
        SeikyuXml.AppendLine("</事業所番号>")

        SeikyuXml.Append("<請求年月>")
        SeikyuXml.Append(SendInfo.SeikyuDate.Substring(0, 6))
        SeikyuXml.AppendLine("</請求年月>")

        SeikyuXml.Append("<テスト請求有無>")
        ' The SoshinKubun value is written as its underlying integer.
        SeikyuXml.Append(CType(SendInfo.Kubun, Integer).ToString)
        SeikyuXml.AppendLine("</テスト請求有無>")

        SeikyuXml.Append("<請求区分>")
        ' 1 for J and L services, 2 for K and any other service.
        SeikyuXml.Append(pfnGetClaimDivision(SendInfo.ServiceId))
        SeikyuXml.AppendLine("</請求区分>")

        SeikyuXml.Append("<基準該当事業所有無>")
        ' 1 when clsTSUtil reports the office number as 基準該当, 0 otherwise.
        SeikyuXml.Append(pfnGetStandardEstablishment(SendInfo.JigyoshoNo))
        SeikyuXml.AppendLine("</基準該当事業所有無>")

        SeikyuXml.Append("<代理請求有無>")
        ' 1 when SendInfo.DairininFlag is True, 0 otherwise.
        SeikyuXml.Append(pfnGetDairiSeikyuUm(SendInfo.DairininFlag))
        SeikyuXml.AppendLine("</代理請求有無>")

        SeikyuXml.AppendLine("</キー情報>")

        'TS添付書類改善 2017/02/09
        For Each Fieid As clsSendData.JigyoshoMasterCheckInfo In SendInfo.JigyoshoMasterArray
            ' One block per distinct service month, all carrying the same office number, as built
            ' by psbReadCsv.
            SeikyuXml.AppendLine("<事業所マスタチェック>")

            SeikyuXml.Append("<事業所番号>")
            SeikyuXml.Append(Fieid.JigyoshoNo)
            SeikyuXml.AppendLine("</事業所番号>")

            SeikyuXml.Append("<事業所サービス提供年月>")
            SeikyuXml.Append(Fieid.TeikyoDate)
            SeikyuXml.AppendLine("</事業所サービス提供年月>")

            SeikyuXml.AppendLine("</事業所マスタチェック>")
        Next

        'TS添付書類改善 2017/02/09
        For Each Fieid As clsSendData.CityMasterCheckInfo In SendInfo.CityMasterArray
            ' One block per distinct city/month pair taken from the master-check rows.
            SeikyuXml.AppendLine("<市町村マスタチェック>")

            SeikyuXml.Append("<市町村番号>")
            SeikyuXml.Append(Fieid.CityNo)
            SeikyuXml.AppendLine("</市町村番号>")

            SeikyuXml.Append("<市町村サービス提供年月>")
            SeikyuXml.Append(Fieid.TeikyoDate)
            SeikyuXml.AppendLine("</市町村サービス提供年月>")

            SeikyuXml.AppendLine("</市町村マスタチェック>")
        Next

        ' The identity-check error elements are written empty.
        SeikyuXml.AppendLine("<本人性確認エラー情報>")
        SeikyuXml.Append("<エラーコード>")
        SeikyuXml.AppendLine("</エラーコード>")

        SeikyuXml.Append("<エラーメッセージ>")
        SeikyuXml.AppendLine("</エラーメッセージ>")
        SeikyuXml.AppendLine("</本人性確認エラー情報>")

        SeikyuXml.AppendLine("<申請者情報>")
        strTodofuken = clsLabeledEnumAttribute.GetLabel(CType([Enum].Parse(GetType(Todofuken), SendInfo.JigyoshoNo.Substring(0, 2)), Todofuken))
        Dim MasterInfo As clsSendData.MasterInfo = SendInfo.MasterData
        SeikyuXml.Append("<申請者住所都道府県名>")
        SeikyuXml.Append(strTodofuken)
        SeikyuXml.AppendLine("</申請者住所都道府県名>")

        SeikyuXml.Append("<申請者住所>")
        SeikyuXml.Append(MasterInfo.JushoKanji)
        SeikyuXml.AppendLine("</申請者住所>")

        SeikyuXml.Append("<申請者法人名>")
        SeikyuXml.Append(MasterInfo.MeishoKanji)
        SeikyuXml.AppendLine("</申請者法人名>")

        SeikyuXml.Append("<申請者役職名>")
        SeikyuXml.Append(MasterInfo.DaihyoshaShokumei)
        SeikyuXml.AppendLine("</申請者役職名>")

        SeikyuXml.Append("<申請者名>")
        SeikyuXml.Append(MasterInfo.DaihyoshaSimeiKanji)
        SeikyuXml.AppendLine("</申請者名>")

        SeikyuXml.Append("<申請者電話番号>")
        SeikyuXml.Append(MasterInfo.Denwa)
        SeikyuXml.AppendLine("</申請者電話番号>")

        SeikyuXml.AppendLine("</申請者情報>")

        SeikyuXml.AppendLine("<連絡先情報>")
        SeikyuXml.Append("<連絡先法人名>")
        ' 連絡先法人名 takes the kana name, while 申請者法人名 and the identity-check fields use the kanji
        ' name.
        SeikyuXml.Append(MasterInfo.MeishoKana)
        SeikyuXml.AppendLine("</連絡先法人名>")

        SeikyuXml.Append("<連絡先役職名>")
        SeikyuXml.Append(MasterInfo.DaihyoshaShokumei)
        SeikyuXml.AppendLine("</連絡先役職名>")

        SeikyuXml.Append("<連絡先氏名>")
        SeikyuXml.Append(MasterInfo.DaihyoshaSimeiKanji)
        SeikyuXml.AppendLine("</連絡先氏名>")

        SeikyuXml.Append("<連絡先電話番号>")
        SeikyuXml.Append(MasterInfo.Denwa)
        SeikyuXml.AppendLine("</連絡先電話番号>")

        SeikyuXml.Append("<連絡先FAX番号>")
        SeikyuXml.Append(MasterInfo.Fax)
        SeikyuXml.AppendLine("</連絡先FAX番号>")

        SeikyuXml.Append("<連絡先メールアドレス>")
        SeikyuXml.Append(clsXml.gfnConvertEscapeString(MasterInfo.Mail))
        SeikyuXml.AppendLine("</連絡先メールアドレス>")

        SeikyuXml.AppendLine("</連絡先情報>")

        SeikyuXml.AppendLine("<手続固有情報>")
        SeikyuXml.AppendLine("</手続固有情報>")

        SeikyuXml.AppendLine("<本人性確認>")
        SeikyuXml.Append("<確認用代表者姓名>")
        SeikyuXml.Append(MasterInfo.DaihyoshaSimeiKanji)
        SeikyuXml.AppendLine("</確認用代表者姓名>")

        SeikyuXml.Append("<確認用代表者資格>")
        SeikyuXml.AppendLine("</確認用代表者資格>")

        SeikyuXml.Append("<確認用商号組織名>")
        SeikyuXml.Append(MasterInfo.MeishoKanji)
        SeikyuXml.AppendLine("</確認用商号組織名>")

        SeikyuXml.Append("<確認用法人所在地>")
        SeikyuXml.Append(MasterInfo.JushoKanji)
        SeikyuXml.AppendLine("</確認用法人所在地>")

        SeikyuXml.Append("<確認用国名>")
        SeikyuXml.Append("日本国")
        SeikyuXml.AppendLine("</確認用国名>")

        SeikyuXml.Append("<確認用組織名>")
        SeikyuXml.Append(MasterInfo.MeishoKanji)
        SeikyuXml.AppendLine("</確認用組織名>")

        SeikyuXml.Append("<確認用組織ユニット名>")
        SeikyuXml.AppendLine("</確認用組織ユニット名>")

        SeikyuXml.Append("<確認用一般名>")
        SeikyuXml.AppendLine("</確認用一般名>")

        SeikyuXml.Append("<確認用都道府県名>")
        SeikyuXml.Append(strTodofuken)
        SeikyuXml.AppendLine("</確認用都道府県名>")

        SeikyuXml.Append("<確認用地方公共団体名>")
        SeikyuXml.AppendLine("</確認用地方公共団体名>")

        SeikyuXml.Append("<確認用所属部門名>")
        SeikyuXml.AppendLine("</確認用所属部門名>")

        SeikyuXml.Append("<確認用役職名等>")
        SeikyuXml.Append(MasterInfo.DaihyoshaShokumei)
        SeikyuXml.AppendLine("</確認用役職名等>")

        SeikyuXml.AppendLine("</本人性確認>")

        MasterInfo = Nothing


        SeikyuXml.AppendLine("<添付書類名>")
        ' Same numbering as the attachment attributes: CSVs first, then the duplicate-check file
        ' when present. These elements are appended without line breaks.
        For i = 0 To SendInfo.SeikyuFileArray.GetUpperBound(0)
            SeikyuXml.Append("<添付書類名" & (i + 1).ToString & ">")
            SeikyuXml.Append(pfnGetDocumentName(SendInfo.SeikyuFileArray(i).FileType))
            SeikyuXml.Append("</添付書類名" & (i + 1).ToString & ">")

            IntCnt = i + 1
        Next


        '重複チェックキー情報ファイル
        If String.IsNullOrEmpty(SendInfo.DuplicationCheckFilePath) = False Then
            SeikyuXml.Append("<添付書類名" & (IntCnt + 1).ToString & ">")
            SeikyuXml.Append("重複チェックキー情報")
            SeikyuXml.Append("</添付書類名" & (IntCnt + 1).ToString & ">")
        End If

        SeikyuXml.AppendLine("</添付書類名>")

        SeikyuXml.AppendLine("<添付ファイル名>")

        ' Lists the same file paths as the target-list XML, in the same order and with the same
        ' numbering.
        For i = 0 To SendInfo.SeikyuFileArray.GetUpperBound(0)
            SeikyuXml.Append("<添付ファイル名" & (i + 1).ToString & ">")
            SeikyuXml.Append(clsXml.gfnConvertEscapeString(SendInfo.SeikyuFileArray(i).FilePathTemp))
            SeikyuXml.Append("</添付ファイル名" & (i + 1).ToString & ">")

            IntCnt = i + 1
        Next
        '重複チェックキー情報ファイル
        If String.IsNullOrEmpty(SendInfo.DuplicationCheckFilePath) = False Then
            SeikyuXml.Append("<添付ファイル名" & (IntCnt + 1).ToString & ">")
            SeikyuXml.Append(clsXml.gfnConvertEscapeString(SendInfo.DuplicationCheckFilePath))
            SeikyuXml.Append("</添付ファイル名" & (IntCnt + 1).ToString & ">")
        End If

        SeikyuXml.AppendLine("</添付ファイル名>")

        SeikyuXml.Append("<作成区分>")
        ' RenkeiKubun is written as its underlying integer.
        SeikyuXml.Append(CType(SendInfo.RenkeiKubun, Integer))
        SeikyuXml.AppendLine("</作成区分>")

        SeikyuXml.Append("<簡易入力バージョン>")
        ' SendInfo.Version is written exactly as the caller set it.
        SeikyuXml.Append(SendInfo.Version)
        SeikyuXml.AppendLine("</簡易入力バージョン>")

        SeikyuXml.AppendLine("<件数情報>")

        ' One numbered triple per DataCountArray entry in count-key order; with an empty array
        ' GetUpperBound is -1, the loop does not run, and 件数情報 stays empty.
        For i = 0 To SendInfo.DataCountArray.GetUpperBound(0)
            Dim CS As clsSendData.DataCountInfo = SendInfo.DataCountArray(i)

            SeikyuXml.Append("<請求書類名" & (i + 1).ToString & ">")
            SeikyuXml.Append(CS.SyoruiName)
            SeikyuXml.AppendLine("</請求書類名" & (i + 1).ToString & ">")

            SeikyuXml.Append("<サービス提供年月" & (i + 1).ToString & ">")
            SeikyuXml.Append(CS.TeikyoDate)
            SeikyuXml.AppendLine("</サービス提供年月" & (i + 1).ToString & ">")

            SeikyuXml.Append("<件数" & (i + 1).ToString & ">")
            SeikyuXml.Append(CS.Count)
            SeikyuXml.AppendLine("</件数" & (i + 1).ToString & ">")
        Next

        SeikyuXml.AppendLine("</件数情報>")

        '請求サービス情報
        For Each Fieid As ShikibetsuBango In SendInfo.SeikyuServiceList.Keys
            ' One 請求サービス情報 block per exchange type, each listing its months and their sorted
            ' service types.
            Dim arrSeikyuServiceInfo As clsSendData.SeikyuServiceInfo() = SendInfo.SeikyuServiceList(Fieid)
            SeikyuXml.AppendLine("<請求サービス情報>")

            SeikyuXml.Append("<交換情報識別番号>")
            SeikyuXml.Append(Fieid.ToString)
            SeikyuXml.Append("</交換情報識別番号>")

            For Each SeikyuServiceInfoItem As clsSendData.SeikyuServiceInfo In arrSeikyuServiceInfo

                SeikyuXml.AppendLine("<提供情報>")

                SeikyuXml.Append("<請求サービス提供年月>")
                SeikyuXml.Append(SeikyuServiceInfoItem.TeikyoDate)
                SeikyuXml.AppendLine("</請求サービス提供年月>")

                For Each ServiceItem As String In SeikyuServiceInfoItem.ServiceType

                    ' Empty service types, which J31 and K31 rows contribute, are skipped, leaving
                    ' a 提供情報 that holds just the month.
                    If ServiceItem.Length > 0 Then
                        SeikyuXml.Append("<請求サービス種別>")
                        SeikyuXml.Append(ServiceItem)
                        SeikyuXml.AppendLine("</請求サービス種別>")
                    End If

                Next

                SeikyuXml.AppendLine("</提供情報>")
            Next

            SeikyuXml.AppendLine("</請求サービス情報>")
        Next

        ''単位数表バージョン情報
        If Not IsNothing(SendInfo.TaniVersionArray) AndAlso SendInfo.TaniVersionArray.Length > 0 Then

            ' TaniVersionArray is not built by psbReadCsv; it comes from the caller, and a Nothing
            ' or empty array writes no version blocks.
            For i = 0 To SendInfo.TaniVersionArray.Length - 1

                SeikyuXml.AppendLine("<単位数表バージョン情報>")

                ' 市町村番号 is written only when clsValidate.gfnChkEmpty(…, False) returns True; バージョン
                ' is written for every entry.
                If clsValidate.gfnChkEmpty(SendInfo.TaniVersionArray(i).CityNo, False) Then
                    SeikyuXml.Append("<市町村番号>")
                    SeikyuXml.Append(SendInfo.TaniVersionArray(i).CityNo)
                    SeikyuXml.AppendLine("</市町村番号>")
                End If

                SeikyuXml.Append("<バージョン>")
                SeikyuXml.Append(SendInfo.TaniVersionArray(i).Version)
                SeikyuXml.AppendLine("</バージョン>")

                SeikyuXml.AppendLine("</単位数表バージョン情報>")
            Next

        End If

        '処遇改善情報 NOTE:単位⇒請求⇒返戻で処遇改善情報だけ都道府県なの…?
        For Each key As clsSendData.ShoguKaizenInfo In SendInfo.ShoguKaizenArray

            ' One block per prefecture/month pair from ShoguKaizenArray.
            SeikyuXml.Append("<処遇改善情報>")

            SeikyuXml.Append("<都道府県番号>")
            SeikyuXml.Append(key.PrefectureNo)
            SeikyuXml.AppendLine("</都道府県番号>")

            SeikyuXml.Append("<サービス提供年月>")
            SeikyuXml.Append(key.TeikyoDate)
            SeikyuXml.AppendLine("</サービス提供年月>")

            SeikyuXml.AppendLine("</処遇改善情報>")

        Next

        SeikyuXml.AppendLine("</申請書情報>")

        SeikyuXml.AppendLine("</申請書>")

        ' The signature method and value are left empty in the file handed to the client.
        SeikyuXml.AppendLine("<署名情報>")

            SeikyuXml.Append("<署名方式>")
            SeikyuXml.AppendLine("</署名方式>")

            SeikyuXml.Append("<署名値>")
            SeikyuXml.AppendLine("</署名値>")

        SeikyuXml.AppendLine("</署名情報>")


        SeikyuXml.Append("</構成管理情報>")

        ' The result is that of pfnSaveXml, i.e. whether clsXml.gfnWriteXml succeeded.
        If pfnSaveXml(astrDefineXmlPath, SeikyuXml.ToString) = False Then
            Return False
        End If
        Return True

    End Function

    ''' <summary>
    '''   対象リストXMLファイル作成(2-2)
    ''' </summary>
    ''' <param name="astrTempPath">一時フォルダのパス</param>
    ''' <param name="astrTargerListXmlPath">対象リストXMLファイルのパス</param>
    ''' <remarks></remarks>
    Private Function pfnCreateTargetListXML(ByVal astrTempPath As String, ByVal astrTargerListXmlPath As String) As Boolean
        ' Lists every file the client must attach: the CSV copies as ファイル1 to n, then
        ' CheckInfo.XML as ファイルn+1 when it was saved; with no CSVs the check file becomes ファイル1.
        Dim SeikyuXml As New StringBuilder
        Dim intCount As Integer = 0
        Dim i As Integer

        SeikyuXml.AppendLine("<添付ファイル一覧>")

        For i = 0 To SendInfo.SeikyuFileArray.GetUpperBound(0)
            SeikyuXml.Append("<ファイル" & (i + 1).ToString & ">")
            SeikyuXml.Append(clsXml.gfnConvertEscapeString(SendInfo.SeikyuFileArray(i).FilePathTemp))
            SeikyuXml.AppendLine("</ファイル" & (i + 1).ToString & ">")
            intCount = i + 1
        Next

        'ADD 2016/07/21
        If String.IsNullOrEmpty(SendInfo.DuplicationCheckFilePath) = False Then
            SeikyuXml.Append("<ファイル" & (intCount + 1).ToString & ">")
            SeikyuXml.Append(clsXml.gfnConvertEscapeString(SendInfo.DuplicationCheckFilePath))
            SeikyuXml.AppendLine("</ファイル" & (intCount + 1).ToString & ">")
        End If
        'ADD 2016/07/21

        SeikyuXml.AppendLine("</添付ファイル一覧>")

        If pfnSaveXml(astrTargerListXmlPath, SeikyuXml.ToString()) = False Then
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    '''   ログイン情報XMLファイル作成(2-3)
    ''' </summary>
    ''' <param name="astrTempPath">一時フォルダのパス</param>
    ''' <param name="astrLoginInfoXmlPath">ログイン情報XMLファイルのパス</param>
    ''' <remarks></remarks>
    Private Function pfnCreateLoginInfoXML(ByVal astrTempPath As String, ByVal astrLoginInfoXmlPath As String) As Boolean
        ' Carries SendInfo.UserId and Password for the client. The plaintext file exists only
        ' until pfnFileEncrypter has written its encrypted copy and deleted it.
        Dim SeikyuXml As New StringBuilder

        SeikyuXml.Append("<ログイン情報>")

        SeikyuXml.Append("<ユーザID>")
        SeikyuXml.Append(clsXml.gfnConvertEscapeString(SendInfo.UserId))
        SeikyuXml.AppendLine("</ユーザID>")

        SeikyuXml.Append("<パスワード>")
        SeikyuXml.Append(clsXml.gfnConvertEscapeString(SendInfo.Password))
        SeikyuXml.AppendLine("</パスワード>")

        SeikyuXml.Append("<ユーザID編集不可フラグ>")
        ' The edit-disable flag is filled only when a user ID is present; with no ID the element
        ' is written empty.
        If String.IsNullOrEmpty(SendInfo.UserId) = False Then
            SeikyuXml.Append(clsXml.gfnConvertEscapeString(SendInfo.DisabledUserId.ToString))
        End If
        SeikyuXml.AppendLine("</ユーザID編集不可フラグ>")

        SeikyuXml.AppendLine("</ログイン情報>")

        If pfnSaveXml(astrLoginInfoXmlPath, SeikyuXml.ToString()) = False Then
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    '''   Proxy情報XMLファイル作成(2-4)
    ''' </summary>
    ''' <param name="astrTempPath">一時フォルダのパス</param>
    ''' <param name="astrProxyInfoXmlPath">Proxyログイン情報XMLファイルのパス</param>
    ''' <remarks></remarks>
    Private Function pfnCreateProxyInfoXML(ByVal astrTempPath As String, ByVal astrProxyInfoXmlPath As String) As Boolean
        ' Writes the proxy credentials file the client receives in encrypted form; its ID and
        ' password come from the locals strID and strPW.
        Dim SeikyuXml As New StringBuilder

        'プロキシサーバー
        '【発行後】
        Dim strID As String = Nothing
        Dim strPW As String = Nothing

        SeikyuXml.Append("<Proxy認証情報>")

        SeikyuXml.Append("<ユーザID>")
        SeikyuXml.Append(clsXml.gfnConvertEscapeString(strID))
        SeikyuXml.AppendLine("</ユーザID>")

        SeikyuXml.Append("<パスワード>")
        SeikyuXml.Append(clsXml.gfnConvertEscapeString(strPW))
        SeikyuXml.AppendLine("</パスワード>")

        SeikyuXml.AppendLine("</Proxy認証情報>")

        If pfnSaveXml(astrProxyInfoXmlPath, SeikyuXml.ToString()) = False Then
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    '''   キー情報の暗号化(3)
    ''' </summary>
    ''' <param name="aobjEncrypter">暗号化クラス</param>
    ''' <param name="astrKeyPath">キーファイルのパス</param>
    ''' <remarks></remarks>
    Private Function pfnEncryptKey(ByVal aobjEncrypter As S1CLEncrypter, ByVal astrKeyPath As String) As Boolean

        'キーファイルが存在すれば削除
        If clsFile.gfnFileExists(astrKeyPath, "情報") = True Then
            ' An older Key.dat is removed first so EncryptKey writes a fresh file.
            clsFile.gsbDeleteFile(astrKeyPath, "暗号化キーファイル")
        End If

        ' Any failure inside EncryptKey escapes as an exception; otherwise the function returns
        ' True.
        aobjEncrypter.EncryptKey(astrKeyPath)

        Return True
    End Function

    ''' <summary>
    '''   送信ソフト起動用パラメータXMLファイル作成 ※変更あり(4)
    ''' </summary>
    ''' <param name="astrTempPath">一時フォルダのパス</param>
    ''' <param name="astrParameterXmlPath">パラメータXMLファイルのパス</param>
    ''' <param name="astrDummyFilePath">ダミー申請ファイルのパス</param>
    ''' <param name="astrDefineXmlPath">定義XMLファイルのパス</param>
    ''' <param name="astrTargetListXmlPath">対象リストXMLファイルのパス</param>
    ''' <param name="strLoginInfoXmlPath">ログイン情報XMLファイルのパス</param>
    ''' <param name="strKeyPath">キーファイルのパス</param>
    ''' <remarks></remarks>
    Private Function pfnCreateParameterXML(ByVal astrTempPath As String, ByVal astrParameterXmlPath As String, ByVal astrDummyFilePath As String, ByVal astrDefineXmlPath As String, ByVal astrTargetListXmlPath As String, ByVal strLoginInfoXmlPath As String, ByVal strProxyInfoXmlPath As String, ByVal strKeyPath As String) As Boolean
        ' Writes the launch parameter file passed to the client on its command line. It names the
        ' dummy file, the encrypted dated XML files, Key.dat and the result paths the client
        ' writes; none of the plaintext XML paths appears.
        Dim strTarget As String

        Dim SeikyuXml As New StringBuilder


        SeikyuXml.AppendLine("<起動パラメタ>")

        ' The dummy file, an encrypted copy of the define XML, goes in the application-file
        ' element; the encrypted dated define XML goes in the XML-file element.
        SeikyuXml.Append("<暗号化OFFICE申請ファイル名>")
        SeikyuXml.Append(clsXml.gfnConvertEscapeString(astrDummyFilePath))
        SeikyuXml.AppendLine("</暗号化OFFICE申請ファイル名>")

        SeikyuXml.Append("<暗号化XMLファイル名>")
        SeikyuXml.Append(clsXml.gfnConvertEscapeString(astrDefineXmlPath))
        SeikyuXml.AppendLine("</暗号化XMLファイル名>")

        SeikyuXml.Append("<暗号化共通鍵ファイル名>")
        SeikyuXml.Append(clsXml.gfnConvertEscapeString(strKeyPath))
        SeikyuXml.AppendLine("</暗号化共通鍵ファイル名>")

        SeikyuXml.Append("<暗号化添付ファイル一覧ファイル名>")
        SeikyuXml.Append(clsXml.gfnConvertEscapeString(astrTargetListXmlPath))
        SeikyuXml.AppendLine("</暗号化添付ファイル一覧ファイル名>")

        SeikyuXml.Append("<暗号化委任状登録証ファイル名>")
        SeikyuXml.AppendLine("</暗号化委任状登録証ファイル名>")

        SeikyuXml.Append("<到達番号>")
        SeikyuXml.AppendLine("</到達番号>")

        SeikyuXml.Append("<団体コード>")
        strTarget = SendInfo.KokuhoRengokaiCode & "999"
        ' Same value as 請求先連合会 in the define XML: the code, the literal 999 and its check digit.
        SeikyuXml.Append(strTarget & gfnCalcM10W21CheckDigit(CType(strTarget, System.Int64), 2).ToString)
        SeikyuXml.AppendLine("</団体コード>")

        SeikyuXml.Append("<手続識別子>")
        SeikyuXml.Append(SendInfo.ServiceId.ToString)
        SeikyuXml.AppendLine("</手続識別子>")

        SeikyuXml.Append("<手続バージョン>")
        ' The procedure version and the form version both come from pfnGetProceduReVersion, so
        ' they always agree.
        SeikyuXml.Append(pfnGetProceduReVersion(SendInfo.Kubun))
        SeikyuXml.AppendLine("</手続バージョン>")

        SeikyuXml.Append("<OFFICE様式バージョン>")
        SeikyuXml.Append(pfnGetProceduReVersion(SendInfo.Kubun))
        SeikyuXml.AppendLine("</OFFICE様式バージョン>")

        SeikyuXml.Append("<連携種別>")
        SeikyuXml.Append("01")
        SeikyuXml.AppendLine("</連携種別>")

        SeikyuXml.Append("<処理結果出力先ファイル名>")
        ' OfficeShinseiReturn.txt is plain text; after exit code &H1000, pfnCreateSendResultData
        ' reads its first line as the arrival number.
        SeikyuXml.Append(clsXml.gfnConvertEscapeString(pfnGetSendReturnFilePath(astrTempPath)))
        SeikyuXml.AppendLine("</処理結果出力先ファイル名>")

        SeikyuXml.Append("<暗号化ログイン情報ファイル名>")
        SeikyuXml.Append(clsXml.gfnConvertEscapeString(strLoginInfoXmlPath))
        SeikyuXml.AppendLine("</暗号化ログイン情報ファイル名>")

        SeikyuXml.Append("<暗号化署名ツール処理結果出力先ファイル名>")
        ' The two encrypted result files named here are decrypted and then deleted by
        ' pfnCreateSendResultData.
        SeikyuXml.Append(clsXml.gfnConvertEscapeString(pfnGetSendReturnShomeiToolFilePath(astrTempPath)))
        SeikyuXml.AppendLine("</暗号化署名ツール処理結果出力先ファイル名>")

        SeikyuXml.Append("<暗号化電子請求受付システム処理結果出力先ファイル名>")
        SeikyuXml.Append(clsXml.gfnConvertEscapeString(pfnGetSendReturnSeikyuUketsukeFilePath(astrTempPath)))
        SeikyuXml.AppendLine("</暗号化電子請求受付システム処理結果出力先ファイル名>")

        SeikyuXml.Append("<暗号化Proxy認証情報ファイル名>")
        SeikyuXml.Append(clsXml.gfnConvertEscapeString(strProxyInfoXmlPath))
        SeikyuXml.AppendLine("</暗号化Proxy認証情報ファイル名>")

        SeikyuXml.Append("<サーバURL>")
        ' Written from the URL property, so a caller can point the client at another server by
        ' setting URL before gfnSendFile.
        SeikyuXml.Append(URL)
        SeikyuXml.AppendLine("</サーバURL>")

        SeikyuXml.Append("<エラー情報出力先ファイル名>")
        SeikyuXml.AppendLine("</エラー情報出力先ファイル名>")
        SeikyuXml.Append("</起動パラメタ>")

        ' A parameter file left from an earlier send is deleted before the new one is written.
        If clsFile.gfnFileExists(astrParameterXmlPath, "情報") = True Then
            clsFile.gsbDeleteFile(astrParameterXmlPath, "起動パラメータファイル")
        End If

        If pfnSaveXml(astrParameterXmlPath, SeikyuXml.ToString()) = False Then
            Return False
        End If

        Return True

    End Function

    ''' <summary>
    '''   XMLの保存
    ''' </summary>
    ''' <param name="astrFilePath">保存先XMLファイルのパス</param>
    ''' <param name="astrValue">保存するXMLファイルに出力する文字列</param>
    ''' <remarks></remarks>
    Private Function pfnSaveXml(ByVal astrFilePath As String, ByVal astrValue As String) As Boolean
        ' Every XML file of the send is written through here, so success always means
        ' clsXml.gfnWriteXml returned True.
        Return clsXml.gfnWriteXml(astrFilePath, astrValue)
    End Function

    ''' <summary>
    '''   XMLファイルの暗号化
    ''' </summary>
    ''' <param name="aobjEncrypter">暗号化クラス</param>
    ''' <param name="strDefineXmlPathIn">暗号化元定義XMLファイルのパス</param>
    ''' <param name="strTargetListXmlPathIn">暗号化元対象リストXMLファイルのパス</param>
    ''' <param name="strLoginInfoXmlPathIn">暗号化元ログイン情報XMLファイルのパス </param>
    ''' <param name="strProxyInfoXmlPathIn">暗号化元Proxy情報XMLファイルのパス</param>
    ''' <param name="astrDummyPath">ダミー申請ファイルのパス</param>
    ''' <param name="strDefineXmlPathOut">暗号化先定義XMLファイルのパス</param>
    ''' <param name="strTargetListXmlPathOut">暗号化先対象リストXMLファイルのパス</param>
    ''' <param name="strLoginInfoXmlPathOut">暗号化先ログイン情報XMLファイルのパス</param>
    ''' <param name="strProxyInfoXmlPathOut">暗号化先Proxy情報XMLファイルのパス</param>
    ''' <remarks></remarks>
    Private Function pfnFileEncrypter(ByRef aobjEncrypter As S1CLEncrypter, ByVal strDefineXmlPathIn As String, ByVal strTargetListXmlPathIn As String, ByVal strLoginInfoXmlPathIn As String, ByVal strProxyInfoXmlPathIn As String, ByVal astrDummyPath As String, ByVal strDefineXmlPathOut As String, ByVal strTargetListXmlPathOut As String, ByVal strLoginInfoXmlPathOut As String, ByVal strProxyInfoXmlPathOut As String) As Boolean
        'ダミーファイル作成※
        '【注意】OFFICESの解凍時に元ファイルを利用するため
        If pfnEncrypter(aobjEncrypter, strDefineXmlPathIn, astrDummyPath) = False Then
            Return False
        End If

        '定義XML
        If pfnEncrypter(aobjEncrypter, strDefineXmlPathIn, strDefineXmlPathOut) = False Then
            ' Each step stops at the first False; since pfnEncrypter returns True whenever
            ' EncryptFile does not throw, failures normally arrive as exceptions rather than as
            ' False.
            Return False
        End If

        '送信リストXML
        If pfnEncrypter(aobjEncrypter, strTargetListXmlPathIn, strTargetListXmlPathOut) = False Then
            Return False
        End If

        'ログイン情報XML
        If pfnEncrypter(aobjEncrypter, strLoginInfoXmlPathIn, strLoginInfoXmlPathOut) = False Then
            Return False
        End If

        'ProxyログインXML
        If pfnEncrypter(aobjEncrypter, strProxyInfoXmlPathIn, strProxyInfoXmlPathOut) = False Then
            Return False
        End If

        'ファイルの削除
        If clsFile.gfnFileExists(strDefineXmlPathIn, "情報") = True Then
            ' The plaintext define, target-list and login XML are removed once their encrypted
            ' copies exist, leaving only the encrypted forms of these three in TEMP.
            clsFile.gsbDeleteFile(strDefineXmlPathIn, "定義XML")
        End If

        If clsFile.gfnFileExists(strTargetListXmlPathIn, "情報") = True Then
            clsFile.gsbDeleteFile(strTargetListXmlPathIn, "送信リストXML")
        End If

        If clsFile.gfnFileExists(strLoginInfoXmlPathIn, "情報") = True Then
            clsFile.gsbDeleteFile(strLoginInfoXmlPathIn, "ログイン情報XML")
        End If

        Return True

    End Function

    ''' <summary>
    '''   ファイル単位の暗号化処理
    ''' </summary>
    ''' <param name="pobjEncrypter">暗号化クラス</param>
    ''' <param name="astrInPath">暗号化元ファイルのパス</param>
    ''' <param name="astrOutPath">暗号化先ファイルのパス</param>
    ''' <remarks></remarks>
    Private Function pfnEncrypter(ByRef pobjEncrypter As S1CLEncrypter, ByVal astrInPath As String, ByVal astrOutPath As String) As Boolean
        ' An existing output is deleted first, so EncryptFile always writes to a path that does
        ' not exist. The result is True unless EncryptFile throws.
        If clsFile.gfnFileExists(astrOutPath, "情報") = True Then
            clsFile.gsbDeleteFile(astrOutPath, "暗号化ファイル")
        End If

        pobjEncrypter.EncryptFile(astrInPath, astrOutPath)

        Return True

    End Function

    ''' <summary>
    '''   ファイル単位の復号化処理
    ''' </summary>
    ''' <param name="pobjEncrypter">暗号化クラス</param>
    ''' <param name="astrInPath">復号化元ファイルのパス</param>
    ''' <param name="astrOutPath">復号化先ファイルのパス</param>
    ''' <remarks></remarks>
    Private Function pfnDecrypter(ByRef pobjEncrypter As S1CLEncrypter, ByVal astrInPath As String, ByVal astrOutPath As String) As Boolean
        ' Mirrors pfnEncrypter: an existing output is deleted before DecryptFile writes, and
        ' errors surface as exceptions.
        If clsFile.gfnFileExists(astrOutPath, "情報") = True Then
            clsFile.gsbDeleteFile(astrOutPath, "復号化ファイル")
        End If

        pobjEncrypter.DecryptFile(astrInPath, astrOutPath)

        Return True

    End Function

    ''' <summary>
    '''   定義XMLファイルのパスの情報を取得
    ''' </summary>
    ''' <param name="astrTempPath">一時フォルダのパス</param>
    ''' <param name="ablnAddDate"></param>
    ''' <remarks>Get文で定義XMLファイルのパスを返却</remarks>
    Private Function pfnGetDefineXMLPath(ByVal astrTempPath As String, ByVal ablnAddDate As Boolean) As String
        Dim strReturn As String

        ' ablnAddDate True gives DEFINE_<yyyyMMdd_HHmmss>.XML from SoshinDate, the encrypted copy;
        ' False gives the fixed DEFINE.XML used for the plaintext. The target-list, login and
        ' proxy helpers below follow the same pattern.
        If ablnAddDate = True Then
            strReturn = System.IO.Path.Combine(astrTempPath, "DEFINE_" & SendInfo.SoshinDate.ToString("yyyyMMdd_HHmmss") & ".XML")
        Else
            strReturn = System.IO.Path.Combine(astrTempPath, "DEFINE.XML")
        End If
        Return strReturn
    End Function

    ''' <summary>
    '''   対象リストXMLファイルのパスの情報を取得
    ''' </summary>
    ''' <param name="astrTempPath">一時フォルダのパス</param>
    ''' <remarks>Get文で対象リストXMLファイルのパスを返却</remarks>
    Private Function pfnGetTargetListXMLPath(ByVal astrTempPath As String, ByVal ablnAddDate As Boolean) As String
        Dim strReturn As String

        If ablnAddDate = True Then
            strReturn = System.IO.Path.Combine(astrTempPath, "TARGET_LIST_" & SendInfo.SoshinDate.ToString("yyyyMMdd_HHmmss") & ".XML")
        Else
            strReturn = System.IO.Path.Combine(astrTempPath, "TARGET_LIST.XML")
        End If
        Return strReturn
    End Function

    ''' <summary>
    '''   ログイン情報XMLファイルのパスの情報を取得
    ''' </summary>
    ''' <param name="astrTempPath">一時フォルダのパス</param>
    ''' <remarks>Get文でログイン情報XMLファイルのパスを返却</remarks>
    Private Function pfnGetLoginInfoXMLPath(ByVal astrTempPath As String, ByVal ablnAddDate As Boolean) As String
        Dim strReturn As String

        If ablnAddDate = True Then
            strReturn = System.IO.Path.Combine(astrTempPath, "LoginInfo_" & SendInfo.SoshinDate.ToString("yyyyMMdd_HHmmss") & ".XML")
        Else
            strReturn = System.IO.Path.Combine(astrTempPath, "LoginInfo.XML")
        End If
        Return strReturn
    End Function

    ''' <summary>
    '''   Proxyログイン情報XMLファイルのパスの情報を取得
    ''' </summary>
    ''' <param name="astrTempPath">一時フォルダのパス</param>
    ''' <remarks>Get文でProxyログイン情報XMLファイルのパスを返却</remarks>
    Private Function pfnGetProxyInfoXMLPath(ByVal astrTempPath As String, ByVal ablnAddDate As Boolean) As String
        Dim strReturn As String

        If ablnAddDate = True Then
            strReturn = System.IO.Path.Combine(astrTempPath, "ProxyInfo_" & SendInfo.SoshinDate.ToString("yyyyMMdd_HHmmss") & ".XML")
        Else
            strReturn = System.IO.Path.Combine(astrTempPath, "ProxyInfo.XML")
        End If
        Return strReturn
    End Function

    ''' <summary>
    '''   ダミー申請ファイルのパスの情報を取得
    ''' </summary>
    ''' <param name="astrTempPath">一時フォルダのパス</param>
    ''' <remarks>Get文でダミー申請ファイルのパスを返却</remarks>
    Private Function pfnGetDummyFilePath(ByVal astrTempPath As String) As String
        Dim strReturn As String

        ' The dummy file always has this fixed name; it is rewritten by every send.
        strReturn = System.IO.Path.Combine(astrTempPath, "Dummy.enc")

        Return strReturn
    End Function


    ''' <summary>
    '''   M10W21のチェックデジットを計算する
    ''' </summary>
    ''' <param name="alngTarget">対象値</param>
    ''' <param name="aintWait">ウェイト（初期値２）</param>
    ''' <remarks></remarks>
    Private Function gfnCalcM10W21CheckDigit(ByVal alngTarget As Long, Optional ByVal aintWait As Integer = 2) As Integer

        ' 数字チェック
        '*****************************************************************************************
        ' 必須入力チェック
        '*****************************************************************************************
        If IsNothing(alngTarget) Then
            Return Nothing
        End If

        '*****************************************************************************************
        ' ローカル変数宣言・初期化
        '*****************************************************************************************
        Dim intI As Integer             ' For Next用
        Dim intTotal As Integer         ' 合算用
        Dim strTarget As String       ' 対象の文字
        Dim intLen As Integer           '文字の長さ

        intTotal = 0                ' 初期化
        ' The Long becomes its decimal text, e.g. 12345 becomes '12345', and digits are then read
        ' right to left.
        strTarget = alngTarget      ' 長整数をString型に変換

        '*****************************************************************************************
        ' 偶数行
        '*****************************************************************************************
        intLen = Len(strTarget)
        ' Starting at the rightmost digit, every second digit is multiplied by aintWait (2 here).
        ' A product under 10 is added as is; otherwise (product Mod 10) + 1 is added, which for
        ' weight 2 equals the digit sum, e.g. 7×2 = 14 adds 5.
        For intI = intLen To 1 Step -2
            If CType(Mid(strTarget, intI, 1), Integer) * aintWait \ 10 = 0 Then
                intTotal = intTotal + CType(Mid(strTarget, intI, 1), Integer) * aintWait
            Else
                intTotal = intTotal + CType(Mid(strTarget, intI, 1), Integer) * aintWait Mod 10 + 1
            End If
        Next

        '*****************************************************************************************
        ' 奇数行
        '*****************************************************************************************
        For intI = intLen - 1 To 1 Step -2
            ' The remaining digits, starting second from the right, are added without weight.
            intTotal = intTotal + CType(Mid(strTarget, intI, 1), Integer)
        Next

        ' The check digit is what lifts the total to the next multiple of 10. Worked example for
        ' 12345: weighted digits 5, 3, 1 add 1 (10 gives 0+1), 6 and 2, so 9; unweighted 4 and 2
        ' add 6; total 15, remainder 5, check digit 10−5 = 5.
        Dim intAmari As Integer = intTotal Mod 10

        Dim retCheckDigit As Integer

        ' 10の倍数且つ0の場合
        If intAmari = 0 Then
            retCheckDigit = 0
        Else
            retCheckDigit = 10 - intAmari
        End If

        Return retCheckDigit
    End Function

    ''' <summary>
    '''   情報種別（表示用）を取得
    ''' </summary>
    ''' <param name="astrFileType">ソート区分</param>
    ''' <returns>文字列</returns>
    ''' <remarks></remarks>
    Private Function pfnGetDocumentName(ByVal astrFileType As DataType) As String
        ' Every occurrence of 情報 in the DataType label is removed, not only a trailing one; e.g. a
        ' label 'X情報' becomes 'X'.
        Return clsLabeledEnumAttribute.GetLabel(astrFileType).Replace("情報", String.Empty)
    End Function

    ''' <summary>
    '''   手続きバージョンを取得
    ''' </summary>
    ''' <param name="astrKubun">区分</param>
    ''' <returns>文字列</returns>
    ''' <remarks></remarks>
    Private Function pfnGetProceduReVersion(ByVal astrKubun As SoshinKubun) As String
        ' Production (Honban) sends use S001; every other SoshinKubun uses 0001.
        Select Case astrKubun
            Case SoshinKubun.Honban '本番用
                Return "S001"
            Case Else
                Return "0001"
        End Select
    End Function

    ''' <summary>
    '''   請求区分を取得
    ''' </summary>
    ''' <param name="astrServiceId">サービス識別</param>
    ''' <returns>文字列</returns>
    ''' <remarks></remarks>
    Private Function pfnGetClaimDivision(ByVal astrServiceId As WorkMode) As String
        ' J and L give 1; K and any other WorkMode give 2.
        Select Case astrServiceId
            Case WorkMode.J, WorkMode.L  'JとL
                Return "1"
            Case Else    'K
                Return "2"
        End Select
    End Function

    ''' <summary>
    '''   国保一致の有無を取得
    ''' </summary>
    ''' <param name="astrJigyoshoNo">事業所番号</param>
    ''' <returns>文字列</returns>
    ''' <remarks></remarks>
    Private Function pfnGetStandardEstablishment(ByVal astrJigyoshoNo As String) As String
        ' 1 for an office clsTSUtil reports as 基準該当, 0 for every other office number.
        If (clsTSUtil.IsKijyunGaitoJigyoshoByJigyoshoNo(astrJigyoshoNo)) Then
            '基準該当事業所
            Return 1.ToString
        Else
            '国保一致事業所
            Return 0.ToString
        End If
    End Function

    ''' <summary>
    '''   代理請求の有無を取得
    ''' </summary>
    ''' <param name="ablnDairinin">代理人請求フラグ</param>
    ''' <returns>文字列</returns>
    ''' <remarks></remarks>
    Private Function pfnGetDairiSeikyuUm(ByVal ablnDairinin As Boolean) As String
        ' The Boolean becomes 1 or 0 as text.
        If ablnDairinin = True Then
            Return 1.ToString
        Else
            Return 0.ToString
        End If
    End Function

    ''' <summary>
    '''   処理結果出力先ファイルのパスの情報を取得
    ''' </summary>
    ''' <param name="astrTempPath">一時フォルダのパス</param>
    ''' <remarks>Get文で処理結果出力先ファイルのパスを返却</remarks>
    Private Function pfnGetSendReturnFilePath(ByVal astrTempPath As String) As String
        Dim strReturn As String = String.Empty

        ' Fixed name in TEMP; the client writes its plain-text result here and
        ' pfnCreateSendResultData reads it.
        strReturn = System.IO.Path.Combine(astrTempPath, "OfficeShinseiReturn.txt")
        Return strReturn
    End Function
    ''' <summary>
    '''   処理結果署名ファイルのパスの情報を取得
    ''' </summary>
    ''' <param name="astrTempPath">一時フォルダのパス</param>
    ''' <remarks>Get文で処理結果出力先ファイルのパスを返却</remarks>
    Private Function pfnGetSendReturnShomeiToolFilePath(ByVal astrTempPath As String) As String
        Dim strReturn As String = String.Empty

        strReturn = System.IO.Path.Combine(astrTempPath, "ShomeiToolReturnEnc.enc")
        Return strReturn
    End Function
    ''' <summary>
    '''   処理結果請求受付ファイルのパスの情報を取得
    ''' </summary>
    ''' <param name="astrTempPath">一時フォルダのパス</param>
    ''' <remarks>Get文で処理結果出力先ファイルのパスを返却</remarks>
    Private Function pfnGetSendReturnSeikyuUketsukeFilePath(ByVal astrTempPath As String) As String
        Dim strReturn As String = String.Empty

        strReturn = System.IO.Path.Combine(astrTempPath, "DenshiSeikyuUketsukeReturnEnc.enc")
        Return strReturn
    End Function

    ''' <summary>
    '''   エラー情報出力先ファイルのパスの情報を取得
    ''' </summary>
    ''' <param name="astrTempPath">一時フォルダのパス</param>
    ''' <remarks>Get文でエラー情報出力先ファイルのパスを返却</remarks>
    Private Function pfnGetErrorInfoXMLPath(ByVal astrTempPath As String) As String
        Dim strReturn As String = String.Empty

        strReturn = System.IO.Path.Combine(astrTempPath, "ErrorInfo.xml")
        Return strReturn
    End Function

    ''' <summary>
    '''   請求ソフト起動(5)
    ''' </summary>
    ''' <param name="astrTempPath">一時フォルダのパス</param>
    ''' <param name="strParameterXmlPath">パラメータXMLファイルのパス</param>
    ''' <remarks>終了コードを返却する</remarks>
    Private Function pfnStartSendProgram(ByVal astrTempPath As String, ByVal aobjS1CLEnc As S1CLEncrypter, ByVal strParameterXmlPath As String) As Boolean
        Dim sendClientProcess As System.Diagnostics.Process
        Dim intExitCode As Integer

        Try

            ' The whole launch and the result processing sit inside one Try, so a failure in
            ' either step ends in the same E5995 error.
            sendClientProcess = New System.Diagnostics.Process()
            ' The client executable path is read from the registry value Path under the key shown;
            ' a missing or wrong value makes Start throw.
            sendClientProcess.StartInfo.FileName = clsRegistry.gfnGetValue("SOFTWARE\kokuho\eSeikyuClient\S1CLOfficeClient", "Path") '【2015.08.11】
            ' Wrapped in quotes so a TEMP path containing spaces reaches the client as a single
            ' argument.
            sendClientProcess.StartInfo.Arguments = """" & strParameterXmlPath & """"
            sendClientProcess.Start()
            ' Blocks the calling thread until the client exits; no timeout is set.
            sendClientProcess.WaitForExit()
            intExitCode = sendClientProcess.ExitCode
            ' Unix keeps only the low 8 bits of an exit status: there the sending client exits with its code's upper byte (&H10 for &H1000).
            If Environment.OSVersion.Platform = PlatformID.Unix Then intExitCode <<= 8

            'Send実行後、送信処理結果から返却されるデータの作成
            SendInfo.SendResultData = pfnCreateSendResultData(intExitCode, astrTempPath, aobjS1CLEnc)
            Return True

        Catch ex As Exception
            ' Any exception in the Try, including one raised while decrypting or reading result
            ' files in pfnCreateSendResultData, is replaced by a clsDataAccessException carrying
            ' E5995.
            Throw New clsDataAccessException(clsMessage.gfnGetErrorMessage(ErrorMessage.E5995), False)
        End Try

    End Function

    ''' <summary>
    '''   送信処理結果から返却されるデータを作成する
    ''' </summary>
    ''' <param name="aintExitCode">戻り値（各種コード）</param>
    ''' <param name="astrTempPath">一時フォルダのパス</param>
    ''' <returns>各種コード、キャプション</returns>
    ''' <remarks></remarks>
    Private Function pfnCreateSendResultData(ByVal aintExitCode As Integer, ByVal astrTempPath As String, ByVal aobjS1CLEnc As S1CLEncrypter) As clsSendData.SendResultInfo
        ' Result starts as the default SendResultInfo, so any field not assigned below keeps its
        ' default value.
        Dim Result As clsSendData.SendResultInfo = Nothing

        ' Two strings: the result code and its caption, both derived from SendInfo.Kubun and the
        ' exit code.
        Dim Code() As String = pfnEditResultCode(aintExitCode)
        Result.ResultCode = Code(0)         ' 結果コード
        Result.ResultCodeCaption = Code(1)  ' 結果詳細

        Dim strEncFile As String = pfnGetSendReturnShomeiToolFilePath(astrTempPath)
        ' The decrypted copy gets a dated name under TEMP and is deleted once read.
        Dim strShomeiToolReturnFilePath As String = System.IO.Path.Combine(astrTempPath, "ShomeiToolReturn_" & SendInfo.SoshinDate.ToString("yyyyMMdd_HHmmss") & ".XML")

        Result.UserId = ""
        Result.Password = ""
        Result.LastConnectTime = ""
        ' The signature-tool result is handled for every exit code whenever its encrypted file
        ' exists.
        If clsFile.gfnFileExists(strEncFile, "情報") = True Then

            Try
                ' A decryption failure is swallowed; the existence check below then decides
                ' whether credentials are read, and they stay empty otherwise.
                pfnDecrypter(aobjS1CLEnc, strEncFile, strShomeiToolReturnFilePath)
            Catch ex As Exception

            End Try

            If clsFile.gfnFileExists(strShomeiToolReturnFilePath, "情報") Then
                ' A missing key yields an empty string rather than an exception, for each of the
                ' three values read.
                Dim dicResult As Dictionary(Of String, String) = clsXml.gfnReadXml(strShomeiToolReturnFilePath)

                If dicResult.ContainsKey("ユーザID") Then
                    Result.UserId = dicResult("ユーザID")
                Else
                    Result.UserId = String.Empty
                End If

                If dicResult.ContainsKey("パスワード") Then
                    Result.Password = dicResult("パスワード")
                Else
                    Result.Password = String.Empty
                End If

                If dicResult.ContainsKey("ログイン後最終通信日時") Then
                    Result.LastConnectTime = dicResult("ログイン後最終通信日時")
                Else
                    Result.LastConnectTime = String.Empty
                End If

                ' The decrypted copy is deleted inside this branch, and the encrypted file is
                ' deleted next whether or not decryption produced anything.
                clsFile.gsbDeleteFile(strShomeiToolReturnFilePath, "復号化署名ツール処理結果ファイル")
            End If

            clsFile.gsbDeleteFile(strEncFile, "暗号化署名ツール処理結果ファイル")
        End If

        ' Set for every exit code, independent of whether any result file was found.
        Result.HasLoginError = pfnHasLoginError(aintExitCode)

        ' 0x1000以上なら。
        If aintExitCode >= &H1000 Then

            ' Exit codes at or above &H1000 (4096) mean the reception system answered; its
            ' encrypted result is decrypted, read whole into ArriveResultData, and both files are
            ' deleted. A decryption failure here is not caught locally and surfaces as E5995 from
            ' pfnStartSendProgram.
            Dim strEncFilePath As String = pfnGetSendReturnSeikyuUketsukeFilePath(astrTempPath)
            Dim strUketsukeFilePath As String = System.IO.Path.Combine(astrTempPath, "DenshiSeikyuUketsukeReturn_" & SendInfo.SoshinDate.ToString("yyyyMMdd_HHmmss") & ".XML")

            If clsFile.gfnFileExists(strEncFilePath, "情報") = True Then
                pfnDecrypter(aobjS1CLEnc, strEncFilePath, strUketsukeFilePath)
                Result.ArriveResultData = clsFile.gfnReadFile(strUketsukeFilePath, "情報")

                clsFile.gsbDeleteFile(strEncFilePath, "暗号化請求受付処理結果ファイル")
                clsFile.gsbDeleteFile(strUketsukeFilePath, "復号化請求受付処理結果ファイル")
            Else
                Result.ArriveResultData = ""
            End If

            ' 戻り値が0x1000の場合は処理結果データ.txtから到達番号を取得する
            If aintExitCode = &H1000 Then
                ' Only an exit code of exactly &H1000 reads an arrival number, from the first line
                ' of OfficeShinseiReturn.txt. A missing file, an empty first line or an empty file
                ' (ReadLine returns Nothing, so Length throws) all give 不明. Above &H1000, ArriveNo
                ' keeps its default value.
                Dim objReader As StreamReader = Nothing
                Try
                    objReader = New StreamReader(pfnGetSendReturnFilePath(astrTempPath))
                    Dim ArriveNo As String = objReader.ReadLine
                    If ArriveNo.Length > 0 Then
                        Result.ArriveNo = ArriveNo
                    Else
                        Result.ArriveNo = "不明"
                    End If
                Catch ex As Exception
                    Result.ArriveNo = "不明"
                Finally
                    If IsNothing(objReader) = False Then
                        objReader.Close()
                    End If
                End Try
            End If
        Else
            ' Below &H1000 no arrival number is recorded.
            Result.ArriveNo = String.Empty
        End If

        Return Result
    End Function

    ''' <summary>
    '''   リターンコードの文字列処理
    ''' </summary>
    ''' <param name="aintExitCode">戻り値（各種コード）</param>
    ''' <returns>各種コード、キャプション</returns>
    ''' <remarks></remarks>
    Private Function pfnEditResultCode(ByVal aintExitCode As Integer) As String()
        ' Builds a two-character result code and its caption. The first character comes from
        ' SendInfo.Kubun: 1 for production, 2 otherwise. The second comes from the exit code: 0 at
        ' exactly &H1000, 9 below it, 5 above it. E.g. production exiting &H1000 gives '10' 正常到達;
        ' a test send exiting 3 gives '29' エラー; production exiting &H1001 gives '15' 形式エラー.
        Dim Result(1) As String

        ' 先頭が「1」:定期請求、「2」:臨時請求
        Select Case SendInfo.Kubun
            Case SoshinKubun.Honban
                Result(0) = "1"
            Case Else
                Result(0) = "2"
        End Select

        ' 正常到達とエラー
        Select Case aintExitCode
            Case &H1000
                Result(0) &= "0"
                Result(1) = "正常到達"
            Case Is < &H1000
                Result(0) &= "9"
                Result(1) = "エラー"
            Case Is > &H1000
                Result(0) &= "5"
                Result(1) = "形式エラー"
            Case Else
                Result(0) &= String.Empty
                Result(1) = String.Empty
        End Select

        Return Result
    End Function

    ''' <summary>
    '''   ログインエラーが発生したかを判定する
    ''' </summary>
    ''' <param name="aintExitCode">戻り値</param>
    ''' <returns>実行結果</returns>
    ''' <remarks></remarks>
    Private Function pfnHasLoginError(ByVal aintExitCode As Integer) As Boolean
        ' Every exit code below &H1000 counts as a login error, the same range pfnEditResultCode
        ' labels 9 / エラー; codes at or above &H1000 never do.
        Dim Result As Boolean = False

        If aintExitCode < &H1000 Then
            Result = True
        End If

        Return Result

    End Function

#End Region

End Class

''' <summary>
''' 定数を定義しているクラス
''' </summary>
Public Class clsConstFile

    ''' <summary>
    ''' Every member below is a Const, and Visual Basic treats Const members as Shared. Callers
    ''' therefore read them through the class name and never need this empty constructor. The values
    ''' are also copied into each calling assembly at compile time, so a changed value reaches a
    ''' caller only after that caller is rebuilt.
    ''' </summary>
    Public Sub New()
    End Sub

#Region "共通定数"

    'XMLファイル名
    ' NOTE:StringBuilderによりファイル名を生成する都合上、すべてString型としている
    'XMLファイル（通常）
    Public Const GCstrMasterDataRootName As String = "保守情報"
    ''' <summary>
    ''' None of these names includes a folder or an extension, so any path or suffix has to be added
    ''' where the full name is built. Most are Japanese text, so the file system they are written to
    ''' must accept those characters.
    ''' </summary>
    Public Const GCstrTransactionDataRootName As String = "業務情報"
    Public Const GCstrSettingDataRootName As String = "設定情報"
    Public Const GCstrJigyoshoDataName As String = "事業所情報"
    Public Const GCstrDairininDataName As String = "代理人情報"
    Public Const GCstrShoguKaizenDataName As String = "処遇改善情報"
    ''' <summary>
    ''' The basic and detail names begin with the same text as the general 処遇改善情報 name. Code that
    ''' finds files by prefix rather than by whole name would match all three at once.
    ''' </summary>
    Public Const GCstrShoguKaizenBasicDataName As String = "処遇改善情報(基本)"
    Public Const GCstrShoguKaizenDetailDataName As String = "処遇改善情報(明細)"
    Public Const GCstrSoshinRirekiDataName As String = "送信履歴情報"
    Public Const GCstrSoshinRirekiInfoDataName As String = "送信履歴画面管理情報"
    Public Const GCstrPathDataName As String = "パス情報"
    Public Const GCstrNetworkDataName As String = "ネットワーク情報"
    Public Const GCstrDefaultItemName As String = "対象項目"
    Public Const GCstrOshiraseDataName As String = "お知らせ情報"
    ''' <summary>
    ''' お知らせ情報 is also the start of the two names that follow it, so a prefix match on it picks up
    ''' three files. Compare whole names when only one of them is meant.
    ''' </summary>
    Public Const GCstrOshiraseInfoDataName As String = "お知らせ情報画面管理情報"
    Public Const GCstrOshiraseAuthDataName As String = "お知らせ情報認証情報"
    Public Const GCstrTanisuDataName As String = "単位数表マスタ情報"
    Public Const GCstrNewVersionJohoDataName As String = "最新バージョン情報"
    Public Const GCstrShinchakuOshiraseJohoDataName As String = "新着お知らせ情報"
    Public Const GCstrShinchakuJohoKanriJohoDataName As String = "新着情報画面管理情報"
    ''' <summary>
    ''' The end of this name is the whole of the 単位数表マスタ情報 name above, so a match on the ending hits
    ''' both files.
    ''' </summary>
    Public Const GCstrShinchakuTanisuDataName As String = "新着単位数表マスタ情報"
    Public Const GCstrTsuchiShoruiIchiranDataName As String = "通知書類一覧情報"  '本来のファイル名に変更 R1/7/31
    Public Const GCstrLoginKanriJohoDataName As String = "ログイン管理情報"
    Public Const GCstrConvertLogJohoDataName As String = "コンバートログ情報"

    'レコード区分
    '請求
    Public Const GCstrRecordKindSeikyuKihon As String = "01"
    ''' <summary>
    ''' Record kind codes are two-digit strings starting at "01", and they restart in every group
    ''' below. "01" or "02" alone therefore does not identify a record; the group (claim, detail,
    ''' plan, user or results) must be known first. They stay strings so the leading zero survives
    ''' comparison with text read from a record.
    ''' </summary>
    Public Const GCstrRecordKindSeikyuMeisai As String = "02"
    '明細
    Public Const GCstrRecordKindMeisaiKihon As String = "01"
    ''' <summary>
    ''' Detail record kinds run from "01" to "06" without gaps. For example, "06" in a detail record
    ''' is the 処遇改善 record, while no claim kind uses "06".
    ''' </summary>
    Public Const GCstrRecordKindMeisaiNisu As String = "02"
    Public Const GCstrRecordKindMeisaiMeisai As String = "03"
    Public Const GCstrRecordKindMeisaiSyukei As String = "04"
    Public Const GCstrRecordKindMeisaiKeiyaku As String = "05"
    Public Const GCstrRecordKindMeisaiShoguKaizen As String = "06"
    '計画
    Public Const GCstrRecordKindKeikakuKihon As String = "01"
    ''' <summary>
    ''' Plan record kinds stop at "03", so any higher value read from a plan record matches none of
    ''' these constants.
    ''' </summary>
    Public Const GCstrRecordKindKeikakuMeisai As String = "02"
    Public Const GCstrRecordKindKeikakuService As String = "03"
    '利用者
    Public Const GCstrRecordKindRiyoushaKihon As String = "01"
    Public Const GCstrRecordKindRiyoushaMeisai As String = "02"
    '実績
    Public Const GCstrRecordKindJissekiKihon As String = "01"
    Public Const GCstrRecordKindJissekiMeisai As String = "02"

    'サービスコード
    '介護保険
    Public Const GCstrYoshikiShubetsuKyotakuKaigo As String = "0101"               '居宅介護
    ''' <summary>
    ''' Form kind codes are four-digit strings whose first two digits climb by service from "01" to
    ''' "24". Kept as String, "0101" keeps its leading zero; converted to Integer it would become
    ''' 101 and no longer equal these constants.
    ''' </summary>
    Public Const GCstrYoshikiShubetsuKodoEngo As String = "0201"                   '行動援護
    Public Const GCstrYoshikiShubetsuJyudoHomonKaigo0301 As String = "0301"       '重度訪問介護（H30.3.31まで）
    ''' <summary>
    ''' The same service has two codes split by the period noted beside them. A check that tests
    ''' only one constant covers only that period's records.
    ''' </summary>
    Public Const GCstrYoshikiShubetsuJyudoHomonKaigo0302 As String = "0302"        '重度訪問介護（H30.4.1から）
    Public Const GCstrYoshikiShubetsuJyudoHokatsu As String = "0401"               '重度包括
    Public Const GCstrYoshikiShubetsuJidoDay As String = "0501"                    '児童デイサービス
    Public Const GCstrYoshikiShubetsuTankiNyusho As String = "0601"                '短期入所
    Public Const GCstrYoshikiShubetsuSeikatsuKaigo As String = "0701"              '生活介護
    Public Const GCstrYoshikiShubetsuKyodoSeikatsuKaigo As String = "0801"         '共同生活介護
    Public Const GCstrYoshikiShubetsuShisetsuNyushoShien As String = "0901"        '施設入所支援
    Public Const GCstrYoshikiShubetsuKyuhoShisetsuShienNyusho As String = "1001"   '旧法施設支援入所
    Public Const GCstrYoshikiShubetsuKyuhoShisetsuShienTsukinRyo As String = "1101"  '旧法施設支援通所利用料
    Public Const GCstrYoshikiShubetsuKyuhoShisetsuShienTsusho As String = "1201"   '旧法施設支援通所
    Public Const GCstrYoshikiShubetsuJiritsuKunrenKino As String = "1301"          '自立訓練（機能訓練）
    Public Const GCstrYoshikiShubetsuJiritsuKunrenSeikatsu As String = "1401"      '自立訓練（生活訓練）
    Public Const GCstrYoshikiShubetsuShukuhakugataJiritsuKunren As String = "1501"    '自立訓練（宿泊型）
    Public Const GCstrYoshikiShubetsuShuroIkoShien As String = "1601"              '就労移行支援
    Public Const GCstrYoshikiShubetsuShuroKeizokuShien As String = "1701"          '就労継続支援
    Public Const GCstrYoshikiShubetsuKyodoSeikatsuEnjyo As String = "1801"         '共同生活援助
    ''' <summary>
    ''' "1801" and "1802" carry the same label. A test for this service that checks just one of the
    ''' two misses records carrying the other.
    ''' </summary>
    Public Const GCstrYoshikiShubetsuKyodoSeikatsuEnjyo1802 As String = "1802"      '共同生活援助
    Public Const GCstrYoshikiShubetsuDokoEngo As String = "1901"                   '同行援護
    Public Const GCstrYoshikiShubetsuChiikiIkouShien As String = "2001"            '地域移行支援
    Public Const GCstrYoshikiShubetsuChiikiTeichakuShien As String = "2101"        '地域定着支援
    Public Const GCstrYoshikiShubetsuShuroTeichakuShien As String = "2201"         '就労定着支援
    Public Const GCstrYoshikiShubetsuJiritsuSeikatsuEnjo As String = "2301"        '自立生活援助
    Public Const GCstrYoshikiShubetsuShurouSentakuShien As String = "2401"         '就労選択支援
    '障害児通所給付費
    Public Const GCstrYoshikiShubetsuShogaijiShisetsuShienNyusho As String = "0101" '旧法施設支援入所
    ''' <summary>
    ''' The child benefit codes reuse the strings of the group above. For example, "0301" is both
    ''' the heavy home-visit code and the child development support code, so a code means something
    ''' only together with the benefit type it was read under.
    ''' </summary>
    Public Const GCstrYoshikiShubetsuShogaijiShisetsuShienTsusho As String = "0201" '旧法施設支援通所
    Public Const GCstrYoshikiShubetsuJidouHattatsuShien As String = "0301"         '児童発達支援サービス
    Public Const GCstrYoshikiShubetsuIryougataJidouHattatsuShien As String = "0401" '医療型児童発達支援サービス
    Public Const GCstrYoshikiShubetsuHoukagoTouDayService As String = "0501"       '放課後等デイサービス
    Public Const GCstrYoshikiShubetsuHoikujoTouHoumonShien As String = "0601"      '保育所等訪問支援サービス
    Public Const GCstrYoshikiShubetsuKyotakuHomonGataJidoHattatsuShien As String = "0701" '居宅訪問型児童発達支援サービス


    '共通項目要素番号
    Public Const GCintElementNoRecordType As Integer = 0
    ''' <summary>
    ''' Element numbers are field positions within one record, starting at 0 for the record type.
    ''' This common group covers positions 0 through 8.
    ''' </summary>
    Public Const GCintElementNoRecordNo As Integer = 1
    Public Const GCintElementNoShikibetsuNo As Integer = 2
    Public Const GCintElementNoRecordTypeCode As Integer = 3
    Public Const GCintElementNoTeikyoDate As Integer = 4
    Public Const GCintElementNoCity As Integer = 5
    Public Const GCintElementNoJigyosho As Integer = 6
    Public Const GCintElementNoJyukyushaNo As Integer = 7
    Public Const GCintElementNoJyukyushaNoDifference As Integer = 8
    '請求_基本
    Public Const GCintElementNoVolumeCode As Integer = 2
    ''' <summary>
    ''' Claim-basic positions overlap the common ones: position 2 is the volume code here but 識別番号
    ''' in the common group, and position 3 is the record count here but the record type code there.
    ''' Position 7 means three things: 受給者番号 in common, the prefecture number here, and 給付種別 in
    ''' claim detail. Pick the constant for the layout actually being read.
    ''' </summary>
    Public Const GCintElementNoRecordCount As Integer = 3
    Public Const GCintElementNoDataType As Integer = 4
    Public Const GCintElementNoJigyoshoNo As Integer = 6
    Public Const GCintElementNoTodouhukenNo As Integer = 7
    Public Const GCintElementNoBaitaiKubun As Integer = 8
    Public Const GCintElementNoShoriTaishoNengetsu As Integer = 9
    '請求_明細	から	20100706
    Public Const GCintElementNoKyufuShubetsu As Integer = 7
    ''' <summary>
    ''' Some constants from here on drop "No" from the prefix
    ''' (GCintElementRiyosyaFutanJyogenGetsuGaku, GCintElementShiteJigyoshoNo). They are the same
    ''' kind of position number, so search for both prefixes when looking for every field index.
    ''' </summary>
    Public Const GCintElementNoServiceShuruiCode As Integer = 8
    Public Const GCintElementNoJyukyushaShimeiKana As Integer = 9
    Public Const GCintElementNoChiikiKubunCodeMeisaiKihon As Integer = 11
    Public Const GCintElementRiyosyaFutanJyogenGetsuGaku As Integer = 13
    Public Const GCintElementShiteJigyoshoNo As Integer = 16
    Public Const GCintElementNoKanriKekka As Integer = 17
    Public Const GCintElementNoKanriKekkaGaku As Integer = 18
    Public Const GCintElementNoJyogenGetsuGakuChousei As Integer = 23
    Public Const GCintElementNoJigyosyaGenmenGaku As Integer = 24
    Public Const GCintElementNoGenmengoRiyosyaFutanGaku As Integer = 25
    Public Const GCintElementNoChouseigoRiyosyaFutanGaku As Integer = 26
    Public Const GCintElementNoJyogenKanriRiyosyaFutanGaku As Integer = 27
    Public Const GCintElementNoKetteiRiyosyaFutanGaku As Integer = 28
    ''' <summary>
    ''' Positions 29 to 34 have no constant in this group, so the two totals at 35 and 36 are the
    ''' only claim-detail fields addressed past 28.
    ''' </summary>
    Public Const GCintElementNoKyuhuhiSeikyuGakuGoukei As Integer = 35
    Public Const GCintElementNoJippiSanteiGakuGoukei As Integer = 36


    '請求_単位数	から	20100706
    Public Const GCintElementNoServiceKaishiDate As Integer = 9
    ''' <summary>
    ''' Numbers 9 and 10 each appear twice in this group: the service start and end dates, and the
    ''' unit detail and count. The field an index reaches therefore depends on the record layout it
    ''' is applied to, not on the group heading.
    ''' </summary>
    Public Const GCintElementNoServiceShuryoDate As Integer = 10
    Public Const GCintElementNoServiceCode As Integer = 8
    Public Const GCintElementNoTanisuMeisaiMeisai As Integer = 9
    Public Const GCintElementNoKaisu As Integer = 10
    Public Const GCintElementNoServiceTanisu As Integer = 11

    '請求_集計_95	から	20100706
    Public Const GCintElementNoServiceShuruiCodeSyukei As Integer = 8
    ''' <summary>
    ''' Aggregate positions skip 10, 11, 13, 16 and 18 to 20, so fields at those positions are not
    ''' read by name through this class.
    ''' </summary>
    Public Const GCintElementNoShukeiranBunruiBango As Integer = 9
    Public Const GCintElementNoTanisuTanka As Integer = 12
    Public Const GCintElementNoSouHiyouGaku As Integer = 14
    Public Const GCintElementNoIchiwariSoutouGaku As Integer = 15
    Public Const GCintElementNoJyogenGetsuGakuChouseiSyukei As Integer = 17
    Public Const GCintElementNoJyogenKanriRiyosyaFutanGakuMeisaiSyukei As Integer = 21
    Public Const GCintElementNoKetteiRiyosyaFutanGakuMeisaiSyukei As Integer = 22

    '請求_利用枠	から	20100706
    '請求_契約支給量管理票_97	
    Public Const GCintElementNoRiyoNisuKanrihyoTaishoKikanKaishi As Integer = 31
    ''' <summary>
    ''' These four positions are consecutive: the start and end of the target period, this month's
    ''' usage days, and the total of in-principle days. Moving one field shifts the numbering of the
    ''' others.
    ''' </summary>
    Public Const GCintElementNoRiyoNisuKanrihyoTaishoKikanShuryo As Integer = 32
    Public Const GCintElementNoRiyoNisuKanrihyoTougetsuRiyoNisu As Integer = 33
    Public Const GCintElementNoRiyoNisuKanrihyoGensokuNisuSowa As Integer = 34

    '決定項目要素番号

    Public Const GCintElementNoKetteiServiceCode As Integer = 8

    '決定項目要素番号_Start
    Public Const GCintElementNoKeiyakuKaishiDate As Integer = 10
    ''' <summary>
    ''' Position 10 appears here for both the contract start date and the claim amount, with 9 (the
    ''' billing prefecture number) between them. Which field position 10 means depends on the record
    ''' being read.
    ''' </summary>
    Public Const GCintElementNoKeiyakuShuryoDate As Integer = 11
    Public Const GCintElementNoSeikyusakiTodofuKenBango As Integer = 9
    Public Const GCintElementNoSeikyuGaku As Integer = 10
    '決定項目要素番号_Start

    '新規・変更データ問い合わせ明細項目要素番号
    Public Const GCintElementNoSakuseiKbnCode As Integer = 5
    ''' <summary>
    ''' In the inquiry detail layout, position 6 is the city and 7 the upper-limit office. In the
    ''' common group those same positions are the office and the recipient number, so these
    ''' constants must not be mixed with the common ones.
    ''' </summary>
    Public Const GCintElementNoCityUser As Integer = 6
    Public Const GCintElementNoJogengakuKanriJigyosho As Integer = 7
    Public Const GCintElementNoJyukyushaShimeiKanaRiyou As Integer = 9
    Public Const GCintElementNoRiyosyaFutanJyogenGetsuGakuRiyou As Integer = 11
    Public Const GCintElementNoGokeiSouHiyouGaku As Integer = 13

    '新規・変更データ問い合わせ番号項目要素番号
    Public Const GCintElementNoRiyoushaFutanJigyoshoNo As Integer = 9
    ''' <summary>
    ''' Positions 10 to 12 carry no constant here, so the upper-limit recipient number and kana name
    ''' at 13 and 14 follow a gap after the office number at 9.
    ''' </summary>
    Public Const GCintElementNoJogengakukanriJyukyushaNo As Integer = 13
    Public Const GCintElementNoJogengakukanriShimeiKana As Integer = 14

    '計画_基本	から	20100706
    Public Const GCintElementNoChiikiKubunCodeKeikakuKihon As Integer = 8
    ''' <summary>
    ''' Plan-basic positions 8 to 11 run without gaps: area code, claim amount, unit price and
    ''' monitoring date.
    ''' </summary>
    Public Const GCintElementNoSeikyuKingaku As Integer = 9
    Public Const GCintElementNoTanisuTankaForKeikaku As Integer = 10
    Public Const GCintElementNoMonitoringDate As Integer = 11

    '計画_明細	から	20100706
    Public Const GCintElementNoServiceCodeKeikaku As Integer = 12
    ''' <summary>
    ''' Plan-detail positions 12 to 15 are consecutive. The claim amount at 14 sits between the unit
    ''' count and the unit price.
    ''' </summary>
    Public Const GCintElementNoTanisuKeikakuMeisai As Integer = 13
    Public Const GCintElementNoSeikyuGakuForKeikaku As Integer = 14
    Public Const GCintElementNoTanisuTankaForKeikakuMeisai As Integer = 15

    '計画_サービス	から	20100706
    Public Const GCintElementNoServiceCodeKeikakuService As Integer = 8
    ''' <summary>
    ''' Plan-service positions 8 to 11 use the same numbers as the claim unit layout: service code
    ''' 8, units 9, count 10 and service units 11. Code reading either layout through these indices
    ''' sees the fields in the same places.
    ''' </summary>
    Public Const GCintElementNoTanisuKeikakuService As Integer = 9
    Public Const GCintElementNoKaisuKeikakuService As Integer = 10
    Public Const GCintElementNoServiceTanisuKeikakuService As Integer = 11

    '実績_基本
    Public Const GCintElementNoYoshikiNoKihon As Integer = 8
    ''' <summary>
    ''' Results-basic positions reach 112 (facility type). A basic record read with these constants
    ''' must have fields out to that position. Positions 71 to 73 form one consecutive block: usage
    ''' start date, 30-day date and this month's count.
    ''' </summary>
    Public Const GCintElementNoHosokuKyufuTekiyoUmu As Integer = 9
    Public Const GCintElementNoKateiRenkeiKasanSanteiKaisu As Integer = 37
    Public Const GCintElementNoNyuinShienTokubetsuKasanSanteiKaisu As Integer = 49
    Public Const GCintElementNoHomonShienTokubetsuKasanSanteiKaisu As Integer = 53
    Public Const GCintElementNoKitakuShienKasanSanteiKaisu As Integer = 57
    Public Const GCintElementNoShokiAddRiyoStrtdYmd As Integer = 71
    Public Const GCintElementNoShokiAdd30dYmd As Integer = 72
    Public Const GCintElementNoShokiAddTougetudCnt As Integer = 73
    Public Const GCintElementNoJissekiTanisu As Integer = 77
    Public Const GCintElementNoJissekiWariai As Integer = 78
    Public Const GCintElementNoShikyuKetteiRyo As Integer = 79
    Public Const GCintElementNoHoshuSeikyuGaku As Integer = 80
    Public Const GCintElementNoShisetsuShurui As Integer = 112

    '実績_明細
    Public Const GCintElementNoYoshikiNo As Integer = 8
    ''' <summary>
    ''' Position 8 (the form number) is the same here as in the results-basic layout. Other numbers
    ''' overlap that layout with different meanings; for example, 112 is the facility type in basic
    ''' but the extended support addition in detail.
    ''' </summary>
    Public Const GCintElementNoHizuke As Integer = 10
    Public Const GCintElementNoServiceNaiyo As Integer = 12
    Public Const GCintElementNoHelperShikaku As Integer = 13
    Public Const GCintElementNoUntenFlag As Integer = 14
    Public Const GCintElementNoStartTime As Integer = 15
    Public Const GCintElementNoEndTime As Integer = 16
    Public Const GCintElementNoIdou As Integer = 19
    Public Const GCintElementNoZengetsuKeizokuService As Integer = 21
    Public Const GCintElementNoSougeiKasanOu As Integer = 22
    Public Const GCintElementNoSougeiKasanFuku As Integer = 23
    Public Const GCintElementNoKateiRenkeiKasanTeikyoJikan As Integer = 24
    Public Const GCintElementNoJikatsuKunrenKasan As Integer = 26
    Public Const GCintElementNoTankiTaizaiKasan As Integer = 27
    Public Const GCintElementNoShisetsuGaiShien As Integer = 30
    Public Const GCintElementNoTaishojiShienTokubetsuKasan As Integer = 31
    Public Const GCintElementNoChikiIkoKasan As Integer = 32
    Public Const GCintElementNoShokujiTeikyoKasan As Integer = 33
    Public Const GCintElementNoNyuinGaihakuKasan As Integer = 34
    Public Const GCintElementNoTeikyoKeitai As Integer = 35
    Public Const GCintElementNoServiceTeikyoJyokyo As Integer = 37
    Public Const GCintElementNoYakanShienTaiseiKasan As Integer = 38
    Public Const GCintElementNoNyuinTokubetsuKasanService As Integer = 39
    ''' <summary>
    ''' Several additions take two neighbouring positions, a "Service" field followed by a "Santei"
    ''' field: 39/40, 41/42, 44/45, 93/94 and 95/96. Keep each pair together when renumbering.
    ''' </summary>
    Public Const GCintElementNoNyuinTokubetsuKasanSantei As Integer = 40
    Public Const GCintElementNoNyuinKitakuShienKasanService As Integer = 41
    Public Const GCintElementNoNyuinKitakuShienKasanSantei As Integer = 42
    Public Const GCintElementNoNyuinJiritsuSeikatsuShienKasan As Integer = 43
    Public Const GCintElementNoNittyuShienKasanService As Integer = 44
    Public Const GCintElementNoNittyuShienKasanSantei As Integer = 45
    Public Const GCintElementNoSanteiNissu As Integer = 46
    Public Const GCintElementNoJippiSanteiChoshoku As Integer = 48
    Public Const GCintElementNoJippiSanteiChushoku As Integer = 49
    Public Const GCintElementNoJippiSanteiYushoku As Integer = 50
    Public Const GCintElementNoJippiSanteiKounetsusuiHi As Integer = 51
    Public Const GCintElementNoTekiyoTanka As Integer = 52
    Public Const GCintElementNoKihonTanisu As Integer = 53
    Public Const GCintElementNoKasan As Integer = 54
    Public Const GCintElementNoKasangoTanisu As Integer = 55
    Public Const GCintElementNoTanisu As Integer = 56
    Public Const GCintElementNoIchinichiKei As Integer = 57
    ''' <summary>
    ''' Jikan1 to Jikan12 run without gaps from 58 to 69, so the position for slot n is 57 + n. For
    ''' example, Jikan5 is 57 + 5 = 62 and Jikan12 is 69. A loop can compute 57 + n in place of
    ''' naming each slot, but only while these stay gapless.
    ''' </summary>
    Public Const GCintElementNoJikan1 As Integer = 58
    Public Const GCintElementNoJikan2 As Integer = 59
    Public Const GCintElementNoJikan3 As Integer = 60
    Public Const GCintElementNoJikan4 As Integer = 61
    Public Const GCintElementNoJikan5 As Integer = 62
    Public Const GCintElementNoJikan6 As Integer = 63
    Public Const GCintElementNoJikan7 As Integer = 64
    Public Const GCintElementNoJikan8 As Integer = 65
    Public Const GCintElementNoJikan9 As Integer = 66
    Public Const GCintElementNoJikan10 As Integer = 67
    Public Const GCintElementNoJikan11 As Integer = 68
    Public Const GCintElementNoJikan12 As Integer = 69
    Public Const GCintElementNoKinkyujiTaioKasan As Integer = 70
    Public Const GCintElementNoShokaiKasan As Integer = 71
    Public Const GCintElementNoFukushiSenmonShokuintoRenkeiKasan As Integer = 72
    Public Const GCintElementNoKodoShogaiShienRenkeiKasan As Integer = 73
    Public Const GCintElementNoKodoShogaiShienShidouRenkeiKasan As Integer = 74
    Public Const GCintElementNoIryoRenkeiTaiseiKasan As Integer = 75
    Public Const GCintElementNoKinkyuTankiNyushoUkeireKasan As Integer = 76
    Public Const GCintElementNoTandokugataKasan As Integer = 77
    Public Const GCintElementNoJudoShogaishaShienKasan As Integer = 78
    Public Const GCintElementNoJigyoshoNaiSodanShienKasan As Integer = 79
    ''' <summary>
    ''' Positions 70 to 114 each hold one addition or attribute, one per number with no gaps.
    ''' Inserting a new field in the middle shifts every constant after it.
    ''' </summary>
    Public Const GCintElementNoRiyoNinzu As Integer = 80
    Public Const GCintElementNoDokoShien As Integer = 81
    Public Const GCintElementNoTokubetsuChiikiKasan As Integer = 82
    Public Const GCintElementNoTeishotokushaRiyoKasan As Integer = 83
    Public Const GCintElementNoTaikenRiyoShienKasan As Integer = 84
    Public Const GCintElementNoTeiinChokaTokureiKasan As Integer = 85
    Public Const GCintElementNoTsukinKunrenKasan As Integer = 86
    Public Const GCintElementNoTaikenShukuhakuShienKasan As Integer = 87
    Public Const GCintElementNoJukyogaiRiyo As Integer = 88
    Public Const GCintElementNoKinkyujiShienKasan As Integer = 89
    Public Const GCintElementNoShienKeikakuKaigiJisshiKasan As Integer = 90
    Public Const GCintElementNoTeityakuShienRenkeiSokushinKasan As Integer = 91
    Public Const GCintElementNoIdoKaigoKinkyujiShienKasan As Integer = 92
    Public Const GCintElementNoNichijyoSeikatsuJyohoTeikyoKasanService As Integer = 93
    Public Const GCintElementNoNichijyoSeikatsuJyohoTeikyoKasanSantei As Integer = 94
    Public Const GCintElementNoChiikiKyojyuShienTaiseiKyokaSuishinKasanService As Integer = 95
    Public Const GCintElementNoChiikiKyojyuShienTaiseiKyokaSuishinKasanSantei As Integer = 96
    Public Const GCintElementNoChikiKyodoKasan As Integer = 97
    Public Const GCintElementNoYushikakushaShienKasan As Integer = 98
    Public Const GCintElementNoTsuinShienKasan As Integer = 99
    Public Const GCintElementNoNyuyokuShienKasan As Integer = 100
    Public Const GCintElementNoKakutankyuintouJisshiKasan As Integer = 101
    Public Const GCintElementNoSenmontekiShienKasan As Integer = 102
    Public Const GCintElementNoTsushoJiritsuShienKasan As Integer = 103
    Public Const GCintElementNoKosodateSupportKasan As Integer = 104
    Public Const GCintElementNoHomonShieninTokubetsuKasan As Integer = 105
    Public Const GCintElementNoTashokushuRenkeiShienKasan As Integer = 106
    Public Const GCintElementNoKyodoKodoshogaijiShienKasan As Integer = 107
    Public Const GCintElementNoShutyutekiShienKasan As Integer = 108
    Public Const GCintElementNoKinkyujiUkeireKasan As Integer = 109
    Public Const GCintElementNoTaikyogoShien As Integer = 110
    Public Const GCintElementNoJiritsuSeikatsuShienKasan As Integer = 111
    Public Const GCintElementNoEntyoShienKasan As Integer = 112
    Public Const GCintElementNoYoshienJidoKasan As Integer = 113
    ''' <summary>
    ''' 114 is the highest detail position named here. A results-detail record read with these
    ''' constants must carry fields out to position 114.
    ''' </summary>
    Public Const GCintElementNoJiritsuSupportKasan As Integer = 114

    '再生成ファイルのファイル名
    Public Const GCstrErrFileDefaultName = "ErrFile_{0}_{1}.PDF"
    ''' <summary>
    ''' The {0} and {1} placeholders are filled by String.Format; for example,
    ''' String.Format(GCstrSendInfoFileDefaultName, "A", "B") yields "SendFile_A_B.PDF". The error
    ''' file name above follows the same two-argument pattern with a different prefix. Both are
    ''' declared without As, so their type is taken from the string literal.
    ''' </summary>
    Public Const GCstrSendInfoFileDefaultName = "SendFile_{0}_{1}.PDF"

    '妥当性チェック設定ファイル
    Public Const GCstrValidateSettingFileListName = "validateSettingFileList.xml"

    '検証結果DataTableのソート順
    Public Const GCstrDstErrorSortKey = "{0},{1},{2},{3},{4},{5} ASC"

    'パスワード暗号用パスワード  
    Public Const GCstrEncPassword = "<ENCRYPTION_PASSWORD>"


#End Region

End Class

''' <summary>
''' Holds fixed-width digit strings in yyyyMM and yyyyMMdd form that mark when certain entries may
''' start or must end, along with Japanese-era texts for display and two label strings. Equal-length
''' digit strings sort in date order, so plain string comparison works for them.
''' </summary>
Public Class clsConstShoguKaizen

    '/*定数定義*******************************************************************
    ' *
    ' * クラス名    ：clsConstShoguKaizen
    ' *
    ' * 機能        ：適用開始可能年月の定数を設定
    ' *
    ' * 作成日      ：2015/06/26
    ' *
    '/****************************************************************************

    ' 障害者制度改革関係(2012/03/23追加)
    '基準年月
    Public Const GCstrTekiyouKaishiKanouNengetsu As String = "200910"
    ''' <summary>
    ''' Each Nengappi value begins with its Nengetsu partner's six digits, so Left(value, 6) of a
    ''' day value compares directly with the month form.
    ''' </summary>
    Public Const GCstrTekiyouKaishiKanouNengappi As String = "20091001"
    ''' <summary>
    ''' Wareki texts are for display only. They do not sort by date and should not be compared.
    ''' </summary>
    Public Const GCstrTekiyouKaishiKanouNengetsuWareki As String = "平成21年10月"
    Public Const GCstrTekiyouKaishiKanouNengappiWareki As String = "平成21年10月1日"
    Public Const GCstrKijunTankiTekiyouKaishiKanouNengetsu As String = "201106"
    Public Const GCstrKijunTankiTekiyouKaishiKanouNengappi As String = "20110601"
    Public Const GCstrKijunTankiTekiyouKaishiKanouNengetsuWareki As String = "平成23年6月"
    Public Const GCstrDokoEngoTekiyouKaishiKanouNengetsu As String = "201110"
    Public Const GCstrDokoEngoTekiyouKaishiKanouNengappi As String = "20111001"
    Public Const GCstrDokoEngoTekiyouKaishiKanouNengetsuWareki As String = "平成23年10月"

    'サービス詳細単位数表終了日
    Public Const GCstrShoguKaizenSyuryoNengetsu As String = "201203"
    Public Const GCstrShoguKaizenSyuryoNengappi As String = "20120331"
    Public Const GCstrShoguKaizenShuryoNengetsuWareki As String = "平成24年03月"

    'サービス詳細単位数表終了日第五号
    Public Const GCstrShoguKaizenSeikyuSyuryoGoNengetsu As String = "201312"
    Public Const GCstrShoguKaizenSeikyuSyuryoGoNengappi As String = "20131201"
    Public Const GCstrShoguKaizenSeikyuSyuryoGoNengetsuWareki As String = "平成25年12月"

    'キャリアパス要件設定可能年月
    Public Const GCstrCareerPathKubunSetteiKanouNengetsu As String = "201010"

    ''' <summary>
    ''' These two are labels, not dates. They name which kind of year-month a value is.
    ''' </summary>
    Public Const GCstrTekiyouKaishiNengetsu As String = "適用開始年月"
    Public Const GCstrKijunNengetsu As String = "基準年月"
End Class

Option Strict Off
Option Explicit On

Imports System.Runtime.CompilerServices

'''<summary>
'''単位数表マスタ (TSDATA\DB\TanisuhyoMaster.mdb) の型付きデータセット。
'''請求 (tani_cnt_seikyu: J、tani_cnt_hpshisetsu_seikyu: K)、決定 (tani_cnt_kettei、tani_cnt_hpshisetsu_kettei)、
'''単価 (tanka、tanka_hpshisetsu) の各表を dstTanisuhyoMasterTableAdapters が埋める。列はすべてテキスト型。
'''</summary>
<Global.System.ComponentModel.DesignerCategoryAttribute("code")> _
Partial Public Class dstTanisuhyoMaster
    Inherits Global.System.Data.DataSet

    '''<summary>
    '''各表の共通部分。列名の並び (カンマ区切り) から文字列型の列を作る。
    '''</summary>
    Public MustInherit Class TanisuhyoDataTable(Of TRow As Global.System.Data.DataRow)
        Inherits Global.System.Data.TypedTableBase(Of TRow)

        Protected Sub New(ByVal tableName As String, ByVal columnNames As String)
            MyBase.New()
            Me.TableName = tableName
            For Each columnName As String In columnNames.Split(","c)
                Me.Columns.Add(columnName, GetType(String))
            Next
        End Sub

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(TRow)
        End Function
    End Class

    '''<summary>
    '''各行の共通部分。表に無い列と DBNull の列は空文字列 (数値の列は 0) を返す。
    '''</summary>
    Public MustInherit Class TanisuhyoRow
        Inherits Global.System.Data.DataRow

        Protected Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
        End Sub

        Protected Function Value(<CallerMemberName> Optional ByVal columnName As String = Nothing) As String
            Dim column As Global.System.Data.DataColumn = Me.Table.Columns(columnName)
            If column Is Nothing OrElse Me.IsNull(column) Then
                Return String.Empty
            End If
            Return CType(Me(column), String)
        End Function

        Protected Function NumericValue(<CallerMemberName> Optional ByVal columnName As String = Nothing) As Decimal
            Dim result As Decimal = 0D
            Global.System.Decimal.TryParse(Value(columnName), result)
            Return result
        End Function
    End Class

    Public Class tani_cnt_seikyuDataTable
        Inherits TanisuhyoDataTable(Of tani_cnt_seikyuRow)

        Public Sub New()
            MyBase.New("tani_cnt_seikyu", "srv_kindcd,srv_komoku_cd,jigyokbn_cd,rireki_no,tekiyo_str_ymd,tekiyo_end_ymd,gosei_tani_cnt,chiiki_kbn_taisho,srv_kbn,seikyu_srvcd_nai_tsuban,shikyu_kettei_srv_cd,kasan_taisho,santei_kikan_seigen,santei_kaisu_seigen,haken_2,ido_kaigo_kasan_kbn,new_jigyo_ikoji_toku_kasan,meal_teikyo_taisei_kasan,shoki_kasan,homonshien_toku_kasan_kbn,home_renke_kasan_kbn,nyuin_shien_toku_kasan_kbn_1,kitaku_shien_kasan_kbn,judo_shogai_shien_kasan,nyuin_gaihaku_kasan_kbn,nyuin_shien_toku_kasan_kbn_2,seikatsu_kunren_riyokikan_kbn,shuro_iko_shien_taisei_kasan,gekihenkanwa_add,gekihenkanwa_add_tokutai,jigyosha_gensan,nyusho_toku_shien_kasan,fks_senmon_shokuin_haichi_add,iryo_renke_taise_add_kbn,kessekiji_taio_add,tokutei_office_add,tokutei_office_add_rate,spcl_chiiki_add_rate,spcl_chiiki_add_sante_taisho,shokai_add,tanki_riyo_add,keiko_iko_add,keiko_iko_add_kbn,ryoyoshoku_add,donichi_etc_day_shien_add,taiken_riyo_syubetsu,shogukaizen_add,shogukaizen_add_kbn,shogukaizen_toku_add,shutaru_jgs_srv_kindcd,shogukaizen_add_sante_taisho,keikasochi_gaito_srv,shisetsukbn,jutaku_kyotaku_sante_taisho,shutaru_jgs_shisetsu_kbn,fks_senmon_shokuin_renke_add,kodo_shogai_renke_add,judo_shogai_shien_kasan_kyodo,spcl_chiiki_add,iryo_hoiku_kyoiku_renke_kasan,srv_tantokaigi_jisshi_kasan,toku_shogukaizen_add,toku_shogukaizen_add_kbn,riyosha_ftn_jyogenkanri_kasan,seisho_taiin_shien_kasan_kbn,taiken_riyo_shien_add,doitutatemono_gensan,doitutatemono_gensan_rate,doitutatemono_gensan_taisho,tokutei_office_sante_taisho,covid19,baseup_add,shogukaizen_202406,shogukaizen5_202406")
        End Sub

        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tani_cnt_seikyuRow(builder)
        End Function
    End Class

    Public Class tani_cnt_seikyuRow
        Inherits TanisuhyoRow

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
        End Sub

        Public ReadOnly Property srv_kindcd() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property srv_komoku_cd() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property rireki_no() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property gosei_tani_cnt() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property srv_kbn() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property shikyu_kettei_srv_cd() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property kasan_taisho() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property santei_kikan_seigen() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property santei_kaisu_seigen() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property haken_2() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property ido_kaigo_kasan_kbn() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property meal_teikyo_taisei_kasan() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property shoki_kasan() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property homonshien_toku_kasan_kbn() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property home_renke_kasan_kbn() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property nyuin_shien_toku_kasan_kbn_1() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property kitaku_shien_kasan_kbn() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property judo_shogai_shien_kasan() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property nyuin_gaihaku_kasan_kbn() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property nyuin_shien_toku_kasan_kbn_2() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property seikatsu_kunren_riyokikan_kbn() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property shuro_iko_shien_taisei_kasan() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property gekihenkanwa_add_tokutai() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property jigyosha_gensan() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property nyusho_toku_shien_kasan() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property fks_senmon_shokuin_haichi_add() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property kessekiji_taio_add() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property tokutei_office_add() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property tokutei_office_add_rate() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property spcl_chiiki_add_rate() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property spcl_chiiki_add_sante_taisho() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property shokai_add() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property tanki_riyo_add() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property keiko_iko_add() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property keiko_iko_add_kbn() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property ryoyoshoku_add() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property donichi_etc_day_shien_add() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property taiken_riyo_syubetsu() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property shogukaizen_add() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property shogukaizen_add_kbn() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property shogukaizen_toku_add() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property shutaru_jgs_srv_kindcd() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property shogukaizen_add_sante_taisho() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property keikasochi_gaito_srv() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property shisetsukbn() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property jutaku_kyotaku_sante_taisho() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property shutaru_jgs_shisetsu_kbn() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property fks_senmon_shokuin_renke_add() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property kodo_shogai_renke_add() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property judo_shogai_shien_kasan_kyodo() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property spcl_chiiki_add() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property iryo_hoiku_kyoiku_renke_kasan() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property srv_tantokaigi_jisshi_kasan() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property toku_shogukaizen_add() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property toku_shogukaizen_add_kbn() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property riyosha_ftn_jyogenkanri_kasan() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property seisho_taiin_shien_kasan_kbn() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property taiken_riyo_shien_add() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property doitutatemono_gensan() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property doitutatemono_gensan_rate() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property doitutatemono_gensan_taisho() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property covid19() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property baseup_add() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property shogukaizen_202406() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property shogukaizen5_202406() As String
            Get
                Return Value()
            End Get
        End Property

        '''<summary>マスタの SELECT に無い列。空 (加算なし) と読むと PA65 が回数のある明細すべてを警告するので、どのデータも持たない値を返す。</summary>
        Public ReadOnly Property houmonshien_add() As String
            Get
                Return "-"
            End Get
        End Property

        Public ReadOnly Property itchi_kans_houmonkaigo_tanisu() As Decimal
            Get
                Return NumericValue()
            End Get
        End Property

        Public ReadOnly Property ryokinhasseiKbn() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property santei_kikan_from() As Integer
            Get
                Return CType(NumericValue(), Integer)
            End Get
        End Property

        Public ReadOnly Property sd_saishin_flag() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property sd_shoshin_flag() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property taisho_nengetsu() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property tanki_taizai_add_ji() As String
            Get
                Return Value()
            End Get
        End Property
    End Class

    Public Class tani_cnt_hpshisetsu_seikyuDataTable
        Inherits TanisuhyoDataTable(Of tani_cnt_hpshisetsu_seikyuRow)

        Public Sub New()
            MyBase.New("tani_cnt_hpshisetsu_seikyu", "srv_kindcd,srv_komoku_cd,jigyokbn_cd,rireki_no,tekiyo_str_ymd,tekiyo_end_ymd,gosei_tani_cnt,hpchiikikbn_taisho,srv_kbn,seikyu_srvcd_nai_tsuban,shikyu_kettei_srv_cd,kasan_taisho,santei_kikan_seigen,santei_kaisu_seigen,shisetsukbn,nyuin_gaihaku_kasan_kbn,nyuin_toku_shien_kasan_kbn,gekihenkanwa_add,gekihenkanwa_add_tokutai,home_renke_kasan_kbn,homonshien_toku_kasan_kbn,kessekiji_taio_add,fks_senmon_shokuin_haichi_add,iryo_renke_taise_add_kbn,srv_keikaku_mikeikaku,shogukaizen_add,shogukaizen_add_kbn,shogukaizen_toku_add,shogukaizen_add_sante_taisho,yuki_yumokuteki_kikan_kbn,spcl_chiiki_add_rate,spcl_chiiki_add_sante_taisho,shokai_add,kijyun_gaito_srv,ji_shido_kahai_add_kbn,misyugakuji_shien_kbn,kyosei_srv_taisho_kbn,shogaiji_jotai_kbn,srv_tantokaigi_jisshi_kasan,spcl_chiiki_add,toku_shogukaizen_add,toku_shogukaizen_add_kbn,riyosha_ftn_jyogenkanri_kasan,kankei_kikan_renke_add_kbn,covid19,baseup_add,shogukaizen_202406,shogukaizen5_202406")
        End Sub

        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tani_cnt_hpshisetsu_seikyuRow(builder)
        End Function
    End Class

    Public Class tani_cnt_hpshisetsu_seikyuRow
        Inherits TanisuhyoRow

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
        End Sub

        Public ReadOnly Property srv_kindcd() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property srv_komoku_cd() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property rireki_no() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property gosei_tani_cnt() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property srv_kbn() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property shikyu_kettei_srv_cd() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property kasan_taisho() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property santei_kikan_seigen() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property santei_kaisu_seigen() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property shisetsukbn() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property nyuin_gaihaku_kasan_kbn() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property nyuin_toku_shien_kasan_kbn() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property gekihenkanwa_add_tokutai() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property home_renke_kasan_kbn() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property homonshien_toku_kasan_kbn() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property kessekiji_taio_add() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property fks_senmon_shokuin_haichi_add() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property srv_keikaku_mikeikaku() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property shogukaizen_add() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property shogukaizen_add_kbn() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property shogukaizen_toku_add() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property shogukaizen_add_sante_taisho() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property yuki_yumokuteki_kikan_kbn() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property spcl_chiiki_add_rate() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property spcl_chiiki_add_sante_taisho() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property shokai_add() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property kijyun_gaito_srv() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property ji_shido_kahai_add_kbn() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property misyugakuji_shien_kbn() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property kyosei_srv_taisho_kbn() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property shogaiji_jotai_kbn() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property srv_tantokaigi_jisshi_kasan() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property spcl_chiiki_add() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property toku_shogukaizen_add() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property toku_shogukaizen_add_kbn() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property riyosha_ftn_jyogenkanri_kasan() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property kankei_kikan_renke_add_kbn() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property covid19() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property baseup_add() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property shogukaizen_202406() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property shogukaizen5_202406() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property RyokinhasseiKbn0() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property RyokinhasseiKbn1() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property ryokinhasseiKbn() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property sd_saishin_flag() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property sd_shoshin_flag() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property shisetsu_ninzu_teikyogaku() As Integer
            Get
                Return CType(NumericValue(), Integer)
            End Get
        End Property

        Public ReadOnly Property syuruigun_cd() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property taisho_nengetsu() As String
            Get
                Return Value()
            End Get
        End Property
    End Class

    Public Class tani_cnt_ketteiDataTable
        Inherits TanisuhyoDataTable(Of tani_cnt_ketteiRow)

        Public Sub New()
            MyBase.New("tani_cnt_kettei", "srv_kindcd,srv_komoku_cd,rireki_no,tekiyo_str_ymd,tekiyo_end_ymd,santei_tani_kbn,juhoshien_santeitani_shiyo_kbn,shogukaizen_add_rate,shogukaizen_gensan_rate,shogukaizen_toku_add,shogukaizen_toku_add_rate,shogukaizen_add_tokubetsu_hantei,toku_shogukaizen_add_rate,baseup_add_rate")
        End Sub

        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tani_cnt_ketteiRow(builder)
        End Function
    End Class

    Public Class tani_cnt_ketteiRow
        Inherits TanisuhyoRow

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
        End Sub

        Public ReadOnly Property srv_kindcd() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property srv_komoku_cd() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property rireki_no() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property santei_tani_kbn() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property juhoshien_santeitani_shiyo_kbn() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property shogukaizen_add_rate() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property shogukaizen_gensan_rate() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property shogukaizen_toku_add() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property shogukaizen_toku_add_rate() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property shogukaizen_add_tokubetsu_hantei() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property toku_shogukaizen_add_rate() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property baseup_add_rate() As String
            Get
                Return Value()
            End Get
        End Property
    End Class

    Public Class tani_cnt_hpshisetsu_ketteiDataTable
        Inherits TanisuhyoDataTable(Of tani_cnt_hpshisetsu_ketteiRow)

        Public Sub New()
            MyBase.New("tani_cnt_hpshisetsu_kettei", "srv_kindcd,srv_komoku_cd,rireki_no,tekiyo_str_ymd,tekiyo_end_ymd,santei_tani_kbn,shogukaizen_add_rate,shogukaizen_gensan_rate,shogukaizen_toku_add,shogukaizen_toku_add_rate,shogukaizen_add_tokubetsu_hantei,toku_shogukaizen_add_rate,baseup_add_rate")
        End Sub

        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tani_cnt_hpshisetsu_ketteiRow(builder)
        End Function
    End Class

    Public Class tani_cnt_hpshisetsu_ketteiRow
        Inherits TanisuhyoRow

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
        End Sub

        Public ReadOnly Property srv_kindcd() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property srv_komoku_cd() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property rireki_no() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property santei_tani_kbn() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property shogukaizen_add_rate() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property shogukaizen_gensan_rate() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property shogukaizen_toku_add() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property shogukaizen_toku_add_rate() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property shogukaizen_add_tokubetsu_hantei() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property toku_shogukaizen_add_rate() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property baseup_add_rate() As String
            Get
                Return Value()
            End Get
        End Property
    End Class

    Public Class tankaDataTable
        Inherits TanisuhyoDataTable(Of tankaRow)

        Public Sub New()
            MyBase.New("tanka", "srv_kindcd,chiiki_kbn,tekiyo_str_ymd,tekiyo_end_ymd,tani_tanka")
        End Sub

        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tankaRow(builder)
        End Function
    End Class

    Public Class tankaRow
        Inherits TanisuhyoRow

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
        End Sub

        Public ReadOnly Property srv_kindcd() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property tani_tanka() As String
            Get
                Return Value()
            End Get
        End Property
    End Class

    Public Class tanka_hpshisetsuDataTable
        Inherits TanisuhyoDataTable(Of tanka_hpshisetsuRow)

        Public Sub New()
            MyBase.New("tanka_hpshisetsu", "srv_kindcd,hpchiikikbn,tekiyo_str_ymd,tekiyo_end_ymd,tani_tanka")
        End Sub

        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tanka_hpshisetsuRow(builder)
        End Function
    End Class

    Public Class tanka_hpshisetsuRow
        Inherits TanisuhyoRow

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
        End Sub

        Public ReadOnly Property srv_kindcd() As String
            Get
                Return Value()
            End Get
        End Property

        Public ReadOnly Property tani_tanka() As String
            Get
                Return Value()
            End Get
        End Property
    End Class
End Class

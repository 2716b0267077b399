Option Strict Off
Option Explicit On

Namespace dstTanisuhyoMasterTableAdapters
    
    Partial Public Class tani_cnt_seikyuTableAdapter
        Inherits Global.System.ComponentModel.Component
        
        Private _adapter As Global.System.Data.OleDb.OleDbDataAdapter

        Private _connection As Global.System.Data.OleDb.OleDbConnection

        Private _commandCollection() As Global.System.Data.OleDb.OleDbCommand

        Private _clearBeforeFill As Boolean

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub New()
            MyBase.New()
            Me.ClearBeforeFill = True
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Private ReadOnly Property Adapter() As Global.System.Data.OleDb.OleDbDataAdapter
            Get
                If (Me._adapter Is Nothing) Then
                    Me.InitAdapter()
                End If
                Return Me._adapter
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Friend ReadOnly Property Connection() As Global.System.Data.OleDb.OleDbConnection
            Get
                If (Me._connection Is Nothing) Then
                    Me.InitConnection()
                End If
                Return Me._connection
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Protected ReadOnly Property CommandCollection() As Global.System.Data.OleDb.OleDbCommand()
            Get
                If (Me._commandCollection Is Nothing) Then
                    Me.InitCommandCollection()
                End If
                Return Me._commandCollection
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property ClearBeforeFill() As Boolean
            Get
                Return Me._clearBeforeFill
            End Get
            Set(ByVal value As Boolean)
                Me._clearBeforeFill = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Private Sub InitAdapter()
            Me._adapter = New Global.System.Data.OleDb.OleDbDataAdapter()
            Me._adapter.InsertCommand = CreateInsertCommand(Me.Connection, New dstTanisuhyoMaster.tani_cnt_seikyuDataTable())
            Me._adapter.UpdateCommand = CreateUpdateCommand(Me.Connection, New dstTanisuhyoMaster.tani_cnt_seikyuDataTable())
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Private Sub InitConnection()
            Me._connection = New Global.System.Data.OleDb.OleDbConnection()
            Me._connection.ConnectionString = My.MySettings.Default.TanisuhyoMasterConnectionString
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Private Sub InitCommandCollection()
            Me._commandCollection = New Global.System.Data.OleDb.OleDbCommand(10) {}
            Me._commandCollection(0) = New Global.System.Data.OleDb.OleDbCommand()
            Me._commandCollection(0).Connection = Me.Connection
            Me._commandCollection(0).CommandText = "SELECT                      srv_kindcd, srv_komoku_cd, jigyokbn_cd, rireki_no, tekiyo_str_ymd, tekiyo_end_ymd, gosei_tani_cnt, chiiki_kbn_taisho, srv_kbn, seikyu_srvcd_nai_tsuban, " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) &
                "                                      shikyu_kettei_srv_cd, kasan_taisho, santei_kikan_seigen, santei_kaisu_seigen, haken_2, ido_kaigo_kasan_kbn, new_jigyo_ikoji_toku_kasan, meal_teikyo_taisei_kasan, " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) &
                "                                      shoki_kasan, homonshien_toku_kasan_kbn, home_renke_kasan_kbn, nyuin_shien_toku_kasan_kbn_1, kitaku_shien_kasan_kbn, judo_shogai_shien_kasan, " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) &
                "                                      nyuin_gaihaku_kasan_kbn, nyuin_shien_toku_kasan_kbn_2, seikatsu_kunren_riyokikan_kbn, shuro_iko_shien_taisei_kasan, gekihenkanwa_add, gekihenkanwa_add_tokutai, " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) &
                "                                      jigyosha_gensan, nyusho_toku_shien_kasan, fks_senmon_shokuin_haichi_add, iryo_renke_taise_add_kbn, kessekiji_taio_add, tokutei_office_add, tokutei_office_add_rate, " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) &
                "                                      spcl_chiiki_add_rate, spcl_chiiki_add_sante_taisho, shokai_add, tanki_riyo_add, keiko_iko_add, keiko_iko_add_kbn, ryoyoshoku_add, donichi_etc_day_shien_add, " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) &
                "                                      taiken_riyo_syubetsu, shogukaizen_add, shogukaizen_add_kbn, shogukaizen_toku_add, shutaru_jgs_srv_kindcd, shogukaizen_add_sante_taisho, keikasochi_gaito_srv, " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) &
                "                                      shisetsukbn, jutaku_kyotaku_sante_taisho, shutaru_jgs_shisetsu_kbn, fks_senmon_shokuin_renke_add, kodo_shogai_renke_add, judo_shogai_shien_kasan_kyodo, " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) &
                "                                      spcl_chiiki_add, iryo_hoiku_kyoiku_renke_kasan, srv_tantokaigi_jisshi_kasan, toku_shogukaizen_add, toku_shogukaizen_add_kbn, riyosha_ftn_jyogenkanri_kasan, " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) &
                "                                      seisho_taiin_shien_kasan_kbn, taiken_riyo_shien_add, doitutatemono_gensan, doitutatemono_gensan_rate, doitutatemono_gensan_taisho, tokutei_office_sante_taisho, " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) &
                "                                      covid19, baseup_add, shogukaizen_202406, shogukaizen5_202406" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) &
                "FROM                         tani_cnt_seikyu"
            Me._commandCollection(0).CommandType = Global.System.Data.CommandType.Text
            Me._commandCollection(1) = New Global.System.Data.OleDb.OleDbCommand()
            Me._commandCollection(1).Connection = Me.Connection
            Me._commandCollection(1).CommandText = "SELECT COUNT(*) FROM tani_cnt_seikyu WHERE (srv_kindcd = ?)"
            Me._commandCollection(1).CommandType = Global.System.Data.CommandType.Text
            Me._commandCollection(1).Parameters.Add(New Global.System.Data.OleDb.OleDbParameter("srv_kindcd", Global.System.Data.OleDb.OleDbType.WChar, 2, Global.System.Data.ParameterDirection.Input, CType(0,Byte), CType(0,Byte), "srv_kindcd", Global.System.Data.DataRowVersion.Current, false, Nothing))
            Me._commandCollection(2) = New Global.System.Data.OleDb.OleDbCommand()
            Me._commandCollection(2).Connection = Me.Connection
            Me._commandCollection(2).CommandText = "SELECT COUNT(*) FROM tani_cnt_seikyu WHERE (srv_kindcd = ?)"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"AND (tekiyo_str_ymd <= ?)"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"AND (tekiyo_end_ymd IS NULL OR tekiyo_end_ymd = '' OR tekiyo_end_ym"& _ 
                "d >= ?)"
            Me._commandCollection(2).CommandType = Global.System.Data.CommandType.Text
            Me._commandCollection(2).Parameters.Add(New Global.System.Data.OleDb.OleDbParameter("srv_kindcd", Global.System.Data.OleDb.OleDbType.WChar, 2, Global.System.Data.ParameterDirection.Input, CType(0,Byte), CType(0,Byte), "srv_kindcd", Global.System.Data.DataRowVersion.Current, false, Nothing))
            Me._commandCollection(2).Parameters.Add(New Global.System.Data.OleDb.OleDbParameter("tekiyo_str_ymd", Global.System.Data.OleDb.OleDbType.WChar, 8, Global.System.Data.ParameterDirection.Input, CType(0,Byte), CType(0,Byte), "tekiyo_str_ymd", Global.System.Data.DataRowVersion.Current, false, Nothing))
            Me._commandCollection(2).Parameters.Add(New Global.System.Data.OleDb.OleDbParameter("tekiyo_end_ymd", Global.System.Data.OleDb.OleDbType.WChar, 8, Global.System.Data.ParameterDirection.Input, CType(0,Byte), CType(0,Byte), "tekiyo_end_ymd", Global.System.Data.DataRowVersion.Current, false, Nothing))
            Me._commandCollection(3) = New Global.System.Data.OleDb.OleDbCommand()
            Me._commandCollection(3).Connection = Me.Connection
            Me._commandCollection(3).CommandText = "SELECT COUNT(*) FROM tani_cnt_seikyu WHERE (srv_kindcd = ?) AND (srv_komoku_cd = ?"& _ 
                ")"
            Me._commandCollection(3).CommandType = Global.System.Data.CommandType.Text
            Me._commandCollection(3).Parameters.Add(New Global.System.Data.OleDb.OleDbParameter("srv_kindcd", Global.System.Data.OleDb.OleDbType.WChar, 2, Global.System.Data.ParameterDirection.Input, CType(0,Byte), CType(0,Byte), "srv_kindcd", Global.System.Data.DataRowVersion.Current, false, Nothing))
            Me._commandCollection(3).Parameters.Add(New Global.System.Data.OleDb.OleDbParameter("srv_komoku_cd", Global.System.Data.OleDb.OleDbType.WChar, 4, Global.System.Data.ParameterDirection.Input, CType(0,Byte), CType(0,Byte), "srv_komoku_cd", Global.System.Data.DataRowVersion.Current, false, Nothing))
            Me._commandCollection(4) = New Global.System.Data.OleDb.OleDbCommand()
            Me._commandCollection(4).Connection = Me.Connection
            Me._commandCollection(4).CommandText = "SELECT baseup_add, chiiki_kbn_taisho, covid19, doitutatemono_gensan, doitutatemono_gensan_rate, doitutatemono_gensan_taisho, donichi_etc_day_shien_add, fks_senmon_shokuin_haichi_add, fks_senmon_shokuin_renke_add, gekihenkanwa_add, gekihenkanwa_add_tokutai, gosei_tani_cnt, haken_2, home_renke_kasan_kbn, homonshien_toku_kasan_kbn, ido_kaigo_kasan_kbn, iryo_hoiku_kyoiku_renke_kasan, iryo_renke_taise_add_kbn, jigyokbn_cd, jigyosha_gensan, judo_shogai_shien_kasan, judo_shogai_shien_kasan_kyodo, jutaku_kyotaku_sante_taisho, kasan_taisho, keikasochi_gaito_srv, keiko_iko_add, keiko_iko_add_kbn, kessekiji_taio_add, kitaku_shien_kasan_kbn, kodo_shogai_renke_add, meal_teikyo_taisei_kasan, new_jigyo_ikoji_toku_kasan, nyuin_gaihaku_kasan_kbn, nyuin_shien_toku_kasan_kbn_1, nyuin_shien_toku_kasan_kbn_2, nyusho_toku_shien_kasan, rireki_no, riyosha_ftn_jyogenkanri_kasan, ryoyoshoku_add, santei_kaisu_seigen, santei_kikan_seigen, seikatsu_kunren_riyokikan_kbn, seikyu_srvcd_nai_tsuban, seisho_taiin_shien_kasan_kbn, shikyu_kettei_srv_cd, shisetsukbn, shogukaizen5_202406, shogukaizen_202406, shogukaizen_add, shogukaizen_add_kbn, shogukaizen_add_sante_taisho, shogukaizen_toku_add, shokai_add, shoki_kasan, shuro_iko_shien_taisei_kasan, shutaru_jgs_shisetsu_kbn, shutaru_jgs_srv_kindcd, spcl_chiiki_add, spcl_chiiki_add_rate, spcl_chiiki_add_sante_taisho, srv_kbn, srv_kindcd, srv_komoku_cd, srv_tantokaigi_jisshi_kasan, taiken_riyo_shien_add, taiken_riyo_syubetsu, tanki_riyo_add, tekiyo_end_ymd, tekiyo_str_ymd, toku_shogukaizen_add, toku_shogukaizen_add_kbn, tokutei_office_add, tokutei_office_add_rate, tokutei_office_sante_taisho FROM tani_cnt_seikyu WHERE (srv_kindcd = ?) AND (srv_komoku_cd = ?)"
            Me._commandCollection(4).CommandType = Global.System.Data.CommandType.Text
            Me._commandCollection(4).Parameters.Add(New Global.System.Data.OleDb.OleDbParameter("srv_kindcd", Global.System.Data.OleDb.OleDbType.WChar, 2, Global.System.Data.ParameterDirection.Input, CType(0,Byte), CType(0,Byte), "srv_kindcd", Global.System.Data.DataRowVersion.Current, false, Nothing))
            Me._commandCollection(4).Parameters.Add(New Global.System.Data.OleDb.OleDbParameter("srv_komoku_cd", Global.System.Data.OleDb.OleDbType.WChar, 4, Global.System.Data.ParameterDirection.Input, CType(0,Byte), CType(0,Byte), "srv_komoku_cd", Global.System.Data.DataRowVersion.Current, false, Nothing))
            Me._commandCollection(5) = New Global.System.Data.OleDb.OleDbCommand()
            Me._commandCollection(5).Connection = Me.Connection
            Me._commandCollection(5).CommandText = "SELECT baseup_add, chiiki_kbn_taisho, covid19, doitutatemono_gensan, doitutatemono_gensan_rate, doitutatemono_gensan_taisho, donichi_etc_day_shien_add, fks_senmon_shokuin_haichi_add, fks_senmon_shokuin_renke_add, gekihenkanwa_add, gekihenkanwa_add_tokutai, gosei_tani_cnt, haken_2, home_renke_kasan_kbn, homonshien_toku_kasan_kbn, ido_kaigo_kasan_kbn, iryo_hoiku_kyoiku_renke_kasan, iryo_renke_taise_add_kbn, jigyokbn_cd, jigyosha_gensan, judo_shogai_shien_kasan, judo_shogai_shien_kasan_kyodo, jutaku_kyotaku_sante_taisho, kasan_taisho, keikasochi_gaito_srv, keiko_iko_add, keiko_iko_add_kbn, kessekiji_taio_add, kitaku_shien_kasan_kbn, kodo_shogai_renke_add, meal_teikyo_taisei_kasan, new_jigyo_ikoji_toku_kasan, nyuin_gaihaku_kasan_kbn, nyuin_shien_toku_kasan_kbn_1, nyuin_shien_toku_kasan_kbn_2, nyusho_toku_shien_kasan, rireki_no, riyosha_ftn_jyogenkanri_kasan, ryoyoshoku_add, santei_kaisu_seigen, santei_kikan_seigen, seikatsu_kunren_riyokikan_kbn, seikyu_srvcd_nai_tsuban, seisho_taiin_shien_kasan_kbn, shikyu_kettei_srv_cd, shisetsukbn, shogukaizen5_202406, shogukaizen_202406, shogukaizen_add, shogukaizen_add_kbn, shogukaizen_add_sante_taisho, shogukaizen_toku_add, shokai_add, shoki_kasan, shuro_iko_shien_taisei_kasan, shutaru_jgs_shisetsu_kbn, shutaru_jgs_srv_kindcd, spcl_chiiki_add, spcl_chiiki_add_rate, spcl_chiiki_add_sante_taisho, srv_kbn, srv_kindcd, srv_komoku_cd, srv_tantokaigi_jisshi_kasan, taiken_riyo_shien_add, taiken_riyo_syubetsu, tanki_riyo_add, tekiyo_end_ymd, tekiyo_str_ymd, toku_shogukaizen_add, toku_shogukaizen_add_kbn, tokutei_office_add, tokutei_office_add_rate, tokutei_office_sante_taisho FROM tani_cnt_seikyu WHERE (srv_kindcd = ?) AND (srv_komoku_cd = ?) AND (tekiyo_str_ymd <= ?) AND (tekiyo_end_ymd IS NULL OR tekiyo_end_ymd = '' OR tekiyo_end_ymd >= ?)"
            Me._commandCollection(5).CommandType = Global.System.Data.CommandType.Text
            Me._commandCollection(5).Parameters.Add(New Global.System.Data.OleDb.OleDbParameter("srv_kindcd", Global.System.Data.OleDb.OleDbType.WChar, 2, Global.System.Data.ParameterDirection.Input, CType(0,Byte), CType(0,Byte), "srv_kindcd", Global.System.Data.DataRowVersion.Current, false, Nothing))
            Me._commandCollection(5).Parameters.Add(New Global.System.Data.OleDb.OleDbParameter("srv_komoku_cd", Global.System.Data.OleDb.OleDbType.WChar, 4, Global.System.Data.ParameterDirection.Input, CType(0,Byte), CType(0,Byte), "srv_komoku_cd", Global.System.Data.DataRowVersion.Current, false, Nothing))
            Me._commandCollection(5).Parameters.Add(New Global.System.Data.OleDb.OleDbParameter("tekiyo_str_ymd", Global.System.Data.OleDb.OleDbType.WChar, 8, Global.System.Data.ParameterDirection.Input, CType(0,Byte), CType(0,Byte), "tekiyo_str_ymd", Global.System.Data.DataRowVersion.Current, false, Nothing))
            Me._commandCollection(5).Parameters.Add(New Global.System.Data.OleDb.OleDbParameter("tekiyo_end_ymd", Global.System.Data.OleDb.OleDbType.WChar, 8, Global.System.Data.ParameterDirection.Input, CType(0,Byte), CType(0,Byte), "tekiyo_end_ymd", Global.System.Data.DataRowVersion.Current, false, Nothing))
            Me._commandCollection(6) = New Global.System.Data.OleDb.OleDbCommand()
            Me._commandCollection(6).Connection = Me.Connection
            Me._commandCollection(6).CommandText = "SELECT baseup_add, chiiki_kbn_taisho, covid19, doitutatemono_gensan, doitutatemono_gensan_rate, doitutatemono_gensan_taisho, donichi_etc_day_shien_add, fks_senmon_shokuin_haichi_add, fks_senmon_shokuin_renke_add, gekihenkanwa_add, gekihenkanwa_add_tokutai, gosei_tani_cnt, haken_2, home_renke_kasan_kbn, homonshien_toku_kasan_kbn, ido_kaigo_kasan_kbn, iryo_hoiku_kyoiku_renke_kasan, iryo_renke_taise_add_kbn, jigyokbn_cd, jigyosha_gensan, judo_shogai_shien_kasan, judo_shogai_shien_kasan_kyodo, jutaku_kyotaku_sante_taisho, kasan_taisho, keikasochi_gaito_srv, keiko_iko_add, keiko_iko_add_kbn, kessekiji_taio_add, kitaku_shien_kasan_kbn, kodo_shogai_renke_add, meal_teikyo_taisei_kasan, new_jigyo_ikoji_toku_kasan, nyuin_gaihaku_kasan_kbn, nyuin_shien_toku_kasan_kbn_1, nyuin_shien_toku_kasan_kbn_2, nyusho_toku_shien_kasan, rireki_no, riyosha_ftn_jyogenkanri_kasan, ryoyoshoku_add, santei_kaisu_seigen, santei_kikan_seigen, seikatsu_kunren_riyokikan_kbn, seikyu_srvcd_nai_tsuban, seisho_taiin_shien_kasan_kbn, shikyu_kettei_srv_cd, shisetsukbn, shogukaizen5_202406, shogukaizen_202406, shogukaizen_add, shogukaizen_add_kbn, shogukaizen_add_sante_taisho, shogukaizen_toku_add, shokai_add, shoki_kasan, shuro_iko_shien_taisei_kasan, shutaru_jgs_shisetsu_kbn, shutaru_jgs_srv_kindcd, spcl_chiiki_add, spcl_chiiki_add_rate, spcl_chiiki_add_sante_taisho, srv_kbn, srv_kindcd, srv_komoku_cd, srv_tantokaigi_jisshi_kasan, taiken_riyo_shien_add, taiken_riyo_syubetsu, tanki_riyo_add, tekiyo_end_ymd, tekiyo_str_ymd, toku_shogukaizen_add, toku_shogukaizen_add_kbn, tokutei_office_add, tokutei_office_add_rate, tokutei_office_sante_taisho FROM tani_cnt_seikyu WHERE (srv_kindcd = ?) AND (tekiyo_str_ymd <= ?) AND (tekiyo_end_ymd IS NULL OR tekiyo_end_ymd = '' OR tekiyo_end_ymd >= ?)"
            Me._commandCollection(6).CommandType = Global.System.Data.CommandType.Text
            Me._commandCollection(6).Parameters.Add(New Global.System.Data.OleDb.OleDbParameter("srv_kindcd", Global.System.Data.OleDb.OleDbType.WChar, 2, Global.System.Data.ParameterDirection.Input, CType(0,Byte), CType(0,Byte), "srv_kindcd", Global.System.Data.DataRowVersion.Current, false, Nothing))
            Me._commandCollection(6).Parameters.Add(New Global.System.Data.OleDb.OleDbParameter("tekiyo_str_ymd", Global.System.Data.OleDb.OleDbType.WChar, 8, Global.System.Data.ParameterDirection.Input, CType(0,Byte), CType(0,Byte), "tekiyo_str_ymd", Global.System.Data.DataRowVersion.Current, false, Nothing))
            Me._commandCollection(6).Parameters.Add(New Global.System.Data.OleDb.OleDbParameter("tekiyo_end_ymd", Global.System.Data.OleDb.OleDbType.WChar, 8, Global.System.Data.ParameterDirection.Input, CType(0,Byte), CType(0,Byte), "tekiyo_end_ymd", Global.System.Data.DataRowVersion.Current, false, Nothing))
            Me._commandCollection(7) = New Global.System.Data.OleDb.OleDbCommand()
            Me._commandCollection(7).Connection = Me.Connection
            Me._commandCollection(7).CommandText = "SELECT baseup_add, chiiki_kbn_taisho, covid19, doitutatemono_gensan, doitutatemono_gensan_rate, doitutatemono_gensan_taisho, donichi_etc_day_shien_add, fks_senmon_shokuin_haichi_add, fks_senmon_shokuin_renke_add, gekihenkanwa_add, gekihenkanwa_add_tokutai, gosei_tani_cnt, haken_2, home_renke_kasan_kbn, homonshien_toku_kasan_kbn, ido_kaigo_kasan_kbn, iryo_hoiku_kyoiku_renke_kasan, iryo_renke_taise_add_kbn, jigyokbn_cd, jigyosha_gensan, judo_shogai_shien_kasan, judo_shogai_shien_kasan_kyodo, jutaku_kyotaku_sante_taisho, kasan_taisho, keikasochi_gaito_srv, keiko_iko_add, keiko_iko_add_kbn, kessekiji_taio_add, kitaku_shien_kasan_kbn, kodo_shogai_renke_add, meal_teikyo_taisei_kasan, new_jigyo_ikoji_toku_kasan, nyuin_gaihaku_kasan_kbn, nyuin_shien_toku_kasan_kbn_1, nyuin_shien_toku_kasan_kbn_2, nyusho_toku_shien_kasan, rireki_no, riyosha_ftn_jyogenkanri_kasan, ryoyoshoku_add, santei_kaisu_seigen, santei_kikan_seigen, seikatsu_kunren_riyokikan_kbn, seikyu_srvcd_nai_tsuban, seisho_taiin_shien_kasan_kbn, shikyu_kettei_srv_cd, shisetsukbn, shogukaizen5_202406, shogukaizen_202406, shogukaizen_add, shogukaizen_add_kbn, shogukaizen_add_sante_taisho, shogukaizen_toku_add, shokai_add, shoki_kasan, shuro_iko_shien_taisei_kasan, shutaru_jgs_shisetsu_kbn, shutaru_jgs_srv_kindcd, spcl_chiiki_add, spcl_chiiki_add_rate, spcl_chiiki_add_sante_taisho, srv_kbn, srv_kindcd, srv_komoku_cd, srv_tantokaigi_jisshi_kasan, taiken_riyo_shien_add, taiken_riyo_syubetsu, tanki_riyo_add, tekiyo_end_ymd, tekiyo_str_ymd, toku_shogukaizen_add, toku_shogukaizen_add_kbn, tokutei_office_add, tokutei_office_add_rate, tokutei_office_sante_taisho FROM tani_cnt_seikyu WHERE (srv_kindcd = ?) AND (tekiyo_str_ymd <= ?) AND (tekiyo_end_ymd IS NULL OR tekiyo_end_ymd = '' OR tekiyo_end_ymd >= ?) AND (covid19 = ?) ORDER BY srv_kindcd, srv_komoku_cd, rireki_no DESC"
            Me._commandCollection(7).CommandType = Global.System.Data.CommandType.Text
            Me._commandCollection(7).Parameters.Add(New Global.System.Data.OleDb.OleDbParameter("srv_kindcd", Global.System.Data.OleDb.OleDbType.WChar, 2, Global.System.Data.ParameterDirection.Input, CType(0,Byte), CType(0,Byte), "srv_kindcd", Global.System.Data.DataRowVersion.Current, false, Nothing))
            Me._commandCollection(7).Parameters.Add(New Global.System.Data.OleDb.OleDbParameter("tekiyo_str_ymd", Global.System.Data.OleDb.OleDbType.WChar, 8, Global.System.Data.ParameterDirection.Input, CType(0,Byte), CType(0,Byte), "tekiyo_str_ymd", Global.System.Data.DataRowVersion.Current, false, Nothing))
            Me._commandCollection(7).Parameters.Add(New Global.System.Data.OleDb.OleDbParameter("tekiyo_end_ymd", Global.System.Data.OleDb.OleDbType.WChar, 8, Global.System.Data.ParameterDirection.Input, CType(0,Byte), CType(0,Byte), "tekiyo_end_ymd", Global.System.Data.DataRowVersion.Current, false, Nothing))
            Me._commandCollection(7).Parameters.Add(New Global.System.Data.OleDb.OleDbParameter("covid19", Global.System.Data.OleDb.OleDbType.WChar, 1, Global.System.Data.ParameterDirection.Input, CType(0,Byte), CType(0,Byte), "covid19", Global.System.Data.DataRowVersion.Current, false, Nothing))
            Me._commandCollection(8) = New Global.System.Data.OleDb.OleDbCommand()
            Me._commandCollection(8).Connection = Me.Connection
            Me._commandCollection(8).CommandText = "SELECT baseup_add, chiiki_kbn_taisho, covid19, doitutatemono_gensan, doitutatemono_gensan_rate, doitutatemono_gensan_taisho, donichi_etc_day_shien_add, fks_senmon_shokuin_haichi_add, fks_senmon_shokuin_renke_add, gekihenkanwa_add, gekihenkanwa_add_tokutai, gosei_tani_cnt, haken_2, home_renke_kasan_kbn, homonshien_toku_kasan_kbn, ido_kaigo_kasan_kbn, iryo_hoiku_kyoiku_renke_kasan, iryo_renke_taise_add_kbn, jigyokbn_cd, jigyosha_gensan, judo_shogai_shien_kasan, judo_shogai_shien_kasan_kyodo, jutaku_kyotaku_sante_taisho, kasan_taisho, keikasochi_gaito_srv, keiko_iko_add, keiko_iko_add_kbn, kessekiji_taio_add, kitaku_shien_kasan_kbn, kodo_shogai_renke_add, meal_teikyo_taisei_kasan, new_jigyo_ikoji_toku_kasan, nyuin_gaihaku_kasan_kbn, nyuin_shien_toku_kasan_kbn_1, nyuin_shien_toku_kasan_kbn_2, nyusho_toku_shien_kasan, rireki_no, riyosha_ftn_jyogenkanri_kasan, ryoyoshoku_add, santei_kaisu_seigen, santei_kikan_seigen, seikatsu_kunren_riyokikan_kbn, seikyu_srvcd_nai_tsuban, seisho_taiin_shien_kasan_kbn, shikyu_kettei_srv_cd, shisetsukbn, shogukaizen5_202406, shogukaizen_202406, shogukaizen_add, shogukaizen_add_kbn, shogukaizen_add_sante_taisho, shogukaizen_toku_add, shokai_add, shoki_kasan, shuro_iko_shien_taisei_kasan, shutaru_jgs_shisetsu_kbn, shutaru_jgs_srv_kindcd, spcl_chiiki_add, spcl_chiiki_add_rate, spcl_chiiki_add_sante_taisho, srv_kbn, srv_kindcd, srv_komoku_cd, srv_tantokaigi_jisshi_kasan, taiken_riyo_shien_add, taiken_riyo_syubetsu, tanki_riyo_add, tekiyo_end_ymd, tekiyo_str_ymd, toku_shogukaizen_add, toku_shogukaizen_add_kbn, tokutei_office_add, tokutei_office_add_rate, tokutei_office_sante_taisho FROM tani_cnt_seikyu WHERE (srv_kindcd = ?) AND (tekiyo_str_ymd <= ?) AND (tekiyo_end_ymd IS NULL OR tekiyo_end_ymd = '' OR tekiyo_end_ymd >= ?) AND (home_renke_kasan_kbn IS NOT NULL) AND (home_renke_kasan_kbn <> '') ORDER BY srv_kindcd, srv_komoku_cd, rireki_no DESC"
            Me._commandCollection(8).CommandType = Global.System.Data.CommandType.Text
            Me._commandCollection(8).Parameters.Add(New Global.System.Data.OleDb.OleDbParameter("srv_kindcd", Global.System.Data.OleDb.OleDbType.WChar, 2, Global.System.Data.ParameterDirection.Input, CType(0,Byte), CType(0,Byte), "srv_kindcd", Global.System.Data.DataRowVersion.Current, false, Nothing))
            Me._commandCollection(8).Parameters.Add(New Global.System.Data.OleDb.OleDbParameter("tekiyo_str_ymd", Global.System.Data.OleDb.OleDbType.WChar, 8, Global.System.Data.ParameterDirection.Input, CType(0,Byte), CType(0,Byte), "tekiyo_str_ymd", Global.System.Data.DataRowVersion.Current, false, Nothing))
            Me._commandCollection(8).Parameters.Add(New Global.System.Data.OleDb.OleDbParameter("tekiyo_end_ymd", Global.System.Data.OleDb.OleDbType.WChar, 8, Global.System.Data.ParameterDirection.Input, CType(0,Byte), CType(0,Byte), "tekiyo_end_ymd", Global.System.Data.DataRowVersion.Current, false, Nothing))
            Me._commandCollection(9) = New Global.System.Data.OleDb.OleDbCommand()
            Me._commandCollection(9).Connection = Me.Connection
            Me._commandCollection(9).CommandText = "SELECT baseup_add, chiiki_kbn_taisho, covid19, doitutatemono_gensan, doitutatemono_gensan_rate, doitutatemono_gensan_taisho, donichi_etc_day_shien_add, fks_senmon_shokuin_haichi_add, fks_senmon_shokuin_renke_add, gekihenkanwa_add, gekihenkanwa_add_tokutai, gosei_tani_cnt, haken_2, home_renke_kasan_kbn, homonshien_toku_kasan_kbn, ido_kaigo_kasan_kbn, iryo_hoiku_kyoiku_renke_kasan, iryo_renke_taise_add_kbn, jigyokbn_cd, jigyosha_gensan, judo_shogai_shien_kasan, judo_shogai_shien_kasan_kyodo, jutaku_kyotaku_sante_taisho, kasan_taisho, keikasochi_gaito_srv, keiko_iko_add, keiko_iko_add_kbn, kessekiji_taio_add, kitaku_shien_kasan_kbn, kodo_shogai_renke_add, meal_teikyo_taisei_kasan, new_jigyo_ikoji_toku_kasan, nyuin_gaihaku_kasan_kbn, nyuin_shien_toku_kasan_kbn_1, nyuin_shien_toku_kasan_kbn_2, nyusho_toku_shien_kasan, rireki_no, riyosha_ftn_jyogenkanri_kasan, ryoyoshoku_add, santei_kaisu_seigen, santei_kikan_seigen, seikatsu_kunren_riyokikan_kbn, seikyu_srvcd_nai_tsuban, seisho_taiin_shien_kasan_kbn, shikyu_kettei_srv_cd, shisetsukbn, shogukaizen5_202406, shogukaizen_202406, shogukaizen_add, shogukaizen_add_kbn, shogukaizen_add_sante_taisho, shogukaizen_toku_add, shokai_add, shoki_kasan, shuro_iko_shien_taisei_kasan, shutaru_jgs_shisetsu_kbn, shutaru_jgs_srv_kindcd, spcl_chiiki_add, spcl_chiiki_add_rate, spcl_chiiki_add_sante_taisho, srv_kbn, srv_kindcd, srv_komoku_cd, srv_tantokaigi_jisshi_kasan, taiken_riyo_shien_add, taiken_riyo_syubetsu, tanki_riyo_add, tekiyo_end_ymd, tekiyo_str_ymd, toku_shogukaizen_add, toku_shogukaizen_add_kbn, tokutei_office_add, tokutei_office_add_rate, tokutei_office_sante_taisho FROM tani_cnt_seikyu WHERE (srv_kindcd = ?) AND (tekiyo_str_ymd <= ?) AND (tekiyo_end_ymd IS NULL OR tekiyo_end_ymd = '' OR tekiyo_end_ymd >= ?) AND (homonshien_toku_kasan_kbn IS NOT NULL) AND (homonshien_toku_kasan_kbn <> '') ORDER BY srv_kindcd, srv_komoku_cd, rireki_no DESC"
            Me._commandCollection(9).CommandType = Global.System.Data.CommandType.Text
            Me._commandCollection(9).Parameters.Add(New Global.System.Data.OleDb.OleDbParameter("srv_kindcd", Global.System.Data.OleDb.OleDbType.WChar, 2, Global.System.Data.ParameterDirection.Input, CType(0,Byte), CType(0,Byte), "srv_kindcd", Global.System.Data.DataRowVersion.Current, false, Nothing))
            Me._commandCollection(9).Parameters.Add(New Global.System.Data.OleDb.OleDbParameter("tekiyo_str_ymd", Global.System.Data.OleDb.OleDbType.WChar, 8, Global.System.Data.ParameterDirection.Input, CType(0,Byte), CType(0,Byte), "tekiyo_str_ymd", Global.System.Data.DataRowVersion.Current, false, Nothing))
            Me._commandCollection(9).Parameters.Add(New Global.System.Data.OleDb.OleDbParameter("tekiyo_end_ymd", Global.System.Data.OleDb.OleDbType.WChar, 8, Global.System.Data.ParameterDirection.Input, CType(0,Byte), CType(0,Byte), "tekiyo_end_ymd", Global.System.Data.DataRowVersion.Current, false, Nothing))
            Me._commandCollection(10) = New Global.System.Data.OleDb.OleDbCommand()
            Me._commandCollection(10).Connection = Me.Connection
            Me._commandCollection(10).CommandText = "SELECT baseup_add, chiiki_kbn_taisho, covid19, doitutatemono_gensan, doitutatemono_gensan_rate, doitutatemono_gensan_taisho, donichi_etc_day_shien_add, fks_senmon_shokuin_haichi_add, fks_senmon_shokuin_renke_add, gekihenkanwa_add, gekihenkanwa_add_tokutai, gosei_tani_cnt, haken_2, home_renke_kasan_kbn, homonshien_toku_kasan_kbn, ido_kaigo_kasan_kbn, iryo_hoiku_kyoiku_renke_kasan, iryo_renke_taise_add_kbn, jigyokbn_cd, jigyosha_gensan, judo_shogai_shien_kasan, judo_shogai_shien_kasan_kyodo, jutaku_kyotaku_sante_taisho, kasan_taisho, keikasochi_gaito_srv, keiko_iko_add, keiko_iko_add_kbn, kessekiji_taio_add, kitaku_shien_kasan_kbn, kodo_shogai_renke_add, meal_teikyo_taisei_kasan, new_jigyo_ikoji_toku_kasan, nyuin_gaihaku_kasan_kbn, nyuin_shien_toku_kasan_kbn_1, nyuin_shien_toku_kasan_kbn_2, nyusho_toku_shien_kasan, rireki_no, riyosha_ftn_jyogenkanri_kasan, ryoyoshoku_add, santei_kaisu_seigen, santei_kikan_seigen, seikatsu_kunren_riyokikan_kbn, seikyu_srvcd_nai_tsuban, seisho_taiin_shien_kasan_kbn, shikyu_kettei_srv_cd, shisetsukbn, shogukaizen5_202406, shogukaizen_202406, shogukaizen_add, shogukaizen_add_kbn, shogukaizen_add_sante_taisho, shogukaizen_toku_add, shokai_add, shoki_kasan, shuro_iko_shien_taisei_kasan, shutaru_jgs_shisetsu_kbn, shutaru_jgs_srv_kindcd, spcl_chiiki_add, spcl_chiiki_add_rate, spcl_chiiki_add_sante_taisho, srv_kbn, srv_kindcd, srv_komoku_cd, srv_tantokaigi_jisshi_kasan, taiken_riyo_shien_add, taiken_riyo_syubetsu, tanki_riyo_add, tekiyo_end_ymd, tekiyo_str_ymd, toku_shogukaizen_add, toku_shogukaizen_add_kbn, tokutei_office_add, tokutei_office_add_rate, tokutei_office_sante_taisho FROM tani_cnt_seikyu WHERE (srv_kindcd = ?) AND (tekiyo_str_ymd <= ?) AND (tekiyo_end_ymd IS NULL OR tekiyo_end_ymd = '' OR tekiyo_end_ymd >= ?) AND (kessekiji_taio_add = ?) ORDER BY srv_kindcd, srv_komoku_cd, rireki_no DESC"
            Me._commandCollection(10).CommandType = Global.System.Data.CommandType.Text
            Me._commandCollection(10).Parameters.Add(New Global.System.Data.OleDb.OleDbParameter("srv_kindcd", Global.System.Data.OleDb.OleDbType.WChar, 2, Global.System.Data.ParameterDirection.Input, CType(0,Byte), CType(0,Byte), "srv_kindcd", Global.System.Data.DataRowVersion.Current, false, Nothing))
            Me._commandCollection(10).Parameters.Add(New Global.System.Data.OleDb.OleDbParameter("tekiyo_str_ymd", Global.System.Data.OleDb.OleDbType.WChar, 8, Global.System.Data.ParameterDirection.Input, CType(0,Byte), CType(0,Byte), "tekiyo_str_ymd", Global.System.Data.DataRowVersion.Current, false, Nothing))
            Me._commandCollection(10).Parameters.Add(New Global.System.Data.OleDb.OleDbParameter("tekiyo_end_ymd", Global.System.Data.OleDb.OleDbType.WChar, 8, Global.System.Data.ParameterDirection.Input, CType(0,Byte), CType(0,Byte), "tekiyo_end_ymd", Global.System.Data.DataRowVersion.Current, false, Nothing))
            Me._commandCollection(10).Parameters.Add(New Global.System.Data.OleDb.OleDbParameter("kessekiji_taio_add", Global.System.Data.OleDb.OleDbType.WChar, 1, Global.System.Data.ParameterDirection.Input, CType(0,Byte), CType(0,Byte), "kessekiji_taio_add", Global.System.Data.DataRowVersion.Current, false, Nothing))
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Overloads Overridable Function Fill(ByVal dataTable As dstTanisuhyoMaster.tani_cnt_seikyuDataTable) As Integer
            Return FillTable(Me.Adapter, Me.CommandCollection(0), dataTable, Me.ClearBeforeFill)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Overloads Overridable Function GetData() As dstTanisuhyoMaster.tani_cnt_seikyuDataTable
            Dim dataTable As dstTanisuhyoMaster.tani_cnt_seikyuDataTable = New dstTanisuhyoMaster.tani_cnt_seikyuDataTable()
            FillTable(Me.Adapter, Me.CommandCollection(0), dataTable, False)
            Return dataTable
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Overloads Overridable Function FillByCD(ByVal dataTable As dstTanisuhyoMaster.tani_cnt_seikyuDataTable, ByVal srv_kindcd As String, ByVal srv_komoku_cd As String) As Integer
            Return FillTable(Me.Adapter, Me.CommandCollection(4), dataTable, Me.ClearBeforeFill, srv_kindcd, srv_komoku_cd)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Overloads Overridable Function FillByCDYM(ByVal dataTable As dstTanisuhyoMaster.tani_cnt_seikyuDataTable, ByVal srv_kindcd As String, ByVal srv_komoku_cd As String, ByVal tekiyo_str_ymd As String, ByVal tekiyo_end_ymd As String) As Integer
            Return FillTable(Me.Adapter, Me.CommandCollection(5), dataTable, Me.ClearBeforeFill, srv_kindcd, srv_komoku_cd, tekiyo_str_ymd, tekiyo_end_ymd)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Overloads Overridable Function FillBySrvKindCDYM(ByVal dataTable As dstTanisuhyoMaster.tani_cnt_seikyuDataTable, ByVal srv_kindcd As String, ByVal tekiyo_str_ymd As String, ByVal tekiyo_end_ymd As String) As Integer
            Return FillTable(Me.Adapter, Me.CommandCollection(6), dataTable, Me.ClearBeforeFill, srv_kindcd, tekiyo_str_ymd, tekiyo_end_ymd)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Overloads Overridable Function FillBySrvKindCDYMCovid19(ByVal dataTable As dstTanisuhyoMaster.tani_cnt_seikyuDataTable, ByVal srv_kindcd As String, ByVal tekiyo_str_ymd As String, ByVal tekiyo_end_ymd As String, ByVal covid19 As String) As Integer
            Return FillTable(Me.Adapter, Me.CommandCollection(7), dataTable, Me.ClearBeforeFill, srv_kindcd, tekiyo_str_ymd, tekiyo_end_ymd, covid19)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Overloads Overridable Function FillBySrvKindCDYMHomeRenkeKasanKbn(ByVal dataTable As dstTanisuhyoMaster.tani_cnt_seikyuDataTable, ByVal srv_kindcd As String, ByVal tekiyo_str_ymd As String, ByVal tekiyo_end_ymd As String) As Integer
            Return FillTable(Me.Adapter, Me.CommandCollection(8), dataTable, Me.ClearBeforeFill, srv_kindcd, tekiyo_str_ymd, tekiyo_end_ymd)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Overloads Overridable Function FillBySrvKindCDYMHomonshienTokuKasanKbn(ByVal dataTable As dstTanisuhyoMaster.tani_cnt_seikyuDataTable, ByVal srv_kindcd As String, ByVal tekiyo_str_ymd As String, ByVal tekiyo_end_ymd As String) As Integer
            Return FillTable(Me.Adapter, Me.CommandCollection(9), dataTable, Me.ClearBeforeFill, srv_kindcd, tekiyo_str_ymd, tekiyo_end_ymd)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Overloads Overridable Function FillBySrvKindCDYMKessekijiTaioAdd(ByVal dataTable As dstTanisuhyoMaster.tani_cnt_seikyuDataTable, ByVal srv_kindcd As String, ByVal tekiyo_str_ymd As String, ByVal tekiyo_end_ymd As String, ByVal kessekiji_taio_add As String) As Integer
            Return FillTable(Me.Adapter, Me.CommandCollection(10), dataTable, Me.ClearBeforeFill, srv_kindcd, tekiyo_str_ymd, tekiyo_end_ymd, kessekiji_taio_add)
        End Function

        '''<summary>
        '''全列の新しい値 (列の順) に続けて全列の元の値を受け、元の値のままの行を更新する。
        '''</summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Overloads Overridable Function Update(ByVal ParamArray values() As String) As Integer
            Dim count As Integer = values.Length \ 2
            Dim bound(3 * count - 1) As String
            For i As Integer = 0 To count - 1
                bound(i) = values(i)
                bound(count + 2 * i) = values(count + i)
                bound(count + 2 * i + 1) = values(count + i)
            Next
            Return ExecuteNonQuery(Me.Adapter.UpdateCommand, bound)
        End Function
        
    End Class
    
End Namespace

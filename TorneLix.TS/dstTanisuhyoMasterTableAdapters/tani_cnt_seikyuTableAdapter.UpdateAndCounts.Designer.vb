Option Strict Off
Option Explicit On

Namespace dstTanisuhyoMasterTableAdapters
	
    Partial Public Class tani_cnt_seikyuTableAdapter
        Inherits Global.System.ComponentModel.Component
		
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0"),  _
         Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter"),  _
         Global.System.ComponentModel.DataObjectMethodAttribute(Global.System.ComponentModel.DataObjectMethodType.Update, true)>  _
        Public Overloads Overridable Function Update( _
                    ByVal tekiyo_end_ymd As String,  _
                    ByVal gosei_tani_cnt As String,  _
                    ByVal chiiki_kbn_taisho As String,  _
                    ByVal srv_kbn As String,  _
                    ByVal shikyu_kettei_srv_cd As String,  _
                    ByVal kasan_taisho As String,  _
                    ByVal santei_kikan_seigen As String,  _
                    ByVal santei_kaisu_seigen As String,  _
                    ByVal haken_2 As String,  _
                    ByVal ido_kaigo_kasan_kbn As String,  _
                    ByVal new_jigyo_ikoji_toku_kasan As String,  _
                    ByVal meal_teikyo_taisei_kasan As String,  _
                    ByVal shoki_kasan As String,  _
                    ByVal homonshien_toku_kasan_kbn As String,  _
                    ByVal home_renke_kasan_kbn As String,  _
                    ByVal nyuin_shien_toku_kasan_kbn_1 As String,  _
                    ByVal kitaku_shien_kasan_kbn As String,  _
                    ByVal judo_shogai_shien_kasan As String,  _
                    ByVal nyuin_gaihaku_kasan_kbn As String,  _
                    ByVal nyuin_shien_toku_kasan_kbn_2 As String,  _
                    ByVal seikatsu_kunren_riyokikan_kbn As String,  _
                    ByVal shuro_iko_shien_taisei_kasan As String,  _
                    ByVal gekihenkanwa_add As String,  _
                    ByVal gekihenkanwa_add_tokutai As String,  _
                    ByVal jigyosha_gensan As String,  _
                    ByVal nyusho_toku_shien_kasan As String,  _
                    ByVal fks_senmon_shokuin_haichi_add As String,  _
                    ByVal iryo_renke_taise_add_kbn As String,  _
                    ByVal kessekiji_taio_add As String,  _
                    ByVal tokutei_office_add As String,  _
                    ByVal tokutei_office_add_rate As String,  _
                    ByVal spcl_chiiki_add_rate As String,  _
                    ByVal spcl_chiiki_add_sante_taisho As String,  _
                    ByVal shokai_add As String,  _
                    ByVal tanki_riyo_add As String,  _
                    ByVal keiko_iko_add As String,  _
                    ByVal keiko_iko_add_kbn As String,  _
                    ByVal ryoyoshoku_add As String,  _
                    ByVal donichi_etc_day_shien_add As String,  _
                    ByVal taiken_riyo_syubetsu As String,  _
                    ByVal shogukaizen_add As String,  _
                    ByVal shogukaizen_add_kbn As String,  _
                    ByVal shogukaizen_toku_add As String,  _
                    ByVal shutaru_jgs_srv_kindcd As String,  _
                    ByVal shogukaizen_add_sante_taisho As String,  _
                    ByVal keikasochi_gaito_srv As String,  _
                    ByVal shisetsukbn As String,  _
                    ByVal jutaku_kyotaku_sante_taisho As String,  _
                    ByVal shutaru_jgs_shisetsu_kbn As String,  _
                    ByVal fks_senmon_shokuin_renke_add As String,  _
                    ByVal kodo_shogai_renke_add As String,  _
                    ByVal judo_shogai_shien_kasan_kyodo As String,  _
                    ByVal spcl_chiiki_add As String,  _
                    ByVal iryo_hoiku_kyoiku_renke_kasan As String,  _
                    ByVal srv_tantokaigi_jisshi_kasan As String,  _
                    ByVal toku_shogukaizen_add As String,  _
                    ByVal toku_shogukaizen_add_kbn As String,  _
                    ByVal riyosha_ftn_jyogenkanri_kasan As String,  _
                    ByVal seisho_taiin_shien_kasan_kbn As String,  _
                    ByVal taiken_riyo_shien_add As String,  _
                    ByVal doitutatemono_gensan As String,  _
                    ByVal doitutatemono_gensan_rate As String,  _
                    ByVal doitutatemono_gensan_taisho As String,  _
                    ByVal tokutei_office_sante_taisho As String,  _
                    ByVal covid19 As String,  _
                    ByVal baseup_add As String,  _
                    ByVal shogukaizen_202406 As String,  _
                    ByVal shogukaizen5_202406 As String,  _
                    ByVal Original_srv_kindcd As String,  _
                    ByVal Original_srv_komoku_cd As String,  _
                    ByVal Original_jigyokbn_cd As String,  _
                    ByVal Original_rireki_no As String,  _
                    ByVal Original_tekiyo_str_ymd As String,  _
                    ByVal Original_tekiyo_end_ymd As String,  _
                    ByVal Original_gosei_tani_cnt As String,  _
                    ByVal Original_chiiki_kbn_taisho As String,  _
                    ByVal Original_srv_kbn As String,  _
                    ByVal Original_seikyu_srvcd_nai_tsuban As String,  _
                    ByVal Original_shikyu_kettei_srv_cd As String,  _
                    ByVal Original_kasan_taisho As String,  _
                    ByVal Original_santei_kikan_seigen As String,  _
                    ByVal Original_santei_kaisu_seigen As String,  _
                    ByVal Original_haken_2 As String,  _
                    ByVal Original_ido_kaigo_kasan_kbn As String,  _
                    ByVal Original_new_jigyo_ikoji_toku_kasan As String,  _
                    ByVal Original_meal_teikyo_taisei_kasan As String,  _
                    ByVal Original_shoki_kasan As String,  _
                    ByVal Original_homonshien_toku_kasan_kbn As String,  _
                    ByVal Original_home_renke_kasan_kbn As String,  _
                    ByVal Original_nyuin_shien_toku_kasan_kbn_1 As String,  _
                    ByVal Original_kitaku_shien_kasan_kbn As String,  _
                    ByVal Original_judo_shogai_shien_kasan As String,  _
                    ByVal Original_nyuin_gaihaku_kasan_kbn As String,  _
                    ByVal Original_nyuin_shien_toku_kasan_kbn_2 As String,  _
                    ByVal Original_seikatsu_kunren_riyokikan_kbn As String,  _
                    ByVal Original_shuro_iko_shien_taisei_kasan As String,  _
                    ByVal Original_gekihenkanwa_add As String,  _
                    ByVal Original_gekihenkanwa_add_tokutai As String,  _
                    ByVal Original_jigyosha_gensan As String,  _
                    ByVal Original_nyusho_toku_shien_kasan As String,  _
                    ByVal Original_fks_senmon_shokuin_haichi_add As String,  _
                    ByVal Original_iryo_renke_taise_add_kbn As String,  _
                    ByVal Original_kessekiji_taio_add As String,  _
                    ByVal Original_tokutei_office_add As String,  _
                    ByVal Original_tokutei_office_add_rate As String,  _
                    ByVal Original_spcl_chiiki_add_rate As String,  _
                    ByVal Original_spcl_chiiki_add_sante_taisho As String,  _
                    ByVal Original_shokai_add As String,  _
                    ByVal Original_tanki_riyo_add As String,  _
                    ByVal Original_keiko_iko_add As String,  _
                    ByVal Original_keiko_iko_add_kbn As String,  _
                    ByVal Original_ryoyoshoku_add As String,  _
                    ByVal Original_donichi_etc_day_shien_add As String,  _
                    ByVal Original_taiken_riyo_syubetsu As String,  _
                    ByVal Original_shogukaizen_add As String,  _
                    ByVal Original_shogukaizen_add_kbn As String,  _
                    ByVal Original_shogukaizen_toku_add As String,  _
                    ByVal Original_shutaru_jgs_srv_kindcd As String,  _
                    ByVal Original_shogukaizen_add_sante_taisho As String,  _
                    ByVal Original_keikasochi_gaito_srv As String,  _
                    ByVal Original_shisetsukbn As String,  _
                    ByVal Original_jutaku_kyotaku_sante_taisho As String,  _
                    ByVal Original_shutaru_jgs_shisetsu_kbn As String,  _
                    ByVal Original_fks_senmon_shokuin_renke_add As String,  _
                    ByVal Original_kodo_shogai_renke_add As String,  _
                    ByVal Original_judo_shogai_shien_kasan_kyodo As String,  _
                    ByVal Original_spcl_chiiki_add As String,  _
                    ByVal Original_iryo_hoiku_kyoiku_renke_kasan As String,  _
                    ByVal Original_srv_tantokaigi_jisshi_kasan As String,  _
                    ByVal Original_toku_shogukaizen_add As String,  _
                    ByVal Original_toku_shogukaizen_add_kbn As String,  _
                    ByVal Original_riyosha_ftn_jyogenkanri_kasan As String,  _
                    ByVal Original_seisho_taiin_shien_kasan_kbn As String,  _
                    ByVal Original_taiken_riyo_shien_add As String,  _
                    ByVal Original_doitutatemono_gensan As String,  _
                    ByVal Original_doitutatemono_gensan_rate As String,  _
                    ByVal Original_doitutatemono_gensan_taisho As String,  _
                    ByVal Original_tokutei_office_sante_taisho As String,  _
                    ByVal Original_covid19 As String,  _
                    ByVal Original_baseup_add As String,  _
                    ByVal Original_shogukaizen_202406 As String,  _
                    ByVal Original_shogukaizen5_202406 As String) As Integer
            Return Me.Update(Original_srv_kindcd, Original_srv_komoku_cd, Original_jigyokbn_cd, Original_rireki_no, Original_tekiyo_str_ymd, tekiyo_end_ymd, gosei_tani_cnt, chiiki_kbn_taisho, srv_kbn, Original_seikyu_srvcd_nai_tsuban, shikyu_kettei_srv_cd, kasan_taisho, santei_kikan_seigen, santei_kaisu_seigen, haken_2, ido_kaigo_kasan_kbn, new_jigyo_ikoji_toku_kasan, meal_teikyo_taisei_kasan, shoki_kasan, homonshien_toku_kasan_kbn, home_renke_kasan_kbn, nyuin_shien_toku_kasan_kbn_1, kitaku_shien_kasan_kbn, judo_shogai_shien_kasan, nyuin_gaihaku_kasan_kbn, nyuin_shien_toku_kasan_kbn_2, seikatsu_kunren_riyokikan_kbn, shuro_iko_shien_taisei_kasan, gekihenkanwa_add, gekihenkanwa_add_tokutai, jigyosha_gensan, nyusho_toku_shien_kasan, fks_senmon_shokuin_haichi_add, iryo_renke_taise_add_kbn, kessekiji_taio_add, tokutei_office_add, tokutei_office_add_rate, spcl_chiiki_add_rate, spcl_chiiki_add_sante_taisho, shokai_add, tanki_riyo_add, keiko_iko_add, keiko_iko_add_kbn, ryoyoshoku_add, donichi_etc_day_shien_add, taiken_riyo_syubetsu, shogukaizen_add, shogukaizen_add_kbn, shogukaizen_toku_add, shutaru_jgs_srv_kindcd, shogukaizen_add_sante_taisho, keikasochi_gaito_srv, shisetsukbn, jutaku_kyotaku_sante_taisho, shutaru_jgs_shisetsu_kbn, fks_senmon_shokuin_renke_add, kodo_shogai_renke_add, judo_shogai_shien_kasan_kyodo, spcl_chiiki_add, iryo_hoiku_kyoiku_renke_kasan, srv_tantokaigi_jisshi_kasan, toku_shogukaizen_add, toku_shogukaizen_add_kbn, riyosha_ftn_jyogenkanri_kasan, seisho_taiin_shien_kasan_kbn, taiken_riyo_shien_add, doitutatemono_gensan, doitutatemono_gensan_rate, doitutatemono_gensan_taisho, tokutei_office_sante_taisho, covid19, baseup_add, shogukaizen_202406, shogukaizen5_202406, Original_srv_kindcd, Original_srv_komoku_cd, Original_jigyokbn_cd, Original_rireki_no, Original_tekiyo_str_ymd, Original_tekiyo_end_ymd, Original_gosei_tani_cnt, Original_chiiki_kbn_taisho, Original_srv_kbn, Original_seikyu_srvcd_nai_tsuban, Original_shikyu_kettei_srv_cd, Original_kasan_taisho, Original_santei_kikan_seigen, Original_santei_kaisu_seigen, Original_haken_2, Original_ido_kaigo_kasan_kbn, Original_new_jigyo_ikoji_toku_kasan, Original_meal_teikyo_taisei_kasan, Original_shoki_kasan, Original_homonshien_toku_kasan_kbn, Original_home_renke_kasan_kbn, Original_nyuin_shien_toku_kasan_kbn_1, Original_kitaku_shien_kasan_kbn, Original_judo_shogai_shien_kasan, Original_nyuin_gaihaku_kasan_kbn, Original_nyuin_shien_toku_kasan_kbn_2, Original_seikatsu_kunren_riyokikan_kbn, Original_shuro_iko_shien_taisei_kasan, Original_gekihenkanwa_add, Original_gekihenkanwa_add_tokutai, Original_jigyosha_gensan, Original_nyusho_toku_shien_kasan, Original_fks_senmon_shokuin_haichi_add, Original_iryo_renke_taise_add_kbn, Original_kessekiji_taio_add, Original_tokutei_office_add, Original_tokutei_office_add_rate, Original_spcl_chiiki_add_rate, Original_spcl_chiiki_add_sante_taisho, Original_shokai_add, Original_tanki_riyo_add, Original_keiko_iko_add, Original_keiko_iko_add_kbn, Original_ryoyoshoku_add, Original_donichi_etc_day_shien_add, Original_taiken_riyo_syubetsu, Original_shogukaizen_add, Original_shogukaizen_add_kbn, Original_shogukaizen_toku_add, Original_shutaru_jgs_srv_kindcd, Original_shogukaizen_add_sante_taisho, Original_keikasochi_gaito_srv, Original_shisetsukbn, Original_jutaku_kyotaku_sante_taisho, Original_shutaru_jgs_shisetsu_kbn, Original_fks_senmon_shokuin_renke_add, Original_kodo_shogai_renke_add, Original_judo_shogai_shien_kasan_kyodo, Original_spcl_chiiki_add, Original_iryo_hoiku_kyoiku_renke_kasan, Original_srv_tantokaigi_jisshi_kasan, Original_toku_shogukaizen_add, Original_toku_shogukaizen_add_kbn, Original_riyosha_ftn_jyogenkanri_kasan, Original_seisho_taiin_shien_kasan_kbn, Original_taiken_riyo_shien_add, Original_doitutatemono_gensan, Original_doitutatemono_gensan_rate, Original_doitutatemono_gensan_taisho, Original_tokutei_office_sante_taisho, Original_covid19, Original_baseup_add, Original_shogukaizen_202406, Original_shogukaizen5_202406)
        End Function
		
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0"),  _
         Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter")>  _
        Public Overloads Overridable Function CountSrvKindCD(ByVal srv_kindcd As String) As Object
            Dim command As Global.System.Data.OleDb.OleDbCommand = Me.CommandCollection(1)
            If (srv_kindcd Is Nothing) Then
                Throw New Global.System.ArgumentNullException("srv_kindcd")
            Else
                command.Parameters(0).Value = CType(srv_kindcd,String)
            End If
            Dim previousConnectionState As Global.System.Data.ConnectionState = command.Connection.State
            If ((command.Connection.State And Global.System.Data.ConnectionState.Open)  _
                        <> Global.System.Data.ConnectionState.Open) Then
                command.Connection.Open
            End If
            Dim returnValue As Object
            Try 
                returnValue = command.ExecuteScalar
            Finally
                If (previousConnectionState = Global.System.Data.ConnectionState.Closed) Then
                    command.Connection.Close
                End If
            End Try
            If ((returnValue Is Nothing)  _
                        OrElse (returnValue.GetType Is GetType(Global.System.DBNull))) Then
                Return Nothing
            Else
                Return CType(returnValue,Object)
            End If
        End Function
		
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0"),  _
         Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter")>  _
        Public Overloads Overridable Function CountSrvKindCDYM(ByVal srv_kindcd As String, ByVal tekiyo_str_ymd As String, ByVal tekiyo_end_ymd As String) As Object
            Dim command As Global.System.Data.OleDb.OleDbCommand = Me.CommandCollection(2)
            If (srv_kindcd Is Nothing) Then
                Throw New Global.System.ArgumentNullException("srv_kindcd")
            Else
                command.Parameters(0).Value = CType(srv_kindcd,String)
            End If
            If (tekiyo_str_ymd Is Nothing) Then
                Throw New Global.System.ArgumentNullException("tekiyo_str_ymd")
            Else
                command.Parameters(1).Value = CType(tekiyo_str_ymd,String)
            End If
            If (tekiyo_end_ymd Is Nothing) Then
                command.Parameters(2).Value = Global.System.DBNull.Value
            Else
                command.Parameters(2).Value = CType(tekiyo_end_ymd,String)
            End If
            Dim previousConnectionState As Global.System.Data.ConnectionState = command.Connection.State
            If ((command.Connection.State And Global.System.Data.ConnectionState.Open)  _
                        <> Global.System.Data.ConnectionState.Open) Then
                command.Connection.Open
            End If
            Dim returnValue As Object
            Try 
                returnValue = command.ExecuteScalar
            Finally
                If (previousConnectionState = Global.System.Data.ConnectionState.Closed) Then
                    command.Connection.Close
                End If
            End Try
            If ((returnValue Is Nothing)  _
                        OrElse (returnValue.GetType Is GetType(Global.System.DBNull))) Then
                Return Nothing
            Else
                Return CType(returnValue,Object)
            End If
        End Function
		
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0"),  _
         Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter")>  _
        Public Overloads Overridable Function CountSrvKomokuCD(ByVal srv_kindcd As String, ByVal srv_komoku_cd As String) As Object
            Dim command As Global.System.Data.OleDb.OleDbCommand = Me.CommandCollection(3)
            If (srv_kindcd Is Nothing) Then
                Throw New Global.System.ArgumentNullException("srv_kindcd")
            Else
                command.Parameters(0).Value = CType(srv_kindcd,String)
            End If
            If (srv_komoku_cd Is Nothing) Then
                Throw New Global.System.ArgumentNullException("srv_komoku_cd")
            Else
                command.Parameters(1).Value = CType(srv_komoku_cd,String)
            End If
            Dim previousConnectionState As Global.System.Data.ConnectionState = command.Connection.State
            If ((command.Connection.State And Global.System.Data.ConnectionState.Open)  _
                        <> Global.System.Data.ConnectionState.Open) Then
                command.Connection.Open
            End If
            Dim returnValue As Object
            Try 
                returnValue = command.ExecuteScalar
            Finally
                If (previousConnectionState = Global.System.Data.ConnectionState.Closed) Then
                    command.Connection.Close
                End If
            End Try
            If ((returnValue Is Nothing)  _
                        OrElse (returnValue.GetType Is GetType(Global.System.DBNull))) Then
                Return Nothing
            Else
                Return CType(returnValue,Object)
            End If
        End Function
    End Class
End Namespace

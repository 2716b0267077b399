Option Strict Off
Option Explicit On

Namespace dstTanisuhyoMasterTableAdapters
    
    Partial Public Class tani_cnt_seikyuTableAdapter
        Inherits Global.System.ComponentModel.Component
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0"),  _
         Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter"),  _
         Global.System.ComponentModel.DataObjectMethodAttribute(Global.System.ComponentModel.DataObjectMethodType.Insert, true)>  _
        Public Overloads Overridable Function Insert(ByVal srv_kindcd As String, ByVal srv_komoku_cd As String, ByVal jigyokbn_cd As String, ByVal rireki_no As String, ByVal tekiyo_str_ymd As String, ByVal tekiyo_end_ymd As String, ByVal gosei_tani_cnt As String, ByVal chiiki_kbn_taisho As String, ByVal srv_kbn As String, ByVal seikyu_srvcd_nai_tsuban As String, ByVal shikyu_kettei_srv_cd As String, ByVal kasan_taisho As String, ByVal santei_kikan_seigen As String, ByVal santei_kaisu_seigen As String, ByVal haken_2 As String, ByVal ido_kaigo_kasan_kbn As String, ByVal new_jigyo_ikoji_toku_kasan As String, ByVal meal_teikyo_taisei_kasan As String, ByVal shoki_kasan As String, ByVal homonshien_toku_kasan_kbn As String, ByVal home_renke_kasan_kbn As String, ByVal nyuin_shien_toku_kasan_kbn_1 As String, ByVal kitaku_shien_kasan_kbn As String, ByVal judo_shogai_shien_kasan As String, ByVal nyuin_gaihaku_kasan_kbn As String, ByVal nyuin_shien_toku_kasan_kbn_2 As String, ByVal seikatsu_kunren_riyokikan_kbn As String, ByVal shuro_iko_shien_taisei_kasan As String, ByVal gekihenkanwa_add As String, ByVal gekihenkanwa_add_tokutai As String, ByVal jigyosha_gensan As String, ByVal nyusho_toku_shien_kasan As String, ByVal fks_senmon_shokuin_haichi_add As String, ByVal iryo_renke_taise_add_kbn As String, ByVal kessekiji_taio_add As String, ByVal tokutei_office_add As String, ByVal tokutei_office_add_rate As String, ByVal spcl_chiiki_add_rate As String, ByVal spcl_chiiki_add_sante_taisho As String, ByVal shokai_add As String, ByVal tanki_riyo_add As String, ByVal keiko_iko_add As String, ByVal keiko_iko_add_kbn As String, ByVal ryoyoshoku_add As String, ByVal donichi_etc_day_shien_add As String, ByVal taiken_riyo_syubetsu As String, ByVal shogukaizen_add As String, ByVal shogukaizen_add_kbn As String, ByVal shogukaizen_toku_add As String, ByVal shutaru_jgs_srv_kindcd As String, ByVal shogukaizen_add_sante_taisho As String, ByVal keikasochi_gaito_srv As String, ByVal shisetsukbn As String, ByVal jutaku_kyotaku_sante_taisho As String, ByVal shutaru_jgs_shisetsu_kbn As String, ByVal fks_senmon_shokuin_renke_add As String, ByVal kodo_shogai_renke_add As String, ByVal judo_shogai_shien_kasan_kyodo As String, ByVal spcl_chiiki_add As String, ByVal iryo_hoiku_kyoiku_renke_kasan As String, ByVal srv_tantokaigi_jisshi_kasan As String, ByVal toku_shogukaizen_add As String, ByVal toku_shogukaizen_add_kbn As String, ByVal riyosha_ftn_jyogenkanri_kasan As String, ByVal seisho_taiin_shien_kasan_kbn As String, ByVal taiken_riyo_shien_add As String, ByVal doitutatemono_gensan As String, ByVal doitutatemono_gensan_rate As String, ByVal doitutatemono_gensan_taisho As String, ByVal tokutei_office_sante_taisho As String, ByVal covid19 As String, ByVal baseup_add As String, ByVal shogukaizen_202406 As String, ByVal shogukaizen5_202406 As String) As Integer
            If (srv_kindcd Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(0).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(0).Value = CType(srv_kindcd,String)
            End If
            If (srv_komoku_cd Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(1).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(1).Value = CType(srv_komoku_cd,String)
            End If
            If (jigyokbn_cd Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(2).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(2).Value = CType(jigyokbn_cd,String)
            End If
            If (rireki_no Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(3).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(3).Value = CType(rireki_no,String)
            End If
            If (tekiyo_str_ymd Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(4).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(4).Value = CType(tekiyo_str_ymd,String)
            End If
            If (tekiyo_end_ymd Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(5).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(5).Value = CType(tekiyo_end_ymd,String)
            End If
            If (gosei_tani_cnt Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(6).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(6).Value = CType(gosei_tani_cnt,String)
            End If
            If (chiiki_kbn_taisho Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(7).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(7).Value = CType(chiiki_kbn_taisho,String)
            End If
            If (srv_kbn Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(8).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(8).Value = CType(srv_kbn,String)
            End If
            If (seikyu_srvcd_nai_tsuban Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(9).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(9).Value = CType(seikyu_srvcd_nai_tsuban,String)
            End If
            If (shikyu_kettei_srv_cd Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(10).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(10).Value = CType(shikyu_kettei_srv_cd,String)
            End If
            If (kasan_taisho Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(11).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(11).Value = CType(kasan_taisho,String)
            End If
            If (santei_kikan_seigen Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(12).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(12).Value = CType(santei_kikan_seigen,String)
            End If
            If (santei_kaisu_seigen Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(13).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(13).Value = CType(santei_kaisu_seigen,String)
            End If
            If (haken_2 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(14).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(14).Value = CType(haken_2,String)
            End If
            If (ido_kaigo_kasan_kbn Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(15).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(15).Value = CType(ido_kaigo_kasan_kbn,String)
            End If
            If (new_jigyo_ikoji_toku_kasan Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(16).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(16).Value = CType(new_jigyo_ikoji_toku_kasan,String)
            End If
            If (meal_teikyo_taisei_kasan Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(17).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(17).Value = CType(meal_teikyo_taisei_kasan,String)
            End If
            If (shoki_kasan Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(18).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(18).Value = CType(shoki_kasan,String)
            End If
            If (homonshien_toku_kasan_kbn Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(19).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(19).Value = CType(homonshien_toku_kasan_kbn,String)
            End If
            If (home_renke_kasan_kbn Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(20).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(20).Value = CType(home_renke_kasan_kbn,String)
            End If
            If (nyuin_shien_toku_kasan_kbn_1 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(21).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(21).Value = CType(nyuin_shien_toku_kasan_kbn_1,String)
            End If
            If (kitaku_shien_kasan_kbn Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(22).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(22).Value = CType(kitaku_shien_kasan_kbn,String)
            End If
            If (judo_shogai_shien_kasan Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(23).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(23).Value = CType(judo_shogai_shien_kasan,String)
            End If
            If (nyuin_gaihaku_kasan_kbn Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(24).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(24).Value = CType(nyuin_gaihaku_kasan_kbn,String)
            End If
            If (nyuin_shien_toku_kasan_kbn_2 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(25).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(25).Value = CType(nyuin_shien_toku_kasan_kbn_2,String)
            End If
            If (seikatsu_kunren_riyokikan_kbn Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(26).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(26).Value = CType(seikatsu_kunren_riyokikan_kbn,String)
            End If
            If (shuro_iko_shien_taisei_kasan Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(27).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(27).Value = CType(shuro_iko_shien_taisei_kasan,String)
            End If
            If (gekihenkanwa_add Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(28).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(28).Value = CType(gekihenkanwa_add,String)
            End If
            If (gekihenkanwa_add_tokutai Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(29).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(29).Value = CType(gekihenkanwa_add_tokutai,String)
            End If
            If (jigyosha_gensan Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(30).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(30).Value = CType(jigyosha_gensan,String)
            End If
            If (nyusho_toku_shien_kasan Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(31).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(31).Value = CType(nyusho_toku_shien_kasan,String)
            End If
            If (fks_senmon_shokuin_haichi_add Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(32).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(32).Value = CType(fks_senmon_shokuin_haichi_add,String)
            End If
            If (iryo_renke_taise_add_kbn Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(33).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(33).Value = CType(iryo_renke_taise_add_kbn,String)
            End If
            If (kessekiji_taio_add Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(34).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(34).Value = CType(kessekiji_taio_add,String)
            End If
            If (tokutei_office_add Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(35).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(35).Value = CType(tokutei_office_add,String)
            End If
            If (tokutei_office_add_rate Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(36).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(36).Value = CType(tokutei_office_add_rate,String)
            End If
            If (spcl_chiiki_add_rate Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(37).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(37).Value = CType(spcl_chiiki_add_rate,String)
            End If
            If (spcl_chiiki_add_sante_taisho Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(38).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(38).Value = CType(spcl_chiiki_add_sante_taisho,String)
            End If
            If (shokai_add Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(39).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(39).Value = CType(shokai_add,String)
            End If
            If (tanki_riyo_add Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(40).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(40).Value = CType(tanki_riyo_add,String)
            End If
            If (keiko_iko_add Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(41).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(41).Value = CType(keiko_iko_add,String)
            End If
            If (keiko_iko_add_kbn Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(42).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(42).Value = CType(keiko_iko_add_kbn,String)
            End If
            If (ryoyoshoku_add Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(43).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(43).Value = CType(ryoyoshoku_add,String)
            End If
            If (donichi_etc_day_shien_add Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(44).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(44).Value = CType(donichi_etc_day_shien_add,String)
            End If
            If (taiken_riyo_syubetsu Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(45).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(45).Value = CType(taiken_riyo_syubetsu,String)
            End If
            If (shogukaizen_add Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(46).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(46).Value = CType(shogukaizen_add,String)
            End If
            If (shogukaizen_add_kbn Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(47).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(47).Value = CType(shogukaizen_add_kbn,String)
            End If
            If (shogukaizen_toku_add Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(48).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(48).Value = CType(shogukaizen_toku_add,String)
            End If
            If (shutaru_jgs_srv_kindcd Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(49).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(49).Value = CType(shutaru_jgs_srv_kindcd,String)
            End If
            If (shogukaizen_add_sante_taisho Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(50).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(50).Value = CType(shogukaizen_add_sante_taisho,String)
            End If
            If (keikasochi_gaito_srv Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(51).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(51).Value = CType(keikasochi_gaito_srv,String)
            End If
            If (shisetsukbn Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(52).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(52).Value = CType(shisetsukbn,String)
            End If
            If (jutaku_kyotaku_sante_taisho Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(53).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(53).Value = CType(jutaku_kyotaku_sante_taisho,String)
            End If
            If (shutaru_jgs_shisetsu_kbn Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(54).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(54).Value = CType(shutaru_jgs_shisetsu_kbn,String)
            End If
            If (fks_senmon_shokuin_renke_add Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(55).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(55).Value = CType(fks_senmon_shokuin_renke_add,String)
            End If
            If (kodo_shogai_renke_add Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(56).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(56).Value = CType(kodo_shogai_renke_add,String)
            End If
            If (judo_shogai_shien_kasan_kyodo Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(57).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(57).Value = CType(judo_shogai_shien_kasan_kyodo,String)
            End If
            If (spcl_chiiki_add Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(58).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(58).Value = CType(spcl_chiiki_add,String)
            End If
            If (iryo_hoiku_kyoiku_renke_kasan Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(59).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(59).Value = CType(iryo_hoiku_kyoiku_renke_kasan,String)
            End If
            If (srv_tantokaigi_jisshi_kasan Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(60).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(60).Value = CType(srv_tantokaigi_jisshi_kasan,String)
            End If
            If (toku_shogukaizen_add Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(61).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(61).Value = CType(toku_shogukaizen_add,String)
            End If
            If (toku_shogukaizen_add_kbn Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(62).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(62).Value = CType(toku_shogukaizen_add_kbn,String)
            End If
            If (riyosha_ftn_jyogenkanri_kasan Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(63).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(63).Value = CType(riyosha_ftn_jyogenkanri_kasan,String)
            End If
            If (seisho_taiin_shien_kasan_kbn Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(64).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(64).Value = CType(seisho_taiin_shien_kasan_kbn,String)
            End If
            If (taiken_riyo_shien_add Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(65).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(65).Value = CType(taiken_riyo_shien_add,String)
            End If
            If (doitutatemono_gensan Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(66).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(66).Value = CType(doitutatemono_gensan,String)
            End If
            If (doitutatemono_gensan_rate Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(67).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(67).Value = CType(doitutatemono_gensan_rate,String)
            End If
            If (doitutatemono_gensan_taisho Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(68).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(68).Value = CType(doitutatemono_gensan_taisho,String)
            End If
            If (tokutei_office_sante_taisho Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(69).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(69).Value = CType(tokutei_office_sante_taisho,String)
            End If
            If (covid19 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(70).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(70).Value = CType(covid19,String)
            End If
            If (baseup_add Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(71).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(71).Value = CType(baseup_add,String)
            End If
            If (shogukaizen_202406 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(72).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(72).Value = CType(shogukaizen_202406,String)
            End If
            If (shogukaizen5_202406 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(73).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(73).Value = CType(shogukaizen5_202406,String)
            End If
            Dim previousConnectionState As Global.System.Data.ConnectionState = Me.Adapter.InsertCommand.Connection.State
            If ((Me.Adapter.InsertCommand.Connection.State And Global.System.Data.ConnectionState.Open)  _
                        <> Global.System.Data.ConnectionState.Open) Then
                Me.Adapter.InsertCommand.Connection.Open
            End If
            Try 
                Dim returnValue As Integer = Me.Adapter.InsertCommand.ExecuteNonQuery
                Return returnValue
            Finally
                If (previousConnectionState = Global.System.Data.ConnectionState.Closed) Then
                    Me.Adapter.InsertCommand.Connection.Close
                End If
            End Try
        End Function
        
    End Class
    
End Namespace

Option Strict Off
Option Explicit On

Namespace dstTanisuhyoMasterTableAdapters
    
    Partial Public Class tani_cnt_hpshisetsu_seikyuTableAdapter
        Inherits Global.System.ComponentModel.Component
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0"),  _
         Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter"),  _
         Global.System.ComponentModel.DataObjectMethodAttribute(Global.System.ComponentModel.DataObjectMethodType.Insert, true)>  _
        Public Overridable Overloads Function Insert( _
                    ByVal srv_kindcd As String,  _
                    ByVal srv_komoku_cd As String,  _
                    ByVal jigyokbn_cd As String,  _
                    ByVal rireki_no As String,  _
                    ByVal tekiyo_str_ymd As String,  _
                    ByVal tekiyo_end_ymd As String,  _
                    ByVal gosei_tani_cnt As String,  _
                    ByVal hpchiikikbn_taisho As String,  _
                    ByVal srv_kbn As String,  _
                    ByVal seikyu_srvcd_nai_tsuban As String,  _
                    ByVal shikyu_kettei_srv_cd As String,  _
                    ByVal kasan_taisho As String,  _
                    ByVal santei_kikan_seigen As String,  _
                    ByVal santei_kaisu_seigen As String,  _
                    ByVal shisetsukbn As String,  _
                    ByVal nyuin_gaihaku_kasan_kbn As String,  _
                    ByVal nyuin_toku_shien_kasan_kbn As String,  _
                    ByVal gekihenkanwa_add As String,  _
                    ByVal gekihenkanwa_add_tokutai As String,  _
                    ByVal home_renke_kasan_kbn As String,  _
                    ByVal homonshien_toku_kasan_kbn As String,  _
                    ByVal kessekiji_taio_add As String,  _
                    ByVal fks_senmon_shokuin_haichi_add As String,  _
                    ByVal iryo_renke_taise_add_kbn As String,  _
                    ByVal srv_keikaku_mikeikaku As String,  _
                    ByVal shogukaizen_add As String,  _
                    ByVal shogukaizen_add_kbn As String,  _
                    ByVal shogukaizen_toku_add As String,  _
                    ByVal shogukaizen_add_sante_taisho As String,  _
                    ByVal yuki_yumokuteki_kikan_kbn As String,  _
                    ByVal spcl_chiiki_add_rate As String,  _
                    ByVal spcl_chiiki_add_sante_taisho As String,  _
                    ByVal shokai_add As String,  _
                    ByVal kijyun_gaito_srv As String,  _
                    ByVal ji_shido_kahai_add_kbn As String,  _
                    ByVal misyugakuji_shien_kbn As String,  _
                    ByVal kyosei_srv_taisho_kbn As String,  _
                    ByVal shogaiji_jotai_kbn As String,  _
                    ByVal srv_tantokaigi_jisshi_kasan As String,  _
                    ByVal spcl_chiiki_add As String,  _
                    ByVal toku_shogukaizen_add As String,  _
                    ByVal toku_shogukaizen_add_kbn As String,  _
                    ByVal riyosha_ftn_jyogenkanri_kasan As String,  _
                    ByVal kankei_kikan_renke_add_kbn As String,  _
                    ByVal covid19 As String,  _
                    ByVal baseup_add As String,  _
                    ByVal shogukaizen_202406 As String,  _
                    ByVal shogukaizen5_202406 As String) As Integer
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
            If (hpchiikikbn_taisho Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(7).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(7).Value = CType(hpchiikikbn_taisho,String)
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
            If (shisetsukbn Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(14).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(14).Value = CType(shisetsukbn,String)
            End If
            If (nyuin_gaihaku_kasan_kbn Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(15).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(15).Value = CType(nyuin_gaihaku_kasan_kbn,String)
            End If
            If (nyuin_toku_shien_kasan_kbn Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(16).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(16).Value = CType(nyuin_toku_shien_kasan_kbn,String)
            End If
            If (gekihenkanwa_add Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(17).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(17).Value = CType(gekihenkanwa_add,String)
            End If
            If (gekihenkanwa_add_tokutai Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(18).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(18).Value = CType(gekihenkanwa_add_tokutai,String)
            End If
            If (home_renke_kasan_kbn Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(19).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(19).Value = CType(home_renke_kasan_kbn,String)
            End If
            If (homonshien_toku_kasan_kbn Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(20).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(20).Value = CType(homonshien_toku_kasan_kbn,String)
            End If
            If (kessekiji_taio_add Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(21).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(21).Value = CType(kessekiji_taio_add,String)
            End If
            If (fks_senmon_shokuin_haichi_add Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(22).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(22).Value = CType(fks_senmon_shokuin_haichi_add,String)
            End If
            If (iryo_renke_taise_add_kbn Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(23).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(23).Value = CType(iryo_renke_taise_add_kbn,String)
            End If
            If (srv_keikaku_mikeikaku Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(24).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(24).Value = CType(srv_keikaku_mikeikaku,String)
            End If
            If (shogukaizen_add Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(25).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(25).Value = CType(shogukaizen_add,String)
            End If
            If (shogukaizen_add_kbn Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(26).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(26).Value = CType(shogukaizen_add_kbn,String)
            End If
            If (shogukaizen_toku_add Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(27).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(27).Value = CType(shogukaizen_toku_add,String)
            End If
            If (shogukaizen_add_sante_taisho Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(28).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(28).Value = CType(shogukaizen_add_sante_taisho,String)
            End If
            If (yuki_yumokuteki_kikan_kbn Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(29).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(29).Value = CType(yuki_yumokuteki_kikan_kbn,String)
            End If
            If (spcl_chiiki_add_rate Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(30).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(30).Value = CType(spcl_chiiki_add_rate,String)
            End If
            If (spcl_chiiki_add_sante_taisho Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(31).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(31).Value = CType(spcl_chiiki_add_sante_taisho,String)
            End If
            If (shokai_add Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(32).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(32).Value = CType(shokai_add,String)
            End If
            If (kijyun_gaito_srv Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(33).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(33).Value = CType(kijyun_gaito_srv,String)
            End If
            If (ji_shido_kahai_add_kbn Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(34).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(34).Value = CType(ji_shido_kahai_add_kbn,String)
            End If
            If (misyugakuji_shien_kbn Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(35).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(35).Value = CType(misyugakuji_shien_kbn,String)
            End If
            If (kyosei_srv_taisho_kbn Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(36).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(36).Value = CType(kyosei_srv_taisho_kbn,String)
            End If
            If (shogaiji_jotai_kbn Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(37).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(37).Value = CType(shogaiji_jotai_kbn,String)
            End If
            If (srv_tantokaigi_jisshi_kasan Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(38).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(38).Value = CType(srv_tantokaigi_jisshi_kasan,String)
            End If
            If (spcl_chiiki_add Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(39).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(39).Value = CType(spcl_chiiki_add,String)
            End If
            If (toku_shogukaizen_add Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(40).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(40).Value = CType(toku_shogukaizen_add,String)
            End If
            If (toku_shogukaizen_add_kbn Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(41).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(41).Value = CType(toku_shogukaizen_add_kbn,String)
            End If
            If (riyosha_ftn_jyogenkanri_kasan Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(42).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(42).Value = CType(riyosha_ftn_jyogenkanri_kasan,String)
            End If
            If (kankei_kikan_renke_add_kbn Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(43).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(43).Value = CType(kankei_kikan_renke_add_kbn,String)
            End If
            If (covid19 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(44).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(44).Value = CType(covid19,String)
            End If
            If (baseup_add Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(45).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(45).Value = CType(baseup_add,String)
            End If
            If (shogukaizen_202406 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(46).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(46).Value = CType(shogukaizen_202406,String)
            End If
            If (shogukaizen5_202406 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(47).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(47).Value = CType(shogukaizen5_202406,String)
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

Namespace dstTanisuhyoMasterTableAdapters
    
    Partial Public Class tani_cnt_hpshisetsu_seikyuTableAdapter
        Inherits Global.System.ComponentModel.Component
        
        Private _connection As Global.System.Data.OleDb.OleDbConnection
        
        Private _commandCollection() As Global.System.Data.OleDb.OleDbCommand

        Private _adapter As Global.System.Data.OleDb.OleDbDataAdapter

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
            Me._adapter.InsertCommand = CreateInsertCommand(Me.Connection, New dstTanisuhyoMaster.tani_cnt_hpshisetsu_seikyuDataTable())
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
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
            Me._commandCollection(0).CommandText = "SELECT                      srv_kindcd, srv_komoku_cd, jigyokbn_cd, rireki_no, tekiyo_str_ymd, tekiyo_end_ymd, gosei_tani_cnt, hpchiikikbn_taisho, srv_kbn, seikyu_srvcd_nai_tsuban, "&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)& _ 
                "                                      shikyu_kettei_srv_cd, kasan_taisho, santei_kikan_seigen, santei_kaisu_seigen, shisetsukbn, nyuin_gaihaku_kasan_kbn, nyuin_toku_shien_kasan_kbn, gekihenkanwa_add, "&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)& _ 
                "                                      gekihenkanwa_add_tokutai, home_renke_kasan_kbn, homonshien_toku_kasan_kbn, kessekiji_taio_add, fks_senmon_shokuin_haichi_add, iryo_renke_taise_add_kbn, "&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)& _ 
                "                                      srv_keikaku_mikeikaku, shogukaizen_add, shogukaizen_add_kbn, shogukaizen_toku_add, shogukaizen_add_sante_taisho, yuki_yumokuteki_kikan_kbn, spcl_chiiki_add_rate, "&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)& _ 
                "                                      spcl_chiiki_add_sante_taisho, shokai_add, kijyun_gaito_srv, ji_shido_kahai_add_kbn, misyugakuji_shien_kbn, kyosei_srv_taisho_kbn, shogaiji_jotai_kbn, "&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)& _ 
                "                                      srv_tantokaigi_jisshi_kasan, spcl_chiiki_add, toku_shogukaizen_add, toku_shogukaizen_add_kbn, riyosha_ftn_jyogenkanri_kasan, kankei_kikan_renke_add_kbn, covid19, "&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)& _ 
                "                                      baseup_add, shogukaizen_202406, shogukaizen5_202406"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"FROM                         tani_cnt_hpshisetsu_seikyu"
            Me._commandCollection(0).CommandType = Global.System.Data.CommandType.Text
            Me._commandCollection(1) = New Global.System.Data.OleDb.OleDbCommand()
            Me._commandCollection(1).Connection = Me.Connection
            Me._commandCollection(1).CommandText = "SELECT COUNT(*) FROM tani_cnt_hpshisetsu_seikyu WHERE (srv_kindcd = ?)"
            Me._commandCollection(1).CommandType = Global.System.Data.CommandType.Text
            Me._commandCollection(1).Parameters.Add(New Global.System.Data.OleDb.OleDbParameter("srv_kindcd", Global.System.Data.OleDb.OleDbType.WChar, 2, Global.System.Data.ParameterDirection.Input, Global.System.Convert.ToByte(0), Global.System.Convert.ToByte(0), "srv_kindcd", Global.System.Data.DataRowVersion.Current, false, Nothing))
            Me._commandCollection(2) = New Global.System.Data.OleDb.OleDbCommand()
            Me._commandCollection(2).Connection = Me.Connection
            Me._commandCollection(2).CommandText = "SELECT COUNT(*) FROM tani_cnt_hpshisetsu_seikyu WHERE (srv_kindcd = ?)"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"AND (tekiyo_str_ymd <= " & _ 
                "?)"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"AND (tekiyo_end_ymd IS NULL OR"& _ 
                " tekiyo_end_ymd = '' OR tekiyo_end_ymd >= ?)"
            Me._commandCollection(2).CommandType = Global.System.Data.CommandType.Text
            Me._commandCollection(2).Parameters.Add(New Global.System.Data.OleDb.OleDbParameter("srv_kindcd", Global.System.Data.OleDb.OleDbType.WChar, 2, Global.System.Data.ParameterDirection.Input, Global.System.Convert.ToByte(0), Global.System.Convert.ToByte(0), "srv_kindcd", Global.System.Data.DataRowVersion.Current, false, Nothing))
            Me._commandCollection(2).Parameters.Add(New Global.System.Data.OleDb.OleDbParameter("tekiyo_str_ymd", Global.System.Data.OleDb.OleDbType.WChar, 8, Global.System.Data.ParameterDirection.Input, Global.System.Convert.ToByte(0), Global.System.Convert.ToByte(0), "tekiyo_str_ymd", Global.System.Data.DataRowVersion.Current, false, Nothing))
            Me._commandCollection(2).Parameters.Add(New Global.System.Data.OleDb.OleDbParameter("tekiyo_end_ymd", Global.System.Data.OleDb.OleDbType.WChar, 8, Global.System.Data.ParameterDirection.Input, Global.System.Convert.ToByte(0), Global.System.Convert.ToByte(0), "tekiyo_end_ymd", Global.System.Data.DataRowVersion.Current, false, Nothing))
            Me._commandCollection(3) = New Global.System.Data.OleDb.OleDbCommand()
            Me._commandCollection(3).Connection = Me.Connection
            Me._commandCollection(3).CommandText = "SELECT COUNT(*) FROM tani_cnt_hpshisetsu_seikyu WHERE (srv_kindcd = ?) AND (srv_"& _ 
                "komoku_cd = ?)"
            Me._commandCollection(3).CommandType = Global.System.Data.CommandType.Text
            Me._commandCollection(3).Parameters.Add(New Global.System.Data.OleDb.OleDbParameter("srv_kindcd", Global.System.Data.OleDb.OleDbType.WChar, 2, Global.System.Data.ParameterDirection.Input, Global.System.Convert.ToByte(0), Global.System.Convert.ToByte(0), "srv_kindcd", Global.System.Data.DataRowVersion.Current, false, Nothing))
            Me._commandCollection(3).Parameters.Add(New Global.System.Data.OleDb.OleDbParameter("srv_komoku_cd", Global.System.Data.OleDb.OleDbType.WChar, 4, Global.System.Data.ParameterDirection.Input, Global.System.Convert.ToByte(0), Global.System.Convert.ToByte(0), "srv_komoku_cd", Global.System.Data.DataRowVersion.Current, false, Nothing))
            Me._commandCollection(4) = New Global.System.Data.OleDb.OleDbCommand()
            Me._commandCollection(4).Connection = Me.Connection
            Me._commandCollection(4).CommandText = "SELECT baseup_add, covid19, fks_senmon_shokuin_haichi_add, gekihenkanwa_add, "& _ 
                "gekihenkanwa_add_tokutai, gosei_tani_cnt, home_renke_kasan_kbn, homonshien_toku_kasan_kbn, "& _ 
                "hpchiikikbn_taisho, iryo_renke_taise_add_kbn, ji_shido_kahai_add_kbn, jigyokbn_cd, "& _ 
                "kankei_kikan_renke_add_kbn, kasan_taisho, kessekiji_taio_add, kijyun_gaito_srv, "& _ 
                "kyosei_srv_taisho_kbn, misyugakuji_shien_kbn, nyuin_gaihaku_kasan_kbn, "& _ 
                "nyuin_toku_shien_kasan_kbn, rireki_no, riyosha_ftn_jyogenkanri_kasan, santei_kaisu_seigen, "& _ 
                "santei_kikan_seigen, seikyu_srvcd_nai_tsuban, shikyu_kettei_srv_cd, shisetsukbn, "& _ 
                "shogaiji_jotai_kbn, shogukaizen5_202406, shogukaizen_202406, shogukaizen_add, "& _ 
                "shogukaizen_add_kbn, shogukaizen_add_sante_taisho, shogukaizen_toku_add, shokai_add, "& _ 
                "spcl_chiiki_add, spcl_chiiki_add_rate, spcl_chiiki_add_sante_taisho, srv_kbn, "& _ 
                "srv_keikaku_mikeikaku, srv_kindcd, srv_komoku_cd, srv_tantokaigi_jisshi_kasan, tekiyo_end_ymd, "& _ 
                "tekiyo_str_ymd, toku_shogukaizen_add, toku_shogukaizen_add_kbn, yuki_yumokuteki_kikan_kbn "& _ 
                "FROM tani_cnt_hpshisetsu_seikyu WHERE (srv_kindcd = ?) AND (srv_komoku_cd = ?)"
            Me._commandCollection(4).CommandType = Global.System.Data.CommandType.Text
            Me._commandCollection(4).Parameters.Add(New Global.System.Data.OleDb.OleDbParameter("srv_kindcd", Global.System.Data.OleDb.OleDbType.WChar, 2, Global.System.Data.ParameterDirection.Input, Global.System.Convert.ToByte(0), Global.System.Convert.ToByte(0), "srv_kindcd", Global.System.Data.DataRowVersion.Current, false, Nothing))
            Me._commandCollection(4).Parameters.Add(New Global.System.Data.OleDb.OleDbParameter("srv_komoku_cd", Global.System.Data.OleDb.OleDbType.WChar, 4, Global.System.Data.ParameterDirection.Input, Global.System.Convert.ToByte(0), Global.System.Convert.ToByte(0), "srv_komoku_cd", Global.System.Data.DataRowVersion.Current, false, Nothing))
            Me._commandCollection(5) = New Global.System.Data.OleDb.OleDbCommand()
            Me._commandCollection(5).Connection = Me.Connection
            Me._commandCollection(5).CommandText = "SELECT baseup_add, covid19, fks_senmon_shokuin_haichi_add, gekihenkanwa_add, "& _ 
                "gekihenkanwa_add_tokutai, gosei_tani_cnt, home_renke_kasan_kbn, homonshien_toku_kasan_kbn, "& _ 
                "hpchiikikbn_taisho, iryo_renke_taise_add_kbn, ji_shido_kahai_add_kbn, jigyokbn_cd, "& _ 
                "kankei_kikan_renke_add_kbn, kasan_taisho, kessekiji_taio_add, kijyun_gaito_srv, "& _ 
                "kyosei_srv_taisho_kbn, misyugakuji_shien_kbn, nyuin_gaihaku_kasan_kbn, "& _ 
                "nyuin_toku_shien_kasan_kbn, rireki_no, riyosha_ftn_jyogenkanri_kasan, santei_kaisu_seigen, "& _ 
                "santei_kikan_seigen, seikyu_srvcd_nai_tsuban, shikyu_kettei_srv_cd, shisetsukbn, "& _ 
                "shogaiji_jotai_kbn, shogukaizen5_202406, shogukaizen_202406, shogukaizen_add, "& _ 
                "shogukaizen_add_kbn, shogukaizen_add_sante_taisho, shogukaizen_toku_add, shokai_add, "& _ 
                "spcl_chiiki_add, spcl_chiiki_add_rate, spcl_chiiki_add_sante_taisho, srv_kbn, "& _ 
                "srv_keikaku_mikeikaku, srv_kindcd, srv_komoku_cd, srv_tantokaigi_jisshi_kasan, tekiyo_end_ymd, "& _ 
                "tekiyo_str_ymd, toku_shogukaizen_add, toku_shogukaizen_add_kbn, yuki_yumokuteki_kikan_kbn "& _ 
                "FROM tani_cnt_hpshisetsu_seikyu WHERE (srv_kindcd = ?) AND (srv_komoku_cd = ?) "& _ 
                "AND (tekiyo_str_ymd <= ?) AND (tekiyo_end_ymd IS NULL OR tekiyo_end_ymd = '' OR tekiyo_end_ymd >= ?)"
            Me._commandCollection(5).CommandType = Global.System.Data.CommandType.Text
            Me._commandCollection(5).Parameters.Add(New Global.System.Data.OleDb.OleDbParameter("srv_kindcd", Global.System.Data.OleDb.OleDbType.WChar, 2, Global.System.Data.ParameterDirection.Input, Global.System.Convert.ToByte(0), Global.System.Convert.ToByte(0), "srv_kindcd", Global.System.Data.DataRowVersion.Current, false, Nothing))
            Me._commandCollection(5).Parameters.Add(New Global.System.Data.OleDb.OleDbParameter("srv_komoku_cd", Global.System.Data.OleDb.OleDbType.WChar, 4, Global.System.Data.ParameterDirection.Input, Global.System.Convert.ToByte(0), Global.System.Convert.ToByte(0), "srv_komoku_cd", Global.System.Data.DataRowVersion.Current, false, Nothing))
            Me._commandCollection(5).Parameters.Add(New Global.System.Data.OleDb.OleDbParameter("tekiyo_str_ymd", Global.System.Data.OleDb.OleDbType.WChar, 8, Global.System.Data.ParameterDirection.Input, Global.System.Convert.ToByte(0), Global.System.Convert.ToByte(0), "tekiyo_str_ymd", Global.System.Data.DataRowVersion.Current, false, Nothing))
            Me._commandCollection(5).Parameters.Add(New Global.System.Data.OleDb.OleDbParameter("tekiyo_end_ymd", Global.System.Data.OleDb.OleDbType.WChar, 8, Global.System.Data.ParameterDirection.Input, Global.System.Convert.ToByte(0), Global.System.Convert.ToByte(0), "tekiyo_end_ymd", Global.System.Data.DataRowVersion.Current, false, Nothing))
            Me._commandCollection(6) = New Global.System.Data.OleDb.OleDbCommand()
            Me._commandCollection(6).Connection = Me.Connection
            Me._commandCollection(6).CommandText = "SELECT baseup_add, covid19, fks_senmon_shokuin_haichi_add, gekihenkanwa_add, "& _ 
                "gekihenkanwa_add_tokutai, gosei_tani_cnt, home_renke_kasan_kbn, homonshien_toku_kasan_kbn, "& _ 
                "hpchiikikbn_taisho, iryo_renke_taise_add_kbn, ji_shido_kahai_add_kbn, jigyokbn_cd, "& _ 
                "kankei_kikan_renke_add_kbn, kasan_taisho, kessekiji_taio_add, kijyun_gaito_srv, "& _ 
                "kyosei_srv_taisho_kbn, misyugakuji_shien_kbn, nyuin_gaihaku_kasan_kbn, "& _ 
                "nyuin_toku_shien_kasan_kbn, rireki_no, riyosha_ftn_jyogenkanri_kasan, santei_kaisu_seigen, "& _ 
                "santei_kikan_seigen, seikyu_srvcd_nai_tsuban, shikyu_kettei_srv_cd, shisetsukbn, "& _ 
                "shogaiji_jotai_kbn, shogukaizen5_202406, shogukaizen_202406, shogukaizen_add, "& _ 
                "shogukaizen_add_kbn, shogukaizen_add_sante_taisho, shogukaizen_toku_add, shokai_add, "& _ 
                "spcl_chiiki_add, spcl_chiiki_add_rate, spcl_chiiki_add_sante_taisho, srv_kbn, "& _ 
                "srv_keikaku_mikeikaku, srv_kindcd, srv_komoku_cd, srv_tantokaigi_jisshi_kasan, tekiyo_end_ymd, "& _ 
                "tekiyo_str_ymd, toku_shogukaizen_add, toku_shogukaizen_add_kbn, yuki_yumokuteki_kikan_kbn "& _ 
                "FROM tani_cnt_hpshisetsu_seikyu WHERE (srv_kindcd = ?) AND (tekiyo_str_ymd <= ?) "& _ 
                "AND (tekiyo_end_ymd IS NULL OR tekiyo_end_ymd = '' OR tekiyo_end_ymd >= ?)"
            Me._commandCollection(6).CommandType = Global.System.Data.CommandType.Text
            Me._commandCollection(6).Parameters.Add(New Global.System.Data.OleDb.OleDbParameter("srv_kindcd", Global.System.Data.OleDb.OleDbType.WChar, 2, Global.System.Data.ParameterDirection.Input, Global.System.Convert.ToByte(0), Global.System.Convert.ToByte(0), "srv_kindcd", Global.System.Data.DataRowVersion.Current, false, Nothing))
            Me._commandCollection(6).Parameters.Add(New Global.System.Data.OleDb.OleDbParameter("tekiyo_str_ymd", Global.System.Data.OleDb.OleDbType.WChar, 8, Global.System.Data.ParameterDirection.Input, Global.System.Convert.ToByte(0), Global.System.Convert.ToByte(0), "tekiyo_str_ymd", Global.System.Data.DataRowVersion.Current, false, Nothing))
            Me._commandCollection(6).Parameters.Add(New Global.System.Data.OleDb.OleDbParameter("tekiyo_end_ymd", Global.System.Data.OleDb.OleDbType.WChar, 8, Global.System.Data.ParameterDirection.Input, Global.System.Convert.ToByte(0), Global.System.Convert.ToByte(0), "tekiyo_end_ymd", Global.System.Data.DataRowVersion.Current, false, Nothing))
            Me._commandCollection(7) = New Global.System.Data.OleDb.OleDbCommand()
            Me._commandCollection(7).Connection = Me.Connection
            Me._commandCollection(7).CommandText = "SELECT baseup_add, covid19, fks_senmon_shokuin_haichi_add, gekihenkanwa_add, "& _ 
                "gekihenkanwa_add_tokutai, gosei_tani_cnt, home_renke_kasan_kbn, homonshien_toku_kasan_kbn, "& _ 
                "hpchiikikbn_taisho, iryo_renke_taise_add_kbn, ji_shido_kahai_add_kbn, jigyokbn_cd, "& _ 
                "kankei_kikan_renke_add_kbn, kasan_taisho, kessekiji_taio_add, kijyun_gaito_srv, "& _ 
                "kyosei_srv_taisho_kbn, misyugakuji_shien_kbn, nyuin_gaihaku_kasan_kbn, "& _ 
                "nyuin_toku_shien_kasan_kbn, rireki_no, riyosha_ftn_jyogenkanri_kasan, santei_kaisu_seigen, "& _ 
                "santei_kikan_seigen, seikyu_srvcd_nai_tsuban, shikyu_kettei_srv_cd, shisetsukbn, "& _ 
                "shogaiji_jotai_kbn, shogukaizen5_202406, shogukaizen_202406, shogukaizen_add, "& _ 
                "shogukaizen_add_kbn, shogukaizen_add_sante_taisho, shogukaizen_toku_add, shokai_add, "& _ 
                "spcl_chiiki_add, spcl_chiiki_add_rate, spcl_chiiki_add_sante_taisho, srv_kbn, "& _ 
                "srv_keikaku_mikeikaku, srv_kindcd, srv_komoku_cd, srv_tantokaigi_jisshi_kasan, tekiyo_end_ymd, "& _ 
                "tekiyo_str_ymd, toku_shogukaizen_add, toku_shogukaizen_add_kbn, yuki_yumokuteki_kikan_kbn "& _ 
                "FROM tani_cnt_hpshisetsu_seikyu WHERE (srv_kindcd = ?) AND (tekiyo_str_ymd <= ?) "& _ 
                "AND (tekiyo_end_ymd IS NULL OR tekiyo_end_ymd = '' OR tekiyo_end_ymd >= ?) "& _ 
                "AND (covid19 = ?) ORDER BY srv_kindcd, srv_komoku_cd, rireki_no DESC"
            Me._commandCollection(7).CommandType = Global.System.Data.CommandType.Text
            Me._commandCollection(7).Parameters.Add(New Global.System.Data.OleDb.OleDbParameter("srv_kindcd", Global.System.Data.OleDb.OleDbType.WChar, 2, Global.System.Data.ParameterDirection.Input, Global.System.Convert.ToByte(0), Global.System.Convert.ToByte(0), "srv_kindcd", Global.System.Data.DataRowVersion.Current, false, Nothing))
            Me._commandCollection(7).Parameters.Add(New Global.System.Data.OleDb.OleDbParameter("tekiyo_str_ymd", Global.System.Data.OleDb.OleDbType.WChar, 8, Global.System.Data.ParameterDirection.Input, Global.System.Convert.ToByte(0), Global.System.Convert.ToByte(0), "tekiyo_str_ymd", Global.System.Data.DataRowVersion.Current, false, Nothing))
            Me._commandCollection(7).Parameters.Add(New Global.System.Data.OleDb.OleDbParameter("tekiyo_end_ymd", Global.System.Data.OleDb.OleDbType.WChar, 8, Global.System.Data.ParameterDirection.Input, Global.System.Convert.ToByte(0), Global.System.Convert.ToByte(0), "tekiyo_end_ymd", Global.System.Data.DataRowVersion.Current, false, Nothing))
            Me._commandCollection(7).Parameters.Add(New Global.System.Data.OleDb.OleDbParameter("covid19", Global.System.Data.OleDb.OleDbType.WChar, 1, Global.System.Data.ParameterDirection.Input, Global.System.Convert.ToByte(0), Global.System.Convert.ToByte(0), "covid19", Global.System.Data.DataRowVersion.Current, false, Nothing))
            Me._commandCollection(8) = New Global.System.Data.OleDb.OleDbCommand()
            Me._commandCollection(8).Connection = Me.Connection
            Me._commandCollection(8).CommandText = "SELECT baseup_add, covid19, fks_senmon_shokuin_haichi_add, gekihenkanwa_add, "& _ 
                "gekihenkanwa_add_tokutai, gosei_tani_cnt, home_renke_kasan_kbn, homonshien_toku_kasan_kbn, "& _ 
                "hpchiikikbn_taisho, iryo_renke_taise_add_kbn, ji_shido_kahai_add_kbn, jigyokbn_cd, "& _ 
                "kankei_kikan_renke_add_kbn, kasan_taisho, kessekiji_taio_add, kijyun_gaito_srv, "& _ 
                "kyosei_srv_taisho_kbn, misyugakuji_shien_kbn, nyuin_gaihaku_kasan_kbn, "& _ 
                "nyuin_toku_shien_kasan_kbn, rireki_no, riyosha_ftn_jyogenkanri_kasan, santei_kaisu_seigen, "& _ 
                "santei_kikan_seigen, seikyu_srvcd_nai_tsuban, shikyu_kettei_srv_cd, shisetsukbn, "& _ 
                "shogaiji_jotai_kbn, shogukaizen5_202406, shogukaizen_202406, shogukaizen_add, "& _ 
                "shogukaizen_add_kbn, shogukaizen_add_sante_taisho, shogukaizen_toku_add, shokai_add, "& _ 
                "spcl_chiiki_add, spcl_chiiki_add_rate, spcl_chiiki_add_sante_taisho, srv_kbn, "& _ 
                "srv_keikaku_mikeikaku, srv_kindcd, srv_komoku_cd, srv_tantokaigi_jisshi_kasan, tekiyo_end_ymd, "& _ 
                "tekiyo_str_ymd, toku_shogukaizen_add, toku_shogukaizen_add_kbn, yuki_yumokuteki_kikan_kbn "& _ 
                "FROM tani_cnt_hpshisetsu_seikyu WHERE (srv_kindcd = ?) AND (tekiyo_str_ymd <= ?) "& _ 
                "AND (tekiyo_end_ymd IS NULL OR tekiyo_end_ymd = '' OR tekiyo_end_ymd >= ?) "& _ 
                "AND (home_renke_kasan_kbn IS NOT NULL) AND (home_renke_kasan_kbn <> '') "& _ 
                "ORDER BY srv_kindcd, srv_komoku_cd, rireki_no DESC"
            Me._commandCollection(8).CommandType = Global.System.Data.CommandType.Text
            Me._commandCollection(8).Parameters.Add(New Global.System.Data.OleDb.OleDbParameter("srv_kindcd", Global.System.Data.OleDb.OleDbType.WChar, 2, Global.System.Data.ParameterDirection.Input, Global.System.Convert.ToByte(0), Global.System.Convert.ToByte(0), "srv_kindcd", Global.System.Data.DataRowVersion.Current, false, Nothing))
            Me._commandCollection(8).Parameters.Add(New Global.System.Data.OleDb.OleDbParameter("tekiyo_str_ymd", Global.System.Data.OleDb.OleDbType.WChar, 8, Global.System.Data.ParameterDirection.Input, Global.System.Convert.ToByte(0), Global.System.Convert.ToByte(0), "tekiyo_str_ymd", Global.System.Data.DataRowVersion.Current, false, Nothing))
            Me._commandCollection(8).Parameters.Add(New Global.System.Data.OleDb.OleDbParameter("tekiyo_end_ymd", Global.System.Data.OleDb.OleDbType.WChar, 8, Global.System.Data.ParameterDirection.Input, Global.System.Convert.ToByte(0), Global.System.Convert.ToByte(0), "tekiyo_end_ymd", Global.System.Data.DataRowVersion.Current, false, Nothing))
            Me._commandCollection(9) = New Global.System.Data.OleDb.OleDbCommand()
            Me._commandCollection(9).Connection = Me.Connection
            Me._commandCollection(9).CommandText = "SELECT baseup_add, covid19, fks_senmon_shokuin_haichi_add, gekihenkanwa_add, "& _ 
                "gekihenkanwa_add_tokutai, gosei_tani_cnt, home_renke_kasan_kbn, homonshien_toku_kasan_kbn, "& _ 
                "hpchiikikbn_taisho, iryo_renke_taise_add_kbn, ji_shido_kahai_add_kbn, jigyokbn_cd, "& _ 
                "kankei_kikan_renke_add_kbn, kasan_taisho, kessekiji_taio_add, kijyun_gaito_srv, "& _ 
                "kyosei_srv_taisho_kbn, misyugakuji_shien_kbn, nyuin_gaihaku_kasan_kbn, "& _ 
                "nyuin_toku_shien_kasan_kbn, rireki_no, riyosha_ftn_jyogenkanri_kasan, santei_kaisu_seigen, "& _ 
                "santei_kikan_seigen, seikyu_srvcd_nai_tsuban, shikyu_kettei_srv_cd, shisetsukbn, "& _ 
                "shogaiji_jotai_kbn, shogukaizen5_202406, shogukaizen_202406, shogukaizen_add, "& _ 
                "shogukaizen_add_kbn, shogukaizen_add_sante_taisho, shogukaizen_toku_add, shokai_add, "& _ 
                "spcl_chiiki_add, spcl_chiiki_add_rate, spcl_chiiki_add_sante_taisho, srv_kbn, "& _ 
                "srv_keikaku_mikeikaku, srv_kindcd, srv_komoku_cd, srv_tantokaigi_jisshi_kasan, tekiyo_end_ymd, "& _ 
                "tekiyo_str_ymd, toku_shogukaizen_add, toku_shogukaizen_add_kbn, yuki_yumokuteki_kikan_kbn "& _ 
                "FROM tani_cnt_hpshisetsu_seikyu WHERE (srv_kindcd = ?) AND (tekiyo_str_ymd <= ?) "& _ 
                "AND (tekiyo_end_ymd IS NULL OR tekiyo_end_ymd = '' OR tekiyo_end_ymd >= ?) "& _ 
                "AND (homonshien_toku_kasan_kbn IS NOT NULL) AND (homonshien_toku_kasan_kbn <> '') "& _ 
                "ORDER BY srv_kindcd, srv_komoku_cd, rireki_no DESC"
            Me._commandCollection(9).CommandType = Global.System.Data.CommandType.Text
            Me._commandCollection(9).Parameters.Add(New Global.System.Data.OleDb.OleDbParameter("srv_kindcd", Global.System.Data.OleDb.OleDbType.WChar, 2, Global.System.Data.ParameterDirection.Input, Global.System.Convert.ToByte(0), Global.System.Convert.ToByte(0), "srv_kindcd", Global.System.Data.DataRowVersion.Current, false, Nothing))
            Me._commandCollection(9).Parameters.Add(New Global.System.Data.OleDb.OleDbParameter("tekiyo_str_ymd", Global.System.Data.OleDb.OleDbType.WChar, 8, Global.System.Data.ParameterDirection.Input, Global.System.Convert.ToByte(0), Global.System.Convert.ToByte(0), "tekiyo_str_ymd", Global.System.Data.DataRowVersion.Current, false, Nothing))
            Me._commandCollection(9).Parameters.Add(New Global.System.Data.OleDb.OleDbParameter("tekiyo_end_ymd", Global.System.Data.OleDb.OleDbType.WChar, 8, Global.System.Data.ParameterDirection.Input, Global.System.Convert.ToByte(0), Global.System.Convert.ToByte(0), "tekiyo_end_ymd", Global.System.Data.DataRowVersion.Current, false, Nothing))
            Me._commandCollection(10) = New Global.System.Data.OleDb.OleDbCommand()
            Me._commandCollection(10).Connection = Me.Connection
            Me._commandCollection(10).CommandText = "SELECT baseup_add, covid19, fks_senmon_shokuin_haichi_add, gekihenkanwa_add, "& _ 
                "gekihenkanwa_add_tokutai, gosei_tani_cnt, home_renke_kasan_kbn, homonshien_toku_kasan_kbn, "& _ 
                "hpchiikikbn_taisho, iryo_renke_taise_add_kbn, ji_shido_kahai_add_kbn, jigyokbn_cd, "& _ 
                "kankei_kikan_renke_add_kbn, kasan_taisho, kessekiji_taio_add, kijyun_gaito_srv, "& _ 
                "kyosei_srv_taisho_kbn, misyugakuji_shien_kbn, nyuin_gaihaku_kasan_kbn, "& _ 
                "nyuin_toku_shien_kasan_kbn, rireki_no, riyosha_ftn_jyogenkanri_kasan, santei_kaisu_seigen, "& _ 
                "santei_kikan_seigen, seikyu_srvcd_nai_tsuban, shikyu_kettei_srv_cd, shisetsukbn, "& _ 
                "shogaiji_jotai_kbn, shogukaizen5_202406, shogukaizen_202406, shogukaizen_add, "& _ 
                "shogukaizen_add_kbn, shogukaizen_add_sante_taisho, shogukaizen_toku_add, shokai_add, "& _ 
                "spcl_chiiki_add, spcl_chiiki_add_rate, spcl_chiiki_add_sante_taisho, srv_kbn, "& _ 
                "srv_keikaku_mikeikaku, srv_kindcd, srv_komoku_cd, srv_tantokaigi_jisshi_kasan, tekiyo_end_ymd, "& _ 
                "tekiyo_str_ymd, toku_shogukaizen_add, toku_shogukaizen_add_kbn, yuki_yumokuteki_kikan_kbn "& _ 
                "FROM tani_cnt_hpshisetsu_seikyu WHERE (srv_kindcd = ?) AND (tekiyo_str_ymd <= ?) "& _ 
                "AND (tekiyo_end_ymd IS NULL OR tekiyo_end_ymd = '' OR tekiyo_end_ymd >= ?) "& _ 
                "AND (kessekiji_taio_add = ?) ORDER BY srv_kindcd, srv_komoku_cd, rireki_no DESC"
            Me._commandCollection(10).CommandType = Global.System.Data.CommandType.Text
            Me._commandCollection(10).Parameters.Add(New Global.System.Data.OleDb.OleDbParameter("srv_kindcd", Global.System.Data.OleDb.OleDbType.WChar, 2, Global.System.Data.ParameterDirection.Input, Global.System.Convert.ToByte(0), Global.System.Convert.ToByte(0), "srv_kindcd", Global.System.Data.DataRowVersion.Current, false, Nothing))
            Me._commandCollection(10).Parameters.Add(New Global.System.Data.OleDb.OleDbParameter("tekiyo_str_ymd", Global.System.Data.OleDb.OleDbType.WChar, 8, Global.System.Data.ParameterDirection.Input, Global.System.Convert.ToByte(0), Global.System.Convert.ToByte(0), "tekiyo_str_ymd", Global.System.Data.DataRowVersion.Current, false, Nothing))
            Me._commandCollection(10).Parameters.Add(New Global.System.Data.OleDb.OleDbParameter("tekiyo_end_ymd", Global.System.Data.OleDb.OleDbType.WChar, 8, Global.System.Data.ParameterDirection.Input, Global.System.Convert.ToByte(0), Global.System.Convert.ToByte(0), "tekiyo_end_ymd", Global.System.Data.DataRowVersion.Current, false, Nothing))
            Me._commandCollection(10).Parameters.Add(New Global.System.Data.OleDb.OleDbParameter("kessekiji_taio_add", Global.System.Data.OleDb.OleDbType.WChar, 1, Global.System.Data.ParameterDirection.Input, Global.System.Convert.ToByte(0), Global.System.Convert.ToByte(0), "kessekiji_taio_add", Global.System.Data.DataRowVersion.Current, false, Nothing))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0"),  _
         Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter"),  _
         Global.System.ComponentModel.DataObjectMethodAttribute(Global.System.ComponentModel.DataObjectMethodType.Fill, true)>  _
        Public Overloads Overridable Function Fill(ByVal dataTable As dstTanisuhyoMaster.tani_cnt_hpshisetsu_seikyuDataTable) As Integer
            Me.Adapter.SelectCommand = Me.CommandCollection(0)
            If (Me.ClearBeforeFill = true) Then
                dataTable.Clear
            End If
            Dim returnValue As Integer = Me.Adapter.Fill(dataTable)
            Return returnValue
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0"),  _
         Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter"),  _
         Global.System.ComponentModel.DataObjectMethodAttribute(Global.System.ComponentModel.DataObjectMethodType.[Select], true)>  _
        Public Overloads Overridable Function GetData() As dstTanisuhyoMaster.tani_cnt_hpshisetsu_seikyuDataTable
            Me.Adapter.SelectCommand = Me.CommandCollection(0)
            Dim dataTable As dstTanisuhyoMaster.tani_cnt_hpshisetsu_seikyuDataTable = New dstTanisuhyoMaster.tani_cnt_hpshisetsu_seikyuDataTable()
            Me.Adapter.Fill(dataTable)
            Return dataTable
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0"),  _
         Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter"),  _
         Global.System.ComponentModel.DataObjectMethodAttribute(Global.System.ComponentModel.DataObjectMethodType.Fill, false)>  _
        Public Overloads Overridable Function FillByCD(ByVal dataTable As dstTanisuhyoMaster.tani_cnt_hpshisetsu_seikyuDataTable, ByVal srv_kindcd As String, ByVal srv_komoku_cd As String) As Integer
            Me.Adapter.SelectCommand = Me.CommandCollection(4)
            If (srv_kindcd Is Nothing) Then
                Throw New Global.System.ArgumentNullException("srv_kindcd")
            Else
                Me.Adapter.SelectCommand.Parameters(0).Value = CType(srv_kindcd,String)
            End If
            If (srv_komoku_cd Is Nothing) Then
                Throw New Global.System.ArgumentNullException("srv_komoku_cd")
            Else
                Me.Adapter.SelectCommand.Parameters(1).Value = CType(srv_komoku_cd,String)
            End If
            If (Me.ClearBeforeFill = true) Then
                dataTable.Clear
            End If
            Dim returnValue As Integer = Me.Adapter.Fill(dataTable)
            Return returnValue
        End Function
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Overloads Overridable Function FillByCDYM(ByVal dataTable As dstTanisuhyoMaster.tani_cnt_hpshisetsu_seikyuDataTable, ByVal srv_kindcd As String, ByVal srv_komoku_cd As String, ByVal tekiyo_str_ymd As String, ByVal tekiyo_end_ymd As String) As Integer
            Return FillTable(Me.Adapter, Me.CommandCollection(5), dataTable, Me.ClearBeforeFill, srv_kindcd, srv_komoku_cd, tekiyo_str_ymd, tekiyo_end_ymd)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Overloads Overridable Function FillBySrvKindCDYM(ByVal dataTable As dstTanisuhyoMaster.tani_cnt_hpshisetsu_seikyuDataTable, ByVal srv_kindcd As String, ByVal tekiyo_str_ymd As String, ByVal tekiyo_end_ymd As String) As Integer
            Return FillTable(Me.Adapter, Me.CommandCollection(6), dataTable, Me.ClearBeforeFill, srv_kindcd, tekiyo_str_ymd, tekiyo_end_ymd)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Overloads Overridable Function FillBySrvKindCDYMCovid19(ByVal dataTable As dstTanisuhyoMaster.tani_cnt_hpshisetsu_seikyuDataTable, ByVal srv_kindcd As String, ByVal tekiyo_str_ymd As String, ByVal tekiyo_end_ymd As String, ByVal covid19 As String) As Integer
            Return FillTable(Me.Adapter, Me.CommandCollection(7), dataTable, Me.ClearBeforeFill, srv_kindcd, tekiyo_str_ymd, tekiyo_end_ymd, covid19)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Overloads Overridable Function FillBySrvKindCDYMHomeRenkeKasanKbn(ByVal dataTable As dstTanisuhyoMaster.tani_cnt_hpshisetsu_seikyuDataTable, ByVal srv_kindcd As String, ByVal tekiyo_str_ymd As String, ByVal tekiyo_end_ymd As String) As Integer
            Return FillTable(Me.Adapter, Me.CommandCollection(8), dataTable, Me.ClearBeforeFill, srv_kindcd, tekiyo_str_ymd, tekiyo_end_ymd)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Overloads Overridable Function FillBySrvKindCDYMHomonshienTokuKasanKbn(ByVal dataTable As dstTanisuhyoMaster.tani_cnt_hpshisetsu_seikyuDataTable, ByVal srv_kindcd As String, ByVal tekiyo_str_ymd As String, ByVal tekiyo_end_ymd As String) As Integer
            Return FillTable(Me.Adapter, Me.CommandCollection(9), dataTable, Me.ClearBeforeFill, srv_kindcd, tekiyo_str_ymd, tekiyo_end_ymd)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Overloads Overridable Function FillBySrvKindCDYMKessekijiTaioAdd(ByVal dataTable As dstTanisuhyoMaster.tani_cnt_hpshisetsu_seikyuDataTable, ByVal srv_kindcd As String, ByVal tekiyo_str_ymd As String, ByVal tekiyo_end_ymd As String, ByVal kessekiji_taio_add As String) As Integer
            Return FillTable(Me.Adapter, Me.CommandCollection(10), dataTable, Me.ClearBeforeFill, srv_kindcd, tekiyo_str_ymd, tekiyo_end_ymd, kessekiji_taio_add)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Overloads Overridable Function CountSrvKindCD(ByVal srv_kindcd As String) As Object
            Return ExecuteScalar(Me.CommandCollection(1), srv_kindcd)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Overloads Overridable Function CountSrvKindCDYM(ByVal srv_kindcd As String, ByVal tekiyo_str_ymd As String, ByVal tekiyo_end_ymd As String) As Object
            Return ExecuteScalar(Me.CommandCollection(2), srv_kindcd, tekiyo_str_ymd, tekiyo_end_ymd)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Overloads Overridable Function CountSrvKomokuCD(ByVal srv_kindcd As String, ByVal srv_komoku_cd As String) As Object
            Return ExecuteScalar(Me.CommandCollection(3), srv_kindcd, srv_komoku_cd)
        End Function
    End Class
    
End Namespace

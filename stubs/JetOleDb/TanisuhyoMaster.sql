-- 単位数表マスタ (TSDATA/DB/TanisuhyoMaster.mdb) の種。Jet OLE DB の代わり (stubs/JetOleDb) が読む SQLite
-- ファイルへ start と試験が流し込む。請求・決定は 種類コード(2)+項目コード(4) ごと、単価は 種類コード・地域区分ごと。
-- 適用期間は tekiyo_str_ymd～tekiyo_end_ymd (yyyyMMdd、終了が空なら継続中)。単位単価は 0.1 円単位。
CREATE TABLE tani_cnt_seikyu (srv_kindcd TEXT, srv_komoku_cd TEXT, jigyokbn_cd TEXT, rireki_no TEXT, tekiyo_str_ymd TEXT, tekiyo_end_ymd TEXT, gosei_tani_cnt TEXT, chiiki_kbn_taisho TEXT, srv_kbn TEXT, seikyu_srvcd_nai_tsuban TEXT, shikyu_kettei_srv_cd TEXT, kasan_taisho TEXT, santei_kikan_seigen TEXT, santei_kaisu_seigen TEXT, haken_2 TEXT, ido_kaigo_kasan_kbn TEXT, new_jigyo_ikoji_toku_kasan TEXT, meal_teikyo_taisei_kasan TEXT, shoki_kasan TEXT, homonshien_toku_kasan_kbn TEXT, home_renke_kasan_kbn TEXT, nyuin_shien_toku_kasan_kbn_1 TEXT, kitaku_shien_kasan_kbn TEXT, judo_shogai_shien_kasan TEXT, nyuin_gaihaku_kasan_kbn TEXT, nyuin_shien_toku_kasan_kbn_2 TEXT, seikatsu_kunren_riyokikan_kbn TEXT, shuro_iko_shien_taisei_kasan TEXT, gekihenkanwa_add TEXT, gekihenkanwa_add_tokutai TEXT, jigyosha_gensan TEXT, nyusho_toku_shien_kasan TEXT, fks_senmon_shokuin_haichi_add TEXT, iryo_renke_taise_add_kbn TEXT, kessekiji_taio_add TEXT, tokutei_office_add TEXT, tokutei_office_add_rate TEXT, spcl_chiiki_add_rate TEXT, spcl_chiiki_add_sante_taisho TEXT, shokai_add TEXT, tanki_riyo_add TEXT, keiko_iko_add TEXT, keiko_iko_add_kbn TEXT, ryoyoshoku_add TEXT, donichi_etc_day_shien_add TEXT, taiken_riyo_syubetsu TEXT, shogukaizen_add TEXT, shogukaizen_add_kbn TEXT, shogukaizen_toku_add TEXT, shutaru_jgs_srv_kindcd TEXT, shogukaizen_add_sante_taisho TEXT, keikasochi_gaito_srv TEXT, shisetsukbn TEXT, jutaku_kyotaku_sante_taisho TEXT, shutaru_jgs_shisetsu_kbn TEXT, fks_senmon_shokuin_renke_add TEXT, kodo_shogai_renke_add TEXT, judo_shogai_shien_kasan_kyodo TEXT, spcl_chiiki_add TEXT, iryo_hoiku_kyoiku_renke_kasan TEXT, srv_tantokaigi_jisshi_kasan TEXT, toku_shogukaizen_add TEXT, toku_shogukaizen_add_kbn TEXT, riyosha_ftn_jyogenkanri_kasan TEXT, seisho_taiin_shien_kasan_kbn TEXT, taiken_riyo_shien_add TEXT, doitutatemono_gensan TEXT, doitutatemono_gensan_rate TEXT, doitutatemono_gensan_taisho TEXT, tokutei_office_sante_taisho TEXT, covid19 TEXT, baseup_add TEXT, shogukaizen_202406 TEXT, shogukaizen5_202406 TEXT);
CREATE TABLE tani_cnt_hpshisetsu_seikyu (srv_kindcd TEXT, srv_komoku_cd TEXT, jigyokbn_cd TEXT, rireki_no TEXT, tekiyo_str_ymd TEXT, tekiyo_end_ymd TEXT, gosei_tani_cnt TEXT, hpchiikikbn_taisho TEXT, srv_kbn TEXT, seikyu_srvcd_nai_tsuban TEXT, shikyu_kettei_srv_cd TEXT, kasan_taisho TEXT, santei_kikan_seigen TEXT, santei_kaisu_seigen TEXT, shisetsukbn TEXT, nyuin_gaihaku_kasan_kbn TEXT, nyuin_toku_shien_kasan_kbn TEXT, gekihenkanwa_add TEXT, gekihenkanwa_add_tokutai TEXT, home_renke_kasan_kbn TEXT, homonshien_toku_kasan_kbn TEXT, kessekiji_taio_add TEXT, fks_senmon_shokuin_haichi_add TEXT, iryo_renke_taise_add_kbn TEXT, srv_keikaku_mikeikaku TEXT, shogukaizen_add TEXT, shogukaizen_add_kbn TEXT, shogukaizen_toku_add TEXT, shogukaizen_add_sante_taisho TEXT, yuki_yumokuteki_kikan_kbn TEXT, spcl_chiiki_add_rate TEXT, spcl_chiiki_add_sante_taisho TEXT, shokai_add TEXT, kijyun_gaito_srv TEXT, ji_shido_kahai_add_kbn TEXT, misyugakuji_shien_kbn TEXT, kyosei_srv_taisho_kbn TEXT, shogaiji_jotai_kbn TEXT, srv_tantokaigi_jisshi_kasan TEXT, spcl_chiiki_add TEXT, toku_shogukaizen_add TEXT, toku_shogukaizen_add_kbn TEXT, riyosha_ftn_jyogenkanri_kasan TEXT, kankei_kikan_renke_add_kbn TEXT, covid19 TEXT, baseup_add TEXT, shogukaizen_202406 TEXT, shogukaizen5_202406 TEXT);
CREATE TABLE tani_cnt_kettei (srv_kindcd TEXT, srv_komoku_cd TEXT, rireki_no TEXT, tekiyo_str_ymd TEXT, tekiyo_end_ymd TEXT, santei_tani_kbn TEXT, juhoshien_santeitani_shiyo_kbn TEXT, shogukaizen_add_rate TEXT, shogukaizen_gensan_rate TEXT, shogukaizen_toku_add TEXT, shogukaizen_toku_add_rate TEXT, shogukaizen_add_tokubetsu_hantei TEXT, toku_shogukaizen_add_rate TEXT, baseup_add_rate TEXT);
CREATE TABLE tani_cnt_hpshisetsu_kettei (srv_kindcd TEXT, srv_komoku_cd TEXT, rireki_no TEXT, tekiyo_str_ymd TEXT, tekiyo_end_ymd TEXT, santei_tani_kbn TEXT, shogukaizen_add_rate TEXT, shogukaizen_gensan_rate TEXT, shogukaizen_toku_add TEXT, shogukaizen_toku_add_rate TEXT, shogukaizen_add_tokubetsu_hantei TEXT, toku_shogukaizen_add_rate TEXT, baseup_add_rate TEXT);
CREATE TABLE tanka (srv_kindcd TEXT, chiiki_kbn TEXT, tekiyo_str_ymd TEXT, tekiyo_end_ymd TEXT, tani_tanka TEXT);
CREATE TABLE tanka_hpshisetsu (srv_kindcd TEXT, hpchiikikbn TEXT, tekiyo_str_ymd TEXT, tekiyo_end_ymd TEXT, tani_tanka TEXT);

INSERT INTO tani_cnt_seikyu (srv_kindcd, srv_komoku_cd, rireki_no, tekiyo_str_ymd, tekiyo_end_ymd, gosei_tani_cnt) VALUES
('11', '1111', '1', '20210401', '20240331', '256'),
('11', '1111', '2', '20240401', '', '263'),
('11', '1121', '1', '20210401', '', '104'),
('12', '1111', '1', '20210401', '', '186'),
('15', '1111', '1', '20210401', '', '191'),
('22', '1111', '1', '20210401', '20240331', '1132'),
('22', '1111', '2', '20240401', '', '1150'),
('22', '9111', '1', '20180401', '20210331', '900'),
('24', '1111', '1', '20210401', '', '911'),
('32', '1111', '1', '20210401', '', '459'),
('33', '1111', '1', '20210401', '', '600'),
('43', '1111', '1', '20210401', '', '804'),
('45', '1111', '1', '20210401', '', '584'),
('46', '1111', '1', '20210401', '', '575');

INSERT INTO tani_cnt_hpshisetsu_seikyu (srv_kindcd, srv_komoku_cd, rireki_no, tekiyo_str_ymd, tekiyo_end_ymd, gosei_tani_cnt) VALUES
('61', '1111', '1', '20210401', '', '885'),
('63', '1111', '1', '20210401', '', '604'),
('64', '1111', '1', '20210401', '', '1035');

INSERT INTO tani_cnt_kettei (srv_kindcd, srv_komoku_cd, rireki_no, tekiyo_str_ymd, tekiyo_end_ymd) VALUES
('11', '1111', '1', '20210401', ''),
('11', '1121', '1', '20210401', ''),
('12', '1111', '1', '20210401', ''),
('15', '1111', '1', '20210401', ''),
('22', '1111', '1', '20210401', ''),
('24', '1111', '1', '20210401', ''),
('32', '1111', '1', '20210401', ''),
('33', '1111', '1', '20210401', ''),
('43', '1111', '1', '20210401', ''),
('45', '1111', '1', '20210401', ''),
('46', '1111', '1', '20210401', '');

INSERT INTO tani_cnt_hpshisetsu_kettei (srv_kindcd, srv_komoku_cd, rireki_no, tekiyo_str_ymd, tekiyo_end_ymd) VALUES
('61', '1111', '1', '20210401', ''),
('63', '1111', '1', '20210401', ''),
('64', '1111', '1', '20210401', '');

INSERT INTO tanka (srv_kindcd, chiiki_kbn, tekiyo_str_ymd, tekiyo_end_ymd, tani_tanka) VALUES
('11', '1', '20210401', '', '112'),
('11', '8', '20210401', '', '100'),
('12', '1', '20210401', '', '112'),
('12', '8', '20210401', '', '100'),
('15', '1', '20210401', '', '112'),
('15', '8', '20210401', '', '100'),
('22', '1', '20210401', '', '112'),
('22', '8', '20210401', '', '100'),
('24', '1', '20210401', '', '112'),
('24', '8', '20210401', '', '100'),
('32', '1', '20210401', '', '112'),
('32', '8', '20210401', '', '100'),
('33', '1', '20210401', '', '112'),
('33', '8', '20210401', '', '100'),
('43', '1', '20210401', '', '112'),
('43', '8', '20210401', '', '100'),
('45', '1', '20210401', '', '112'),
('45', '8', '20210401', '', '100'),
('46', '1', '20210401', '', '112'),
('46', '8', '20210401', '', '100');

INSERT INTO tanka_hpshisetsu (srv_kindcd, hpchiikikbn, tekiyo_str_ymd, tekiyo_end_ymd, tani_tanka) VALUES
('61', '1', '20210401', '', '112'),
('61', '8', '20210401', '', '100'),
('63', '1', '20210401', '', '112'),
('63', '8', '20210401', '', '100'),
('64', '1', '20210401', '', '112'),
('64', '8', '20210401', '', '100');

-- Stand-in for the host application's PostgreSQL database: the tables that the program reads, with the
-- columns that the entity interfaces in src/Intfs/DatabaseEntity name, and a few rows. Loaded as the
-- role scmain into the database scmain by start.sh.
CREATE TABLE m_hanyo_h (
  hanyo_code varchar,
  add_date_time varchar,
  upd_date_time varchar,
  hanyo_name varchar
);
CREATE TABLE m_hanyo_m (
  hanyo_code varchar,
  hanyo_key numeric,
  add_date_time varchar,
  upd_date_time varchar,
  key1_char varchar,
  key2_char varchar,
  key3_char varchar,
  key1_number numeric,
  key2_number numeric,
  key3_number numeric,
  naiyo1_char varchar,
  naiyo2_char varchar,
  naiyo3_char varchar,
  naiyo4_char varchar,
  naiyo5_char varchar,
  naiyo1_number numeric,
  naiyo2_number numeric,
  naiyo3_number numeric,
  naiyo4_number numeric,
  naiyo5_number numeric,
  naiyo1_float numeric,
  naiyo2_float numeric,
  naiyo3_float numeric,
  naiyo4_float numeric,
  naiyo5_float numeric,
  naiyo1_kbn varchar,
  naiyo2_kbn varchar,
  naiyo3_kbn varchar,
  naiyo4_kbn varchar,
  naiyo5_kbn varchar
);
CREATE TABLE m_kyoten (
  syuka_kyoten varchar,
  add_date_time varchar,
  upd_date_time varchar,
  kyoten_name varchar,
  password varchar,
  mukou_flag varchar,
  b2_acount varchar,
  b2_password varchar,
  b2_startup_flag varchar,
  hatten_code varchar,
  tensyo_name varchar,
  siyou_kigen varchar,
  kanri_kyoten_flag varchar
);
CREATE TABLE m_okurijo_waku_h (
  okurijo_syubetu varchar,
  unchin_sks_code varchar,
  unchin_sks_code_eda varchar,
  syuka_kyoten varchar,
  add_date_time varchar,
  upd_date_time varchar,
  okurijo_bango varchar
);
CREATE TABLE m_okurijo_waku_m (
  okurijo_syubetu varchar,
  unchin_sks_code varchar,
  unchin_sks_code_eda varchar,
  syuka_kyoten varchar,
  meisai_seq numeric,
  okurijo_bango_f varchar,
  add_date_time varchar,
  upd_date_time varchar,
  okurijo_bango_t varchar,
  okurijo_bango_suryo numeric,
  get_date varchar,
  get_time varchar,
  yuko_kigen varchar,
  used_flg varchar
);
CREATE TABLE m_okurijo_waku_sagawa_h (
  okurijo_syubetu varchar,
  unchin_sks_code varchar,
  unchin_sks_code_eda varchar,
  syuka_kyoten varchar,
  add_date_time varchar,
  upd_date_time varchar,
  okurijo_bango varchar
);
CREATE TABLE m_okurijo_waku_sagawa_m (
  okurijo_syubetu varchar,
  unchin_sks_code varchar,
  unchin_sks_code_eda varchar,
  syuka_kyoten varchar,
  meisai_seq numeric,
  okurijo_bango_f varchar,
  add_date_time varchar,
  upd_date_time varchar,
  okurijo_bango_t varchar,
  okurijo_bango_suryo numeric,
  get_date varchar,
  get_time varchar,
  yuko_kigen varchar,
  used_flg varchar
);
CREATE TABLE m_okurijo_waku_seino_h (
  okurijo_syubetu varchar,
  unchin_sks_code varchar,
  unchin_sks_code_eda varchar,
  syuka_kyoten varchar,
  add_date_time varchar,
  upd_date_time varchar,
  okurijo_bango varchar
);
CREATE TABLE m_okurijo_waku_seino_m (
  okurijo_syubetu varchar,
  unchin_sks_code varchar,
  unchin_sks_code_eda varchar,
  syuka_kyoten varchar,
  meisai_seq numeric,
  okurijo_bango_f varchar,
  add_date_time varchar,
  upd_date_time varchar,
  okurijo_bango_t varchar,
  okurijo_bango_suryo numeric,
  get_date varchar,
  get_time varchar,
  yuko_kigen varchar,
  used_flg varchar
);
CREATE TABLE m_torikomi_henkan (
  torikomi_ptn_xml_name varchar,
  ss_col_index numeric,
  seq numeric,
  syori_kbn varchar,
  ss_col_name varchar,
  bef_value varchar,
  aft_value varchar,
  cut_start_index numeric,
  cut_length numeric
);
CREATE TABLE l_syuka_siji_imp (
  ss_torikomi_rireki_seq numeric,
  syuka_kyoten varchar,
  torikomi_date varchar,
  torikomi_time varchar,
  torikomi_kaisu numeric,
  trkm_seijo_kensu numeric,
  trkm_kekoku_kensu numeric,
  trkm_ijou_kensu numeric,
  torikomi_keikoku_flag varchar,
  syuka_siji_min_bango varchar,
  syuka_siji_max_bango varchar,
  kanri_kyoten_flag varchar
);
CREATE TABLE l_okurijo_hako (
  okurijo_hako_seq numeric,
  syuka_kyoten varchar,
  okurijo_hako_date varchar,
  okurijo_hako_time varchar,
  torikomi_date varchar,
  torikomi_kaisu numeric,
  okurijo_syubetu varchar,
  cool_kbn varchar,
  okurijo_hako_maisu numeric,
  syuka_siji_kensu numeric,
  okurijo_hako_kbn varchar,
  kanri_kyoten_flag varchar
);
CREATE TABLE l_okurijo_hako_m (
  okurijo_hako_seq numeric,
  syuka_kyoten varchar,
  unchin_sks_code varchar,
  unchin_sks_code_eda varchar,
  okurijo_syubetu varchar,
  okurijo_bango_f varchar,
  okurijo_bango_t varchar
);
CREATE TABLE l_syuka_yotei_strk (
  syuka_yotei_strk_seq numeric,
  syuka_kyoten varchar,
  syuka_yotei_strk_date varchar,
  syuka_yotei_strk_time varchar,
  syuka_yotei_strk_kensu numeric,
  kanri_kyoten_flag varchar,
  biko varchar
);
CREATE TABLE t_okurijo_hako (
  torikomi_date varchar,
  torikomi_kaisu numeric,
  syuka_siji_bango varchar,
  okurijo_hako_m numeric,
  okurijo_bango varchar,
  okurijo_hako_seq numeric,
  okurijo_hako_kbn varchar,
  syuka_yotei_strk_flag varchar,
  syuka_yotei_strk_seq numeric,
  syuka_yotei_strk_date varchar,
  syuka_keka_strk_flag varchar,
  syuka_keka_strk_seq numeric,
  syuka_keka_strk_date varchar,
  okurijo_kenpin_flag varchar
);
CREATE TABLE t_syuka_siji (
  torikomi_date varchar,
  torikomi_kaisu numeric,
  syuka_siji_bango varchar,
  syuka_kyoten varchar,
  add_date_time varchar,
  upd_date_time varchar,
  okurijo_syubetu varchar,
  size_code varchar,
  cool_kbn varchar,
  gift_flag varchar,
  juchu_kbn varchar,
  syuka_date varchar,
  okurijo_bango_input varchar,
  otodoke_yotei_date varchar,
  nohin_sitei_time_kbn varchar,
  cms_code varchar,
  cms_tel varchar,
  cms_zip varchar,
  cms_addr_all varchar,
  cms_addr1 varchar,
  cms_addr2 varchar,
  cms_addr3 varchar,
  cms_name varchar,
  cms_keisyo varchar,
  ten_code varchar,
  ten_tel varchar,
  ten_fax varchar,
  ten_zip varchar,
  ten_addr_all varchar,
  ten_addr1 varchar,
  ten_addr2 varchar,
  ten_addr3 varchar,
  ten_name varchar,
  ten_url varchar,
  ten_mail varchar,
  cyumon_date varchar,
  kessai_method varchar,
  syokei numeric,
  sou_ryou numeric,
  kessai_ryou numeric,
  tesu_ryou numeric,
  tesu_ryou2 numeric,
  tesu_ryou3 numeric,
  waribiki_kingaku numeric,
  seikyu_kingaku numeric,
  nhs_code varchar,
  nhs_tel varchar,
  nhs_zip varchar,
  nhs_addr_all varchar,
  nhs_addr1 varchar,
  nhs_addr2 varchar,
  nhs_addr3 varchar,
  nhs_name_all varchar,
  nhs_bumon1 varchar,
  nhs_bumon2 varchar,
  nhs_name varchar,
  nhs_name_kana varchar,
  nhs_keisyo varchar,
  tis_code varchar,
  tis_tel varchar,
  tis_zip varchar,
  tis_addr_all varchar,
  tis_addr1 varchar,
  tis_addr2 varchar,
  tis_addr3 varchar,
  tis_name varchar,
  tis_name_kana varchar,
  niatsukai1 varchar,
  niatsukai2 varchar,
  kiji_ran varchar,
  hin_code1 varchar,
  hin_name1 varchar,
  hin_code2 varchar,
  hin_name2 varchar,
  collect_goukei numeric,
  collect_syohizei numeric,
  collect_siharai_method varchar,
  tomeoki_flg varchar,
  center_code varchar,
  koguchi_num numeric,
  koguchi_print_kbn varchar,
  nosi_naire varchar,
  syuka_siji_biko1 varchar,
  syuka_siji_biko2 varchar,
  syuka_siji_biko3 varchar,
  syuka_siji_biko4 varchar,
  unchin_sks_code varchar,
  unchin_sks_code_eda varchar,
  unchin_kanri_bango varchar,
  syuka_kbn varchar,
  siwake_code_tq varchar,
  siwake_code_ml varchar,
  shohin_size varchar,
  takuhai_denpyo_maisu numeric,
  ss_torikomi_rireki_seq numeric,
  file_gyo_num numeric,
  torikomi_error_flag varchar,
  okurijo_hako_flag varchar,
  syuka_yotei_strk_flag varchar,
  syuka_keka_strk_flag varchar,
  syuka_siji_muko_flag varchar,
  syuka_siji_skse_kbn varchar,
  oyt_use_flg varchar,
  oyt_mail_address varchar,
  input_type varchar,
  oyt_mail_message varchar,
  okr_use_flg varchar,
  okr_mail_address varchar,
  okr_mail_message varchar,
  dik_use_flg varchar,
  dik_qr_use_flg varchar,
  dik_seikyu_kingaku numeric,
  dik_seikyu_syohizei numeric,
  dik_seikyu_zip varchar,
  dik_seikyu_addr_all varchar,
  dik_seikyu_addr1 varchar,
  dik_seikyu_addr2 varchar,
  dik_seikyu_addr3 varchar,
  dik_seikyu_bumon1 varchar,
  dik_seikyu_bumon2 varchar,
  dik_seikyu_name varchar,
  dik_seikyu_name_kana varchar,
  dik_ref_name varchar,
  dik_ref_zip varchar,
  dik_ref_addr_all varchar,
  dik_ref_addr1 varchar,
  dik_ref_addr2 varchar,
  dik_ref_addr3 varchar,
  dik_ref_tel varchar,
  dik_mng_number varchar,
  dik_hin_name varchar,
  dik_biko varchar,
  syuka_kenp_flag varchar,
  okurijo_kenp_flag varchar,
  dik_siharai_kigen varchar,
  haraihyo_hako_flag varchar,
  ask_riyo_kbn varchar,
  yobi1 varchar,
  yobi2 varchar,
  nhs_addr_error_flag varchar,
  tyt_use_kbn varchar,
  tyt_mail_address varchar,
  tyt_mail_message varchar,
  tkr_uke_use_kbn varchar,
  tkr_uke_mail_address varchar,
  tkr_uke_mail_message varchar,
  tkr_dasi_use_kbn varchar,
  tkr_dasi_mail_address varchar,
  tkr_dasi_mail_message varchar,
  unso_kaisha_kbn varchar,
  seino_genpyo_kbn varchar,
  weight numeric,
  hoken_kingaku numeric,
  data_discernment_kbn varchar,
  uketori_logo_bunrui varchar,
  uketori_renkei_kanri_bango varchar,
  uketori_chokuei_code varchar
);
CREATE TABLE l_hanyo_m (
  m_hanyo_m_upd_seq numeric,
  mst_upd_kbn varchar,
  mst_data_stat_kbn varchar,
  add_date_time varchar,
  upd_date_time varchar,
  hanyo_code varchar,
  hanyo_key numeric,
  key1_char varchar,
  key2_char varchar,
  key3_char varchar,
  key1_number numeric,
  key2_number numeric,
  key3_number numeric,
  naiyo1_char varchar,
  naiyo2_char varchar,
  naiyo3_char varchar,
  naiyo4_char varchar,
  naiyo5_char varchar,
  naiyo1_number numeric,
  naiyo2_number numeric,
  naiyo3_number numeric,
  naiyo4_number numeric,
  naiyo5_number numeric,
  naiyo1_float numeric,
  naiyo2_float numeric,
  naiyo3_float numeric,
  naiyo4_float numeric,
  naiyo5_float numeric,
  naiyo1_kbn varchar,
  naiyo2_kbn varchar,
  naiyo3_kbn varchar,
  naiyo4_kbn varchar,
  naiyo5_kbn varchar
);
CREATE TABLE m_eigyosho (
  center_code varchar,
  accept_date varchar,
  center_name varchar,
  siwake_code_et varchar
);
CREATE SEQUENCE m_hanyo_m_upd_seq;

INSERT INTO m_hanyo_h VALUES
  ('NOHIN_SITEI_TIME_KBN', '2026/11/01 09:00:00', '2026/11/01 09:00:00', '納品指定時間区分'),
  ('HENKAN_TBL_SITEI_TIME', '2026/11/01 09:00:00', '2026/11/01 09:00:00', '変換テーブル指定時間');
INSERT INTO m_hanyo_m (hanyo_code, hanyo_key, add_date_time, upd_date_time, key1_char, key2_char, naiyo1_char, naiyo1_number, naiyo1_kbn) VALUES
  ('NOHIN_SITEI_TIME_KBN', 1, '2026/11/01 09:00:00', '2026/11/01 09:00:00', '0812', 'A', '午前中', 1, '1'),
  ('NOHIN_SITEI_TIME_KBN', 2, '2026/11/01 09:00:00', '2026/11/01 09:00:00', '1416', NULL, '14時～16時', 2, '1'),
  ('HENKAN_TBL_SITEI_TIME', 1, '2026/11/01 09:00:00', '2026/11/01 09:00:00', '01', NULL, '午前', NULL, '0');
INSERT INTO m_kyoten (syuka_kyoten, add_date_time, upd_date_time, kyoten_name, mukou_flag, kanri_kyoten_flag) VALUES
  ('001', '2026/11/01 09:00:00', '2026/11/01 09:00:00', '本社出荷拠点', '0', '1');
INSERT INTO m_okurijo_waku_h (okurijo_syubetu, unchin_sks_code, unchin_sks_code_eda, syuka_kyoten, add_date_time, upd_date_time, okurijo_bango) VALUES
  ('0', '0312345678', '01', '001', '2026/11/01 09:00:00', '2026/11/01 09:00:00', '400000000010');
INSERT INTO m_okurijo_waku_m (okurijo_syubetu, unchin_sks_code, unchin_sks_code_eda, syuka_kyoten, meisai_seq, okurijo_bango_f, okurijo_bango_t, okurijo_bango_suryo, used_flg) VALUES
  ('0', '0312345678', '01', '001', 1, '400000000010', '400000000990', 99, '0');
INSERT INTO m_okurijo_waku_sagawa_h (okurijo_syubetu, unchin_sks_code, syuka_kyoten, okurijo_bango) VALUES ('S', '0399999999', '001', '300000000011');
INSERT INTO m_okurijo_waku_sagawa_m (okurijo_syubetu, unchin_sks_code, syuka_kyoten, meisai_seq, okurijo_bango_f, okurijo_bango_t) VALUES ('S', '0399999999', '001', 1, '300000000011', '300000000999');
INSERT INTO m_okurijo_waku_seino_h (okurijo_syubetu, unchin_sks_code, syuka_kyoten, okurijo_bango) VALUES ('N', '0388888888', '001', '200000000012');
INSERT INTO m_okurijo_waku_seino_m (okurijo_syubetu, unchin_sks_code, syuka_kyoten, meisai_seq, okurijo_bango_f, okurijo_bango_t) VALUES ('N', '0388888888', '001', 1, '200000000012', '200000000998');
INSERT INTO m_torikomi_henkan (torikomi_ptn_xml_name, ss_col_index, seq, syori_kbn, ss_col_name, bef_value, aft_value) VALUES
  ('標準.xml', 3, 1, '1', '配達時間帯', '午前', '0812');
INSERT INTO l_syuka_siji_imp (ss_torikomi_rireki_seq, syuka_kyoten, torikomi_date, torikomi_time, torikomi_kaisu, trkm_seijo_kensu, trkm_kekoku_kensu, trkm_ijou_kensu) VALUES
  (1, '001', '2026/12/01', '10:00:00', 1, 3, 0, 0);
INSERT INTO l_okurijo_hako (okurijo_hako_seq, syuka_kyoten, okurijo_hako_date, okurijo_hako_time, torikomi_date, torikomi_kaisu, okurijo_syubetu, okurijo_hako_maisu, syuka_siji_kensu) VALUES
  (1, '001', '2026/12/01', '10:05:00', '2026/12/01', 1, '0', 3, 3),
  (2, '001', '2026/12/02', '11:00:00', '2026/12/02', 1, '0', 1, 1);
INSERT INTO l_okurijo_hako_m (okurijo_hako_seq, syuka_kyoten, unchin_sks_code, okurijo_syubetu, okurijo_bango_f, okurijo_bango_t) VALUES
  (1, '001', '0312345678', '0', '400000000010', '400000000030');
INSERT INTO l_syuka_yotei_strk (syuka_yotei_strk_seq, syuka_kyoten, syuka_yotei_strk_date, syuka_yotei_strk_time, syuka_yotei_strk_kensu, biko) VALUES
  (1, '001', '2026/12/01', '18:00:00', 3, '定時送信');
INSERT INTO t_okurijo_hako (torikomi_date, torikomi_kaisu, syuka_siji_bango, okurijo_hako_m, okurijo_bango, okurijo_hako_seq, okurijo_hako_kbn) VALUES
  ('2026/12/01', 1, 'S0001', 1, '400000000010', 1, '1');
INSERT INTO t_syuka_siji (torikomi_date, torikomi_kaisu, okurijo_syubetu, nohin_sitei_time_kbn, takuhai_denpyo_maisu, syuka_siji_muko_flag) VALUES
  ('2026/11/20', 1, '0', '01', 2, '0'),
  ('2026/12/01', 1, '0', '01', 3, '0'),
  ('2026/12/01', 1, '0', '14', 1, '0'),
  ('2026/12/02', 1, '0', '14', 5, '1');
INSERT INTO m_eigyosho (center_code, accept_date, center_name) VALUES ('0101', '20261201', '東京センター');

-- Sample rows for trying the program: a member valid today, its user, a tracking-number row
-- and the version rows 01/02.
INSERT INTO T070MemberDic (com_member_id, com_pc_id, apl_stt_ymd, apl_tmt_ymd, pc_discrm_cd, env_kbn)
    VALUES ('M0001', 'P01', '20000101', '99991231', 'PC01', '1');
INSERT INTO T070UsrLinMst (com_member_id, com_pc_id) VALUES ('M0001', 'P01');
INSERT INTO T070TsuisekiNo (tsuiseki_no_now, tsuisekinoto, conp_ymd) VALUES (1200, 5000, '20260101');
INSERT INTO T070VerInf (ver_sbt, download_ver, update_ver, before_check_date)
    VALUES ('01', '20261201120000', '20261201120000', '20261201120000');
INSERT INTO T070VerInf (ver_sbt, download_ver, update_ver, before_check_date)
    VALUES ('02', '20261202120000', '20261202120000', '20261202120000');

-- Tables that the backup / restore screen reads and writes.
CREATE TABLE T070MemberDic (
    com_member_id         VARCHAR(20) NOT NULL,
    com_pc_id             VARCHAR(20) NOT NULL,
    apl_stt_ymd           CHAR(8)     NOT NULL,
    apl_tmt_ymd           CHAR(8)     NOT NULL,
    pc_discrm_cd          VARCHAR(20),
    trd_stop_kbn          CHAR(1),
    platform_id           VARCHAR(10),
    db_sbt                CHAR(1),
    env_kbn               CHAR(1),
    acd_status_lbk_xst    CHAR(1),
    tel_dic_use_kbn       CHAR(1),
    mlt_add_mode_kbn      CHAR(1),
    cst_xst               CHAR(1),
    cst_biko              VARCHAR(200),
    toroku_ymd            CHAR(8),
    koshin_ymd            CHAR(8),
    koshin_login_group_id VARCHAR(20),
    koshin_login_user_id  VARCHAR(20),
    PRIMARY KEY (com_member_id, com_pc_id, apl_stt_ymd)
);

CREATE TABLE T070TsuisekiNo (
    tsuiseki_no_now       NUMERIC(12),
    tsuisekinoto          NUMERIC(12),
    conp_ymd              CHAR(8),
    koshin_login_group_id VARCHAR(20),
    koshin_login_user_id  VARCHAR(20)
);

CREATE TABLE T070VerInf (
    ver_sbt           CHAR(2) NOT NULL PRIMARY KEY,
    download_ver      CHAR(14),
    update_ver        CHAR(14),
    before_check_date CHAR(14)
);

CREATE TABLE T070MstBkupRestore (
    com_member_id      VARCHAR(20) NOT NULL,
    com_pc_id          VARCHAR(20) NOT NULL,
    startup_backup_kbn CHAR(1),
    exit_backup_kbn    CHAR(1),
    backup_path        VARCHAR(260),
    hoji_date          INTEGER,
    last_backup_ymd    VARCHAR(30),
    PRIMARY KEY (com_member_id, com_pc_id)
);

CREATE TABLE T070UsrLinMst (
    com_member_id VARCHAR(20) NOT NULL,
    com_pc_id     VARCHAR(20) NOT NULL,
    PRIMARY KEY (com_member_id, com_pc_id)
);

-- Tables the program reads and writes; column names are those of the record properties.

-- h-class: classes, pupils, their per-term/per-month records and attendance, and the class's
-- term periods and school calendar (ComClass.CL and its lists, ComTeacher.TCN).
CREATE TABLE M_CLASS (
    ClassId   varchar(10) PRIMARY KEY,
    Nendo     integer NOT NULL,
    TeacherId varchar(10) NOT NULL,
    Nen       integer NOT NULL,
    Kumi      varchar(10) NOT NULL
);
CREATE TABLE M_JIDO (
    JidoId  varchar(10) PRIMARY KEY,
    ClassId varchar(10) NOT NULL REFERENCES M_CLASS,
    MeiboNo integer NOT NULL,
    Name    varchar(40) NOT NULL,
    TenFlg  integer NOT NULL DEFAULT 0
);
CREATE TABLE D_JIDO_INFO (
    JidoId varchar(10) NOT NULL REFERENCES M_JIDO,
    Gaki   integer NOT NULL,
    Koudou1 varchar(4) NOT NULL DEFAULT '', Koudou2 varchar(4) NOT NULL DEFAULT '',
    Koudou3 varchar(4) NOT NULL DEFAULT '', Koudou4 varchar(4) NOT NULL DEFAULT '',
    Koudou5 varchar(4) NOT NULL DEFAULT '', Koudou6 varchar(4) NOT NULL DEFAULT '',
    Koudou7 varchar(4) NOT NULL DEFAULT '', Koudou8 varchar(4) NOT NULL DEFAULT '',
    Koudou9 varchar(4) NOT NULL DEFAULT '', Koudou10 varchar(4) NOT NULL DEFAULT '',
    Gkatsu varchar(20) NOT NULL DEFAULT '', Jkatsu varchar(20) NOT NULL DEFAULT '',
    Ckatsu varchar(20) NOT NULL DEFAULT '', Gyoji varchar(20) NOT NULL DEFAULT '',
    GkatsuM text NOT NULL DEFAULT '', JkatsuM text NOT NULL DEFAULT '',
    CkatsuM text NOT NULL DEFAULT '', GyojiM text NOT NULL DEFAULT '',
    Biko text NOT NULL DEFAULT '',
    Jnichi integer NOT NULL DEFAULT 0, Teishi integer NOT NULL DEFAULT 0, Kibiki integer NOT NULL DEFAULT 0,
    YouSyuseki integer NOT NULL DEFAULT 0, Byouki integer NOT NULL DEFAULT 0, Jiko integer NOT NULL DEFAULT 0,
    Syuseki integer NOT NULL DEFAULT 0, Chikoku integer NOT NULL DEFAULT 0, Soutai integer NOT NULL DEFAULT 0,
    PRIMARY KEY (JidoId, Gaki)
);
CREATE TABLE D_JIDO_INFO_M (
    JidoId varchar(10) NOT NULL REFERENCES M_JIDO,
    Month  integer NOT NULL,
    Biko   text NOT NULL DEFAULT '',
    Jnichi integer NOT NULL DEFAULT 0, Teishi integer NOT NULL DEFAULT 0, Kibiki integer NOT NULL DEFAULT 0,
    YouSyuseki integer NOT NULL DEFAULT 0, Byouki integer NOT NULL DEFAULT 0, Jiko integer NOT NULL DEFAULT 0,
    Syuseki integer NOT NULL DEFAULT 0, Chikoku integer NOT NULL DEFAULT 0, Soutai integer NOT NULL DEFAULT 0,
    PRIMARY KEY (JidoId, Month)
);
-- One pupil-day: the attendance-book code BoValue, the daily-screen marks (*Kigo) and the counts.
CREATE TABLE D_SYUSSEKI_D (
    JidoId varchar(10) NOT NULL REFERENCES M_JIDO,
    Gaki   integer NOT NULL,
    Month  integer NOT NULL,
    Day    integer NOT NULL,
    Jnichi integer NOT NULL DEFAULT 0, Teishi integer NOT NULL DEFAULT 0, Kibiki integer NOT NULL DEFAULT 0,
    YouSyuseki integer NOT NULL DEFAULT 0, Byouki integer NOT NULL DEFAULT 0, Jiko integer NOT NULL DEFAULT 0,
    Syuseki integer NOT NULL DEFAULT 0, Chikoku integer NOT NULL DEFAULT 0, Soutai integer NOT NULL DEFAULT 0,
    SyusekiKigo varchar(2) NOT NULL DEFAULT '', TeishiKigo varchar(2) NOT NULL DEFAULT '',
    KibikiKigo varchar(2) NOT NULL DEFAULT '', ByoukiKigo varchar(2) NOT NULL DEFAULT '',
    JikoKigo varchar(2) NOT NULL DEFAULT '', ChikokuKigo varchar(2) NOT NULL DEFAULT '',
    SoutaiKigo varchar(2) NOT NULL DEFAULT '',
    BoValue varchar(2) NOT NULL DEFAULT '',
    TenNyuSyu integer NOT NULL DEFAULT 0,
    PRIMARY KEY (JidoId, Gaki, Month, Day)
);
-- Monthly (D_SYUSSEKI_M) and term (D_SYUSSEKI_S) figures entered directly; -1 = not entered.
CREATE TABLE D_SYUSSEKI_M (
    JidoId varchar(10) NOT NULL REFERENCES M_JIDO,
    Gaki   integer NOT NULL,
    Month  integer NOT NULL,
    Jnichi integer NOT NULL, Teishi integer NOT NULL, Kibiki integer NOT NULL,
    YouSyuseki integer NOT NULL, Byouki integer NOT NULL, Jiko integer NOT NULL,
    Syuseki integer NOT NULL, Chikoku integer NOT NULL, Soutai integer NOT NULL,
    PRIMARY KEY (JidoId, Gaki, Month)
);
CREATE TABLE D_SYUSSEKI_S (
    JidoId varchar(10) NOT NULL REFERENCES M_JIDO,
    Gaki   integer NOT NULL,
    Jnichi integer NOT NULL, Teishi integer NOT NULL, Kibiki integer NOT NULL,
    YouSyuseki integer NOT NULL, Byouki integer NOT NULL, Jiko integer NOT NULL,
    Syuseki integer NOT NULL, Chikoku integer NOT NULL, Soutai integer NOT NULL,
    PRIMARY KEY (JidoId, Gaki)
);
-- 転入前・転出後 days set ahead of their daily rows.
CREATE TABLE D_SYUSSEKI_BO (
    JidoId    varchar(10) NOT NULL REFERENCES M_JIDO,
    Month     integer NOT NULL,
    Day       integer NOT NULL,
    TenNyuSyu integer NOT NULL DEFAULT 0,
    SansyoFlg integer NOT NULL DEFAULT 0,
    PRIMARY KEY (JidoId, Month, Day)
);
-- Term periods of a class (Gakisei 1: three terms) and its school calendar; dates yyyyMMdd.
CREATE TABLE M_TC_PERIOD (
    ClassId  varchar(10) PRIMARY KEY REFERENCES M_CLASS,
    Gakisei  integer NOT NULL,
    Period1F varchar(8) NOT NULL DEFAULT '', Period1T varchar(8) NOT NULL DEFAULT '',
    Period2F varchar(8) NOT NULL DEFAULT '', Period2T varchar(8) NOT NULL DEFAULT '',
    Period3F varchar(8) NOT NULL DEFAULT '', Period3T varchar(8) NOT NULL DEFAULT ''
);
CREATE TABLE M_TC_CALENDAR (
    ClassId     varchar(10) NOT NULL REFERENCES M_CLASS,
    Ymd         varchar(8) NOT NULL,
    KyujitsuFlg integer NOT NULL DEFAULT 0,
    PRIMARY KEY (ClassId, Ymd)
);

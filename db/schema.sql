-- Tables the program reads and writes; column names are those of the record properties.

-- h-lib: the teacher's settings (ComTeacher.TC), the term names (ComSys.SY) and the weekly-plan
-- reference codes (ComClass.LIST_JD_SYUUAN_JUNKYO).
CREATE TABLE M_TC_INFO (
    TeacherId   varchar(20) NOT NULL,
    Nendo       integer     NOT NULL,
    Gakisei     integer     NOT NULL DEFAULT 0,   -- 0 three terms, 1 前期/後期, 2 two terms
    StartMonth1 integer     NOT NULL DEFAULT 4,   -- calendar months
    EndMonth1   integer     NOT NULL DEFAULT 8,
    StartMonth2 integer     NOT NULL DEFAULT 9,
    EndMonth2   integer     NOT NULL DEFAULT 12,
    StartMonth3 integer,
    EndMonth3   integer,
    PRIMARY KEY (TeacherId, Nendo)
);

CREATE TABLE M_PRINT_DEFAULT (
    TeacherId varchar(20)  NOT NULL,
    Title     varchar(100) NOT NULL,
    S01 text, S02 text, S03 text, S04 text, S05 text, S06 text, S07 text, S08 text, S09 text,
    S10 text, S11 text, S12 text, S13 text, S14 text, S15 text, S16 text, S17 text,
    PRIMARY KEY (TeacherId, Title)
);

CREATE TABLE M_TC_KOMOKU (
    TeacherId varchar(20) NOT NULL,
    RenNo     integer     NOT NULL,
    Gkatsu    text,
    Jkatsu    text,
    Ckatsu    text,
    Gyoji     text,
    PRIMARY KEY (TeacherId, RenNo)
);

CREATE TABLE M_TC_CLASS (
    TeacherId varchar(20) NOT NULL,
    Nendo     integer     NOT NULL,
    ClassId   varchar(20) NOT NULL,
    PRIMARY KEY (TeacherId, Nendo, ClassId)
);

CREATE TABLE M_TC_FNC (
    TeacherId      varchar(20) NOT NULL,
    Nendo          integer     NOT NULL,
    Nen            integer     NOT NULL,
    SyuFontControl integer     NOT NULL DEFAULT 0,
    PRIMARY KEY (TeacherId, Nendo, Nen)
);

CREATE TABLE M_TC_SENKA (
    TeacherId varchar(20) NOT NULL,
    Nendo     integer     NOT NULL,
    Nen       integer     NOT NULL,
    SubjectCd integer     NOT NULL,
    PRIMARY KEY (TeacherId, Nendo, Nen, SubjectCd)
);

CREATE TABLE M_SY_GAKI (
    Gakisei     integer     NOT NULL,
    Gaki        integer     NOT NULL,             -- 1 to 3, 9 the year
    NmGaki      varchar(20) NOT NULL,
    NmGakiOmit1 varchar(10) NOT NULL,
    PRIMARY KEY (Gakisei, Gaki)
);

CREATE TABLE M_SYUUAN_JUNKYO (
    TeacherId  varchar(20),
    Nendo      integer,
    Nen        integer NOT NULL,
    SubjectCd  integer NOT NULL,
    JunkyoCd   varchar(20),
    ChiikiFlg  integer NOT NULL DEFAULT 0,
    TestNm     text,
    SyubetsuCd varchar(20) DEFAULT ''
);

CREATE TABLE M_SYUUAN_JUNKYO_ZENKO (LIKE M_SYUUAN_JUNKYO INCLUDING DEFAULTS);

CREATE TABLE M_NENKANSHIDOU_JUNKYO (LIKE M_SYUUAN_JUNKYO INCLUDING DEFAULTS);

-- h-class: classes, pupils, their per-term/per-month records and attendance, and the class's
-- term periods and school calendar (ComClass.CL and its lists, ComTeacher.TCN).
-- Month columns hold month values (April = 1, March = 12; ComShare.clsUtil.GetMonthVal).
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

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

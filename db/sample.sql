-- A small school to try every screen with.

-- h-lib: teacher T001 in school year 2026 (three terms), the term names, classes, activity
-- names, a function switch, the subjects taught and some weekly-plan reference codes.
INSERT INTO M_TC_INFO (TeacherId, Nendo, Gakisei, StartMonth1, EndMonth1, StartMonth2, EndMonth2, StartMonth3, EndMonth3)
VALUES ('T001', 2026, 0, 4, 8, 9, 12, 1, 3);

INSERT INTO M_SY_GAKI (Gakisei, Gaki, NmGaki, NmGakiOmit1) VALUES
    (0, 1, '1学期', '1'), (0, 2, '2学期', '2'), (0, 3, '3学期', '3'), (0, 9, '学年', '年'),
    (1, 1, '前期', '前'), (1, 2, '後期', '後'), (1, 9, '学年', '年'),
    (2, 1, '1学期', '1'), (2, 2, '2学期', '2'), (2, 9, '学年', '年');

INSERT INTO M_TC_CLASS (TeacherId, Nendo, ClassId) VALUES ('T001', 2026, 'C0101'), ('T001', 2026, 'C0201');

INSERT INTO M_TC_FNC (TeacherId, Nendo, Nen, SyuFontControl) VALUES ('T001', 2026, 1, 1);

INSERT INTO M_TC_KOMOKU (TeacherId, RenNo, Gkatsu, Jkatsu, Ckatsu, Gyoji) VALUES
    ('T001', 1, '学級委員', '運営委員会', '科学クラブ', '運動会'),
    ('T001', 2, '図書係', '図書委員会', 'スポーツクラブ', '学習発表会'),
    ('T001', 3, '生き物係', '放送委員会', '音楽クラブ', '遠足'),
    ('T001', 4, '保健係', '', '', '');

-- 国語 1, 算数 3, 生活 5, 総合的な学習の時間 12 (ComShare.CS.clsCst.教科コード)
INSERT INTO M_TC_SENKA (TeacherId, Nendo, Nen, SubjectCd) VALUES
    ('T001', 2026, 1, 1), ('T001', 2026, 1, 3), ('T001', 2026, 1, 5), ('T001', 2026, 5, 12);

INSERT INTO M_SYUUAN_JUNKYO (TeacherId, Nendo, Nen, SubjectCd, JunkyoCd, ChiikiFlg, SyubetsuCd) VALUES
    ('T001', 2026, 1, 1, 'K1', 0, '1'),
    ('T001', 2026, 1, 3, 'S1', 0, '1');
INSERT INTO M_SYUUAN_JUNKYO_ZENKO (Nendo, Nen, SubjectCd, JunkyoCd) VALUES
    (2026, 1, 1, 'K1'), (2026, 1, 3, 'S1'), (2026, 1, 5, 'L1'), (2026, 5, 12, 'G5');
INSERT INTO M_NENKANSHIDOU_JUNKYO (Nendo, Nen, SubjectCd, JunkyoCd) VALUES
    (2026, 1, 1, 'N1');

-- h-class: teacher T001's classes of school year 2026, C0101 (grade 1, 組 1) and C0201 (grade 2,
-- 組 1), ten pupils each. J010110 transferred into C0101 on 2026-05-11 (days before are
-- 転入前); J020110 left C0201 after 2026-04-24 (TenFlg 1, days after are 転出後). Three terms
-- (Apr-Jul, Sep-Dec, Jan-Mar), a calendar of weekends and holidays, April's attendance book, a
-- few remarks and ratings, and C0201's April and term-1 figures as entered by month and term.
-- Months are month values (April = 1, March = 12).
INSERT INTO M_CLASS (ClassId, Nendo, TeacherId, Nen, Kumi) VALUES
    ('C0101', 2026, 'T001', 1, '1'),
    ('C0201', 2026, 'T001', 2, '1');
INSERT INTO M_JIDO (JidoId, ClassId, MeiboNo, Name, TenFlg) VALUES
    ('J010101', 'C0101', 1, '青木　一郎', 0), ('J010102', 'C0101', 2, '石井　花子', 0),
    ('J010103', 'C0101', 3, '上田　健太', 0), ('J010104', 'C0101', 4, '遠藤　美咲', 0),
    ('J010105', 'C0101', 5, '岡田　翔', 0),   ('J010106', 'C0101', 6, '加藤　愛', 0),
    ('J010107', 'C0101', 7, '木村　大輝', 0), ('J010108', 'C0101', 8, '佐藤　結衣', 0),
    ('J010109', 'C0101', 9, '鈴木　蓮', 0),   ('J010110', 'C0101', 10, '田中　陽菜', 0),
    ('J020101', 'C0201', 1, '中村　悠真', 0), ('J020102', 'C0201', 2, '西田　葵', 0),
    ('J020103', 'C0201', 3, '野口　湊', 0),   ('J020104', 'C0201', 4, '橋本　凛', 0),
    ('J020105', 'C0201', 5, '藤井　陸', 0),   ('J020106', 'C0201', 6, '松本　芽依', 0),
    ('J020107', 'C0201', 7, '三浦　樹', 0),   ('J020108', 'C0201', 8, '森　さくら', 0),
    ('J020109', 'C0201', 9, '山本　颯', 0),   ('J020110', 'C0201', 10, '吉田　楓', 1);
INSERT INTO M_TC_PERIOD (ClassId, Gakisei, Period1F, Period1T, Period2F, Period2T, Period3F, Period3T)
SELECT ClassId, 1, '20260406', '20260720', '20260901', '20261225', '20270108', '20270325' FROM M_CLASS;
INSERT INTO M_TC_CALENDAR (ClassId, Ymd, KyujitsuFlg)
SELECT c.ClassId, to_char(d, 'YYYYMMDD'), 1
FROM M_CLASS c, generate_series(date '2026-04-01', date '2027-03-31', interval '1 day') d
WHERE extract(isodow FROM d) >= 6
   OR to_char(d, 'YYYYMMDD') IN ('20260429', '20260504', '20260505', '20260506', '20260720', '20260921',
      '20260922', '20260923', '20261012', '20261103', '20261123', '20270111', '20270211', '20270223', '20270322');
-- April's attendance book: a row per pupil and term day, 出席 unless marked below.
WITH marks (JidoId, Ymd, Bo) AS (VALUES
    ('J010102', '20260408', '4'), ('J010102', '20260409', '4'), ('J010102', '20260415', '6'),
    ('J010103', '20260410', '5'), ('J010103', '20260422', '2'), ('J010104', '20260417', '3'),
    ('J010104', '20260420', '9'), ('J010105', '20260424', '7'), ('J020102', '20260413', '4')),
days AS (
    SELECT j.JidoId, to_char(d, 'YYYYMMDD') AS Ymd, extract(day FROM d)::int AS Day,
           EXISTS (SELECT 1 FROM M_TC_CALENDAR k WHERE k.ClassId = j.ClassId AND k.Ymd = to_char(d, 'YYYYMMDD') AND k.KyujitsuFlg = 1) AS hol
    FROM M_JIDO j, generate_series(date '2026-04-06', date '2026-04-30', interval '1 day') d),
v AS (
    SELECT days.JidoId, days.Day,
           CASE WHEN hol THEN ''
                WHEN days.JidoId = 'J010110' OR (days.JidoId = 'J020110' AND days.Ymd >= '20260427') THEN '8'
                ELSE COALESCE(m.Bo, '1') END AS Bo
    FROM days LEFT JOIN marks m ON m.JidoId = days.JidoId AND m.Ymd = days.Ymd),
c AS (
    SELECT v.*, CASE WHEN Bo IN ('', '8') THEN 0 ELSE 1 END AS Jn,
           (Bo = '2')::int AS Te, (Bo = '3')::int AS Ki, (Bo = '4')::int AS By, (Bo = '5')::int AS Ji,
           (Bo IN ('6', '9'))::int AS Ch, (Bo IN ('7', '9'))::int AS So FROM v)
INSERT INTO D_SYUSSEKI_D (JidoId, Gaki, Month, Day, Jnichi, Teishi, Kibiki, YouSyuseki, Byouki, Jiko, Syuseki,
    Chikoku, Soutai, SyusekiKigo, TeishiKigo, KibikiKigo, ByoukiKigo, JikoKigo, ChikokuKigo, SoutaiKigo, BoValue, TenNyuSyu)
SELECT JidoId, 1, 1, Day, Jn, Te, Ki, Jn - Te - Ki, By, Ji, Jn - Te - Ki - By - Ji, Ch, So,
       CASE WHEN Bo IN ('1', '6', '7', '9') THEN '○' ELSE '' END,
       CASE WHEN Te = 1 THEN '○' ELSE '' END, CASE WHEN Ki = 1 THEN '○' ELSE '' END,
       CASE WHEN By = 1 THEN '○' ELSE '' END, CASE WHEN Ji = 1 THEN '○' ELSE '' END,
       CASE WHEN Ch = 1 THEN '○' ELSE '' END, CASE WHEN So = 1 THEN '○' ELSE '' END,
       Bo, (Bo = '8')::int
FROM c;
-- 転入前 days of May for J010110, and every later day of J020110, ahead of their daily rows.
INSERT INTO D_SYUSSEKI_BO (JidoId, Month, Day, TenNyuSyu, SansyoFlg)
SELECT 'J010110', 2, d, 1, 0 FROM generate_series(1, 10) d
UNION ALL
SELECT 'J020110', m, d, 1, 0 FROM generate_series(2, 12) m, generate_series(1, 31) d;
INSERT INTO D_JIDO_INFO (JidoId, Gaki, Koudou1, Koudou2, Koudou5, Gkatsu, GkatsuM, Biko) VALUES
    ('J010101', 1, '○', '○', '', '01', '係活動に熱心に取り組んだ。', '元気に登校している。'),
    ('J010102', 1, '', '○', '○', '02', '', '体調を崩しがち。');
INSERT INTO D_JIDO_INFO_M (JidoId, Month, Biko) VALUES
    ('J010102', 1, '8日・9日 発熱のため欠席'),
    ('J010104', 1, '17日 忌引');
INSERT INTO D_SYUSSEKI_M (JidoId, Gaki, Month, Jnichi, Teishi, Kibiki, YouSyuseki, Byouki, Jiko, Syuseki, Chikoku, Soutai)
SELECT JidoId, 1, 1, 18, 0, 0, 18, CASE WHEN MeiboNo = 2 THEN 1 ELSE 0 END, 0,
       CASE WHEN MeiboNo = 2 THEN 17 ELSE 18 END, 0, 0
FROM M_JIDO WHERE ClassId = 'C0201' AND TenFlg = 0;
INSERT INTO D_SYUSSEKI_S (JidoId, Gaki, Jnichi, Teishi, Kibiki, YouSyuseki, Byouki, Jiko, Syuseki, Chikoku, Soutai)
SELECT JidoId, 1, 70, 0, 1, 69, CASE WHEN MeiboNo = 2 THEN 2 ELSE 0 END, 0,
       CASE WHEN MeiboNo = 2 THEN 67 ELSE 69 END, 1, 0
FROM M_JIDO WHERE ClassId = 'C0201' AND TenFlg = 0;

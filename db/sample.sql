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

-- A small sample: two stores, one brand, one style in two colours and two sizes, a few weeks of
-- movements up to today, and stocktake differences.
INSERT INTO m_systm VALUES (1, 3, 31);
INSERT INTO m_tenpo VALUES (1, 1, '本店'), (1, 2, '駅前店');
INSERT INTO m_siire VALUES (1, 101, '東京衣料商事');
INSERT INTO m_maker VALUES (1, 10, 'サンプルブランド');
INSERT INTO m_bumon VALUES (1, 1, 'トップス');
INSERT INTO m_hinban VALUES (1, 10, 'ST-001', 'オックスフォードシャツ');
INSERT INTO m_sname VALUES (1, 999, 40, '商品店舗共通', 1), (1, 999, 49, 'カラー表示', 0), (1, 999, 50, 'サイズ表示', 0), (1, 999, 52, '専門店', 0),
 (1, 8, 1, 'ホワイト', 0), (1, 8, 2, 'ブラック', 0), (1, 6, 1, 'Ｓ', 0), (1, 6, 2, 'Ｍ', 0), (1, 3, 1, '春夏', 0), (1, 3, 2, '秋冬', 0);
INSERT INTO m_syohn VALUES
 (1, 0, 200000000011, 10, 'ST-001', 1, 1, 'WH', 'S', 'シャツ ホワイト Ｓ'),
 (1, 0, 200000000028, 10, 'ST-001', 1, 2, 'WH', 'M', 'シャツ ホワイト Ｍ'),
 (1, 0, 200000000035, 10, 'ST-001', 2, 1, 'BK', 'S', 'シャツ ブラック Ｓ'),
 (1, 0, 200000000042, 10, 'ST-001', 2, 2, 'BK', 'M', 'シャツ ブラック Ｍ');
INSERT INTO t_ido (kind, s_date, kubn, denp, tenpo, siire, aten, jan, maker, hinban, colono, sizeno, color, ssize, kosu, bumon)
SELECT m.kind, to_char(current_date - m.ago, 'YYYYMMDD')::int, m.kubn, m.denp, m.tenpo, m.siire, m.aten, s.cd, s.maker, s.hinban, s.colono, s.sizeno, s.color, s.ssize, m.kosu, 1
FROM (VALUES
 (36, 28, 1, 5001, 1, 101, 0, 200000000011, 10), (36, 28, 1, 5001, 1, 101, 0, 200000000028, 10),
 (36, 28, 1, 5001, 1, 101, 0, 200000000035, 8),  (36, 28, 1, 5001, 1, 101, 0, 200000000042, 8),
 (38, 21, 1, 7001, 1, 0, 2, 200000000011, -3),   (38, 21, 2, 7001, 2, 0, 1, 200000000011, 3),
 (34, 20, 1, 9001, 1, 0, 0, 200000000011, 2),    (34, 14, 1, 9002, 1, 0, 0, 200000000035, 1),
 (34, 13, 2, 9003, 1, 0, 0, 200000000035, -1),   (34, 10, 1, 9004, 2, 0, 0, 200000000011, 1),
 (36, 7, 2, 5002, 1, 101, 0, 200000000042, -2),  (36, 3, 1, 5003, 1, 101, 0, 200000000028, 5),
 (34, 2, 1, 9005, 1, 0, 0, 200000000028, 2),     (38, 1, 1, 7002, 1, 0, 2, 200000000028, -1),
 (38, 1, 2, 7002, 2, 0, 1, 200000000028, 1),     (34, 0, 1, 9006, 1, 0, 0, 200000000011, 1),
 (36, 0, 1, 5004, 1, 101, 0, 200000000035, 4)
) AS m(kind, ago, kubn, denp, tenpo, siire, aten, jan, kosu)
JOIN m_syohn s ON s.kaisya = 1 AND s.tenpo = 0 AND s.cd = m.jan;
INSERT INTO t_tana (s_date, tenpo, jan, maker, hinban, colono, sizeno, book, counted, bumon)
SELECT to_char(current_date - t.ago, 'YYYYMMDD')::int, t.tenpo, s.cd, s.maker, s.hinban, s.colono, s.sizeno, t.book, t.counted, 1
FROM (VALUES (15, 1, 200000000011, 5, 4), (0, 1, 200000000042, 6, 5)) AS t(ago, tenpo, jan, book, counted)
JOIN m_syohn s ON s.kaisya = 1 AND s.tenpo = 0 AND s.cd = t.jan;

-- Stand-in for the suite's Oracle database: the tables MT5032 reads, in PostgreSQL.
-- Slip quantities carry their sign: a return, a transfer out or a sales return is negative.
DROP TABLE IF EXISTS msg, tenpo, siire, bumon, maker, hinban, sname, kmf, systm, syohn,
  siire_den, idou_den, uri_den, tana_sabun CASCADE;
CREATE TABLE msg (no integer PRIMARY KEY, msg text NOT NULL);
CREATE TABLE tenpo (kaisya integer, cd integer, nm text NOT NULL, PRIMARY KEY (kaisya, cd));
CREATE TABLE siire (kaisya integer, cd integer, nm text NOT NULL, PRIMARY KEY (kaisya, cd));
CREATE TABLE bumon (kaisya integer, cd integer, nm text NOT NULL, PRIMARY KEY (kaisya, cd));
CREATE TABLE maker (kaisya integer, cd bigint, nm text NOT NULL, PRIMARY KEY (kaisya, cd));
CREATE TABLE hinban (kaisya integer, maker bigint, hinban text, nm text NOT NULL, PRIMARY KEY (kaisya, maker, hinban));
-- その他名: main 8 colours, 6 sizes, 999 switches (value1)
CREATE TABLE sname (kaisya integer, main integer, sub bigint, nm text NOT NULL DEFAULT '', value1 numeric NOT NULL DEFAULT 0,
  PRIMARY KEY (kaisya, main, sub));
CREATE TABLE kmf (kaisya integer, cd bigint, nm text NOT NULL, PRIMARY KEY (kaisya, cd));
CREATE TABLE systm (kaisya integer PRIMARY KEY, hajime integer NOT NULL, sime integer NOT NULL);
-- Products: tenpo 0 is the company record, another store may hold its own.
CREATE TABLE syohn (kaisya integer, tenpo integer, cd bigint, nm text NOT NULL, bumon integer NOT NULL DEFAULT 0,
  maker bigint NOT NULL DEFAULT 0, hinban text NOT NULL DEFAULT '', colono integer NOT NULL DEFAULT 0,
  sizeno integer NOT NULL DEFAULT 0, dkin numeric NOT NULL DEFAULT 0, ukin numeric NOT NULL DEFAULT 0,
  PRIMARY KEY (kaisya, tenpo, cd));
-- kubn 1 仕入, 2 返品
CREATE TABLE siire_den (tenpo integer, s_date integer, kubn integer, denp integer, jan bigint, kosu numeric,
  siire integer, ddate integer);
-- kubn 1 移動出, 2 移動入; aten: the other store
CREATE TABLE idou_den (tenpo integer, s_date integer, kubn integer, denp integer, jan bigint, kosu numeric, aten integer);
-- kubn 1 売上, 2 返品
CREATE TABLE uri_den (tenpo integer, s_date integer, kubn integer, denp integer, jan bigint, kosu numeric, kyaku bigint);
CREATE TABLE tana_sabun (tenpo integer, t_date integer, jan bigint, kosu numeric);

INSERT INTO msg VALUES
 (3, '処理を中止しました。'),
 (15, '該当するデータがありません。'),
 (17, '入力内容に誤りがあります。確認してください。'),
 (20, 'ファイルの書き出しに失敗しました。'),
 (21, 'ファイルの書き出しを取り消しました。'),
 (23, 'ファイル名の拡張子が正しくありません。'),
 (24, '印刷中です。しばらくお待ちください。'),
 (25, '印刷が終了しました。'),
 (28, 'ＰＤＦファイルを書き出します。'),
 (29, 'ＰＤＦファイルの書き出しが終了しました。'),
 (37, 'データを集計中です。しばらくお待ちください。'),
 (80, 'を入力してください。'),
 (90, '画面定義ファイルが読めません。'),
 (110, '商品コード');

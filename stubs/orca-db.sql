-- Stand-in for the ORCA database: only the columns that the program's SQL names.
-- Flags are one character (a blank flag is ' '), dates yyyymmdd; 99999999 is "no date".
CREATE TABLE tbl_ptnum (ptid numeric PRIMARY KEY, ptnum char(20));
CREATE TABLE tbl_ptinf (ptid numeric PRIMARY KEY, name varchar(100), kananame varchar(100), sex char(1));
CREATE TABLE tbl_ptbyomei (ptid numeric, byomei varchar(200), sryymd char(8), utagaiflg char(1),
  syubyoflg char(1), nyugaikbn char(1), rezemm numeric, tenkikbn char(1), tenkiymd char(8), dltflg char(1));
CREATE TABLE tbl_byomei (byomeicd char(7) PRIMARY KEY, byomei varchar(200), byomeikana varchar(200), haisiymd char(8));

INSERT INTO tbl_ptnum VALUES (1, '00001'), (2, '00002'), (3, '00003'), (4, '00004');
INSERT INTO tbl_ptinf VALUES
  (1, '山田　太郎', 'ヤマダ　タロウ', '1'),
  (2, '佐藤　花子', 'サトウ　ハナコ', '2'),
  (3, '鈴木　一郎', 'スズキ　イチロウ', '1'),
  (4, '田中　良子', 'タナカ　ヨシコ', '2');

-- sex 1 men, 2 women; utagaiflg 1 疑い, 2 急性; nyugaikbn 1 入院, 2 外来
INSERT INTO tbl_ptbyomei VALUES
  (1, '高血圧症',         '20250110', ' ', '1', '2', 0, ' ', '', ' '),
  (1, '急性上気道炎',     '20250215', '2', ' ', '2', 0, ' ', '', ' '),
  (1, '胃潰瘍',           '20250315', '1', ' ', '2', 3, ' ', '', ' '),
  (2, '急性胃腸炎',       '20250220', '2', ' ', '1', 0, ' ', '', ' '),
  (2, '気管支喘息',       '20250301', ' ', '1', '2', 3, ' ', '', ' '),
  (3, '肺炎',             '20250305', '1', ' ', '1', 0, ' ', '', ' '),
  (3, '高血圧症',         '20250120', ' ', ' ', '2', 0, '1', '20250401', ' '),
  (3, '糖尿病',           '20250125', ' ', '1', '2', 0, ' ', '', '1'),
  (4, '急性気管支炎',     '20250410', '2', ' ', '2', 0, ' ', '', ' '),
  (4, '腰痛症',           '20250412', ' ', ' ', '2', 6, ' ', '', ' ');

-- ZZZ0000-ZZZ7999 prefixes, codes not starting with Z disease names, ZZZ8000-ZZZ9999 suffixes
INSERT INTO tbl_byomei VALUES
  ('ZZZ0001', '左',       'ヒダリ',       '99999999'),
  ('ZZZ0002', '右',       'ミギ',         '99999999'),
  ('ZZZ0003', '急性',     'キュウセイ',   '99999999'),
  ('ZZZ0004', '慢性',     'マンセイ',     '99999999'),
  ('4011001', '高血圧症', 'コウケツアツショウ', '99999999'),
  ('5319009', '胃潰瘍',   'イカイヨウ',   '99999999'),
  ('4659007', '上気道炎', 'ジョウキドウエン', '99999999'),
  ('4660001', '気管支炎', 'キカンシエン', '99999999'),
  ('4660002', '旧気管支炎', 'キュウキカンシエン', '20200331'),
  ('ZZZ8002', 'の疑い',   'ノウタガイ',   '99999999'),
  ('ZZZ8003', '術後',     'ジュツゴ',     '99999999');

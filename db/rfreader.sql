-- rfreader: local database of the token-accounting program (ODBC DSN "rfreader").
--
-- Built from the DDL held in the program itself:
--   src/building.vb  Button3 (coinin, coinout, transfercoin, userid, coinsave),
--                    Button1 (machcurr, system, atmcash, money; bi1range, bd1m1..bd1m12),
--                    Button2 (machcurr, atmno; machid/machfl/machser/unpri on the coin tables),
--                    Button6 (system gcoinqty/gcoinbox/coinqty/coinbox/unpri/brano,
--                             transfercoin bnewout..closs),
--                    Button5 (meterlist, pcbno, setdata, pcbcounter, machtopic, machine)
--   src/tnmenu.vb    Load (system lang/tnbcomport/usetime/transtime/timehl/machfl/misip/misid/mispw;
--                    money cash/posno/coinno/editok/ban; coinin cash/editok; coinout editok;
--                    machcurr editdate; dailytransfer, checkbill and their vdate indexes).
-- Where two buttons define a table differently the fuller shape is used. Columns are in the
-- order the buttons and tnmenu Load would leave them (Button3, 1, 2, 6, 5, then tnmenu).
-- Types, defaults and index names are the code's own; columns that have a default in the
-- code's DDL are also NOT NULL, because the program reads them straight into strings/numbers.
-- tnmenu Load tests each column it adds by name (explain ... / field = 'lang', 'tnbcomport',
-- 'usetime', 'transtime' (adds timehl with it), 'machfl', 'misip' (adds misid, mispw with it),
-- 'cash', 'posno', 'coinno', 'editok', 'ban', 'editdate'), the dailytransfer/checkbill
-- tables with CREATE TABLE IF NOT EXISTS and their index by key_name 'vdate', and the atmno
-- codes C, F, 05, 06, 07, A, E by row; everything here is already present, so it skips
-- those steps except inserting the atmno rows C, D, F, A, B, E, which it adds itself.
-- `system` is accepted unquoted by MariaDB 10.11 (the program writes `select * from system`);
-- it is backquoted here only for clarity.

SET NAMES utf8;

CREATE DATABASE IF NOT EXISTS rfreader DEFAULT CHARACTER SET utf8;
USE rfreader;

-- building.vb Button3; bi1range from Button1/2; cash, editok from tnmenu Load.
CREATE TABLE IF NOT EXISTS coinin (
  dataser int NOT NULL AUTO_INCREMENT,
  kindcoin char(1) NOT NULL DEFAULT '',
  kindno char(1) NOT NULL DEFAULT '1',
  vdate char(10) NOT NULL DEFAULT '',
  vtime char(19) NOT NULL DEFAULT '2012-07-01 11:11:11',
  overtime char(19) NOT NULL DEFAULT '',
  machno char(6) NOT NULL DEFAULT '',
  machine char(50) NOT NULL DEFAULT '',
  userid char(50) NOT NULL DEFAULT '',
  booth char(8) NOT NULL DEFAULT '',
  coinqty int(8) NOT NULL DEFAULT '0',
  coinbox int(8) NOT NULL DEFAULT '0',
  machid char(11) NOT NULL DEFAULT '',
  machfl char(3) NOT NULL DEFAULT 'A',
  machser char(3) NOT NULL DEFAULT '',
  unpri double(5,2) NOT NULL DEFAULT '5.0',
  bi1range char(4) NOT NULL DEFAULT '',
  cash int(1) NOT NULL DEFAULT '0',
  editok int(1) NOT NULL DEFAULT '0',
  PRIMARY KEY (dataser),
  KEY vdate (kindno,kindcoin,vdate)
) ENGINE=MyISAM DEFAULT CHARSET=utf8;

-- building.vb Button3; bi1range from Button1/2; editok from tnmenu Load.
CREATE TABLE IF NOT EXISTS coinout (
  dataser int NOT NULL AUTO_INCREMENT,
  kindcoin char(1) NOT NULL DEFAULT '',
  kindno char(1) NOT NULL DEFAULT '1',
  vdate char(10) NOT NULL DEFAULT '',
  vtime char(19) NOT NULL DEFAULT '2012-07-01 11:11:11',
  overtime char(19) NOT NULL DEFAULT '',
  machno char(6) NOT NULL DEFAULT '',
  machine char(50) NOT NULL DEFAULT '',
  userid char(50) NOT NULL DEFAULT '',
  booth char(8) NOT NULL DEFAULT '',
  coinqty int(8) NOT NULL DEFAULT '0',
  coinbox int(8) NOT NULL DEFAULT '0',
  machid char(11) NOT NULL DEFAULT '',
  machfl char(3) NOT NULL DEFAULT 'A',
  machser char(3) NOT NULL DEFAULT '',
  unpri double(5,2) NOT NULL DEFAULT '5.0',
  bi1range char(4) NOT NULL DEFAULT '',
  editok int(1) NOT NULL DEFAULT '0',
  PRIMARY KEY (dataser),
  KEY vdate (kindno,kindcoin,vdate)
) ENGINE=MyISAM DEFAULT CHARSET=utf8;

-- building.vb Button3 (already holds the columns Button6 adds).
CREATE TABLE IF NOT EXISTS transfercoin (
  dataser int NOT NULL AUTO_INCREMENT,
  kindcoin char(1) NOT NULL DEFAULT '',
  vdate char(10) NOT NULL DEFAULT '',
  overtime char(19) NOT NULL DEFAULT '',
  bcoinin int(8) NOT NULL DEFAULT '0',
  ccoinin int(8) NOT NULL DEFAULT '0',
  bboothin int(8) NOT NULL DEFAULT '0',
  cboothin int(8) NOT NULL DEFAULT '0',
  batmin int(8) NOT NULL DEFAULT '0',
  catmin int(8) NOT NULL DEFAULT '0',
  bmachin int(8) NOT NULL DEFAULT '0',
  cmachin int(8) NOT NULL DEFAULT '0',
  bboothout int(8) NOT NULL DEFAULT '0',
  cboothout int(8) NOT NULL DEFAULT '0',
  batmout int(8) NOT NULL DEFAULT '0',
  catmout int(8) NOT NULL DEFAULT '0',
  bmachout int(8) NOT NULL DEFAULT '0',
  cmachout int(8) NOT NULL DEFAULT '0',
  btrueout int(8) NOT NULL DEFAULT '0',
  ctrueout int(8) NOT NULL DEFAULT '0',
  bnewout int(8) NOT NULL DEFAULT '0',
  cnewout int(8) NOT NULL DEFAULT '0',
  bnewin int(8) NOT NULL DEFAULT '0',
  cnewin int(8) NOT NULL DEFAULT '0',
  bfreeout int(8) NOT NULL DEFAULT '0',
  cfreeout int(8) NOT NULL DEFAULT '0',
  bloss int(8) NOT NULL DEFAULT '0',
  closs int(8) NOT NULL DEFAULT '0',
  btotal int(8) NOT NULL DEFAULT '0',
  ctotal int(8) NOT NULL DEFAULT '0',
  userid char(50) NOT NULL DEFAULT '',
  PRIMARY KEY (dataser),
  KEY vdate (kindcoin,vdate,overtime)
) ENGINE=MyISAM DEFAULT CHARSET=utf8;

-- tnmenu.vb Load.
CREATE TABLE IF NOT EXISTS dailytransfer (
  dataser int NOT NULL AUTO_INCREMENT,
  kindcoin char(1) NOT NULL DEFAULT '',
  vdate char(10) NOT NULL DEFAULT '',
  overtime char(19) NOT NULL DEFAULT '',
  bcoinin int(8) NOT NULL DEFAULT '0',
  ccoinin int(8) NOT NULL DEFAULT '0',
  bboothin int(8) NOT NULL DEFAULT '0',
  cboothin int(8) NOT NULL DEFAULT '0',
  batmin int(8) NOT NULL DEFAULT '0',
  catmin int(8) NOT NULL DEFAULT '0',
  bmachin int(8) NOT NULL DEFAULT '0',
  cmachin int(8) NOT NULL DEFAULT '0',
  bboothout int(8) NOT NULL DEFAULT '0',
  cboothout int(8) NOT NULL DEFAULT '0',
  batmout int(8) NOT NULL DEFAULT '0',
  catmout int(8) NOT NULL DEFAULT '0',
  bmachout int(8) NOT NULL DEFAULT '0',
  cmachout int(8) NOT NULL DEFAULT '0',
  btrueout int(8) NOT NULL DEFAULT '0',
  ctrueout int(8) NOT NULL DEFAULT '0',
  bnewout int(8) NOT NULL DEFAULT '0',
  cnewout int(8) NOT NULL DEFAULT '0',
  bnewin int(8) NOT NULL DEFAULT '0',
  cnewin int(8) NOT NULL DEFAULT '0',
  bfreeout int(8) NOT NULL DEFAULT '0',
  cfreeout int(8) NOT NULL DEFAULT '0',
  bloss int(8) NOT NULL DEFAULT '0',
  closs int(8) NOT NULL DEFAULT '0',
  btotal int(8) NOT NULL DEFAULT '0',
  ctotal int(8) NOT NULL DEFAULT '0',
  userid char(50) NOT NULL DEFAULT '',
  PRIMARY KEY (dataser),
  KEY vdate (kindcoin,vdate,overtime)
) ENGINE=MyISAM DEFAULT CHARSET=utf8;

-- tnmenu.vb Load.
CREATE TABLE IF NOT EXISTS checkbill (
  dataser int NOT NULL AUTO_INCREMENT,
  kindcoin char(1) NOT NULL DEFAULT '',
  vdate char(10) NOT NULL DEFAULT '',
  overtime char(19) NOT NULL DEFAULT '',
  bcoinin int(8) NOT NULL DEFAULT '0',
  ccoinin int(8) NOT NULL DEFAULT '0',
  bboothin int(8) NOT NULL DEFAULT '0',
  cboothin int(8) NOT NULL DEFAULT '0',
  batmin int(8) NOT NULL DEFAULT '0',
  catmin int(8) NOT NULL DEFAULT '0',
  bmachin int(8) NOT NULL DEFAULT '0',
  cmachin int(8) NOT NULL DEFAULT '0',
  bboothout int(8) NOT NULL DEFAULT '0',
  cboothout int(8) NOT NULL DEFAULT '0',
  batmout int(8) NOT NULL DEFAULT '0',
  catmout int(8) NOT NULL DEFAULT '0',
  bmachout int(8) NOT NULL DEFAULT '0',
  cmachout int(8) NOT NULL DEFAULT '0',
  btrueout int(8) NOT NULL DEFAULT '0',
  ctrueout int(8) NOT NULL DEFAULT '0',
  bnewout int(8) NOT NULL DEFAULT '0',
  cnewout int(8) NOT NULL DEFAULT '0',
  bnewin int(8) NOT NULL DEFAULT '0',
  cnewin int(8) NOT NULL DEFAULT '0',
  bfreeout int(8) NOT NULL DEFAULT '0',
  cfreeout int(8) NOT NULL DEFAULT '0',
  bloss int(8) NOT NULL DEFAULT '0',
  closs int(8) NOT NULL DEFAULT '0',
  btotal int(8) NOT NULL DEFAULT '0',
  ctotal int(8) NOT NULL DEFAULT '0',
  userid char(50) NOT NULL DEFAULT '',
  PRIMARY KEY (dataser),
  KEY vdate (kindcoin,vdate,overtime)
) ENGINE=MyISAM DEFAULT CHARSET=utf8;

-- building.vb Button3.
CREATE TABLE IF NOT EXISTS userid (
  dataser int(11) NOT NULL AUTO_INCREMENT,
  name char(50) NOT NULL DEFAULT '',
  userid char(50) NOT NULL DEFAULT '',
  code char(20) NOT NULL DEFAULT '',
  date date NOT NULL DEFAULT '2004-06-01',
  opertor char(20) NOT NULL DEFAULT 'USER',
  qty int(4) NOT NULL DEFAULT '0',
  bonus int(6) NOT NULL DEFAULT '0',
  lv01 int(1) NOT NULL DEFAULT '1',
  lv02 int(1) NOT NULL DEFAULT '1',
  lv03 int(1) NOT NULL DEFAULT '1',
  lv04 int(1) NOT NULL DEFAULT '1',
  lv05 int(1) NOT NULL DEFAULT '1',
  lv06 int(1) NOT NULL DEFAULT '1',
  lv07 int(1) NOT NULL DEFAULT '1',
  lv08 int(1) NOT NULL DEFAULT '1',
  lv09 int(1) NOT NULL DEFAULT '1',
  lv10 int(1) NOT NULL DEFAULT '1',
  lv11 int(1) NOT NULL DEFAULT '1',
  lv12 int(1) NOT NULL DEFAULT '1',
  lv13 int(1) NOT NULL DEFAULT '1',
  lv14 int(1) NOT NULL DEFAULT '1',
  lv15 int(1) NOT NULL DEFAULT '1',
  lv16 int(1) NOT NULL DEFAULT '1',
  lv17 int(1) NOT NULL DEFAULT '1',
  lv18 int(1) NOT NULL DEFAULT '1',
  lv19 int(1) NOT NULL DEFAULT '1',
  lv20 int(1) NOT NULL DEFAULT '1',
  lv21 int(1) NOT NULL DEFAULT '1',
  PRIMARY KEY (dataser),
  KEY id (userid)
) ENGINE=MyISAM DEFAULT CHARSET=utf8;

-- building.vb Button3.
CREATE TABLE IF NOT EXISTS coinsave (
  dataser int NOT NULL AUTO_INCREMENT,
  kindcoin char(1) NOT NULL DEFAULT '',
  tdate char(6) NOT NULL DEFAULT '',
  userid char(50) NOT NULL DEFAULT '',
  coinqty int(8) NOT NULL DEFAULT '0',
  coinbox int(8) NOT NULL DEFAULT '0',
  ban char(1) NOT NULL DEFAULT '',
  atmturnover int(8) NOT NULL DEFAULT '0',
  rqty int(8) NOT NULL DEFAULT '0',
  PRIMARY KEY (dataser),
  KEY vdate (kindcoin,tdate)
) ENGINE=MyISAM DEFAULT CHARSET=utf8;

-- building.vb Button1/Button2; bd1m1..bd1m12 from Button1/2; editdate from tnmenu Load.
CREATE TABLE IF NOT EXISTS machcurr (
  dataser int NOT NULL AUTO_INCREMENT,
  machno char(6) NOT NULL DEFAULT '',
  machine char(50) NOT NULL DEFAULT '',
  qty int(8) NOT NULL DEFAULT '0',
  machid char(11) NOT NULL DEFAULT '',
  machfl char(3) NOT NULL DEFAULT 'A',
  machser char(3) NOT NULL DEFAULT '',
  unpri double(5,2) NOT NULL DEFAULT '5.0',
  bd1m1 char(4) NOT NULL DEFAULT '',
  bd1m2 char(4) NOT NULL DEFAULT '',
  bd1m3 char(4) NOT NULL DEFAULT '',
  bd1m4 char(4) NOT NULL DEFAULT '',
  bd1m5 char(4) NOT NULL DEFAULT '',
  bd1m6 char(4) NOT NULL DEFAULT '',
  bd1m7 char(4) NOT NULL DEFAULT '',
  bd1m8 char(4) NOT NULL DEFAULT '',
  bd1m9 char(4) NOT NULL DEFAULT '',
  bd1m10 char(4) NOT NULL DEFAULT '',
  bd1m11 char(4) NOT NULL DEFAULT '',
  bd1m12 char(4) NOT NULL DEFAULT '',
  editdate char(10) NOT NULL DEFAULT '',
  PRIMARY KEY (dataser),
  KEY machid (machid),
  KEY machno (machno,machser)
) ENGINE=MyISAM DEFAULT CHARSET=utf8;

-- building.vb Button1 (+ Button6 columns); lang..mispw from tnmenu Load. tnmenu gives usetime
-- the date of the run that adds it; a fixed date stands in for it here.
CREATE TABLE IF NOT EXISTS `system` (
  dataser int NOT NULL AUTO_INCREMENT,
  tncomport int(3) NOT NULL DEFAULT '1',
  polltime int(3) NOT NULL DEFAULT '1',
  comport int(3) NOT NULL DEFAULT '2',
  ticksave int(4) NOT NULL DEFAULT '2000',
  brano char(5) NOT NULL DEFAULT '',
  gcoinqty int(8) NOT NULL DEFAULT '0',
  gcoinbox int(8) NOT NULL DEFAULT '0',
  coinqty int(8) NOT NULL DEFAULT '0',
  coinbox int(8) NOT NULL DEFAULT '0',
  unpri double(10,3) NOT NULL DEFAULT '5',
  lang char(1) NOT NULL DEFAULT 'T',
  tnbcomport int(3) NOT NULL DEFAULT '0',
  usetime date NOT NULL DEFAULT '2024-01-01',
  transtime char(5) NOT NULL DEFAULT '10:00',
  timehl int(1) NOT NULL DEFAULT '0',
  machfl char(3) NOT NULL DEFAULT 'A',
  misip char(60) NOT NULL DEFAULT '192.168.0.103',
  misid char(20) NOT NULL DEFAULT 'intramgr',
  mispw char(20) NOT NULL DEFAULT 'YOUR_PASSWORD',
  PRIMARY KEY (dataser)
) ENGINE=MyISAM DEFAULT CHARSET=utf8;

-- building.vb Button1 (Button6 creates it without machid/machfl/machser; Button2 adds them).
CREATE TABLE IF NOT EXISTS atmcash (
  dataser int NOT NULL AUTO_INCREMENT,
  vdate char(10) NOT NULL DEFAULT '',
  vtime char(19) NOT NULL DEFAULT '2012-07-01 11:11:11',
  overtime char(19) NOT NULL DEFAULT '',
  machno char(6) NOT NULL DEFAULT '',
  machine char(50) NOT NULL DEFAULT '',
  money int(8) NOT NULL DEFAULT '0',
  userid char(50) NOT NULL DEFAULT '',
  machid char(11) NOT NULL DEFAULT '',
  machfl char(3) NOT NULL DEFAULT 'A',
  machser char(3) NOT NULL DEFAULT '',
  PRIMARY KEY (dataser),
  KEY vdate (vdate)
) ENGINE=MyISAM DEFAULT CHARSET=utf8;

-- building.vb Button1; bi1range from Button1/2; cash, posno, coinno, editok, ban from tnmenu Load.
CREATE TABLE IF NOT EXISTS money (
  dataser int NOT NULL AUTO_INCREMENT,
  kindcoin char(1) NOT NULL DEFAULT '',
  vdate char(10) NOT NULL DEFAULT '',
  vtime char(19) NOT NULL DEFAULT '2012-07-01 11:11:11',
  overtime char(19) NOT NULL DEFAULT '',
  machno char(6) NOT NULL DEFAULT '',
  machine char(50) NOT NULL DEFAULT '',
  begmeter int(8) NOT NULL DEFAULT '0',
  endmeter int(8) NOT NULL DEFAULT '0',
  coinqty int(8) NOT NULL DEFAULT '0',
  userid char(50) NOT NULL DEFAULT '',
  machid char(11) NOT NULL DEFAULT '',
  machfl char(3) NOT NULL DEFAULT 'A',
  machser char(3) NOT NULL DEFAULT '',
  unpri double(5,2) NOT NULL DEFAULT '5.0',
  bi1range char(4) NOT NULL DEFAULT '',
  cash int(1) NOT NULL DEFAULT '0',
  posno char(5) NOT NULL DEFAULT '01',
  coinno char(1) NOT NULL DEFAULT '',
  editok int(1) NOT NULL DEFAULT '0',
  ban int(1) NOT NULL DEFAULT '0',
  PRIMARY KEY (dataser),
  KEY vdate (kindcoin,vdate)
) ENGINE=MyISAM DEFAULT CHARSET=utf8;

-- building.vb Button2.
CREATE TABLE IF NOT EXISTS atmno (
  dataser int NOT NULL AUTO_INCREMENT,
  atmno char(6) NOT NULL DEFAULT '',
  atmname char(50) NOT NULL DEFAULT '',
  PRIMARY KEY (dataser)
) ENGINE=MyISAM DEFAULT CHARSET=utf8;

-- building.vb Button5.
CREATE TABLE IF NOT EXISTS meterlist (
  dataser int NOT NULL AUTO_INCREMENT,
  brano char(6) NOT NULL DEFAULT '',
  vdate char(10) NOT NULL DEFAULT '',
  vtime char(19) NOT NULL DEFAULT '',
  overtime char(19) NOT NULL DEFAULT '',
  machno char(10) NOT NULL DEFAULT '',
  machine char(50) NOT NULL DEFAULT '',
  machser char(6) NOT NULL DEFAULT '',
  line1 int(8) NOT NULL DEFAULT '0',
  line2 int(8) NOT NULL DEFAULT '0',
  line3 int(8) NOT NULL DEFAULT '0',
  line4 int(8) NOT NULL DEFAULT '0',
  line5 int(8) NOT NULL DEFAULT '0',
  line6 int(8) NOT NULL DEFAULT '0',
  PRIMARY KEY (dataser),
  KEY vtime (vtime,machno,machser)
) ENGINE=MyISAM DEFAULT CHARSET=utf8;

-- building.vb Button5.
CREATE TABLE IF NOT EXISTS pcbno (
  dataser int NOT NULL AUTO_INCREMENT,
  hubno char(2) NOT NULL DEFAULT '1',
  pcbno char(5) NOT NULL DEFAULT '1',
  prevtime char(19) NOT NULL DEFAULT '',
  vtime char(19) NOT NULL DEFAULT '',
  useok int(1) NOT NULL DEFAULT '0',
  curstock int(8) NOT NULL DEFAULT '0',
  addstock int(8) NOT NULL DEFAULT '0',
  counter1 int(8) NOT NULL DEFAULT '0',
  counter2 int(8) NOT NULL DEFAULT '0',
  counter3 int(8) NOT NULL DEFAULT '0',
  counter4 int(8) NOT NULL DEFAULT '0',
  counter5 int(8) NOT NULL DEFAULT '0',
  precounter1 int(8) NOT NULL DEFAULT '0',
  precounter2 int(8) NOT NULL DEFAULT '0',
  precounter3 int(8) NOT NULL DEFAULT '0',
  precounter4 int(8) NOT NULL DEFAULT '0',
  precounter5 int(8) NOT NULL DEFAULT '0',
  PRIMARY KEY (dataser),
  KEY pcbno (pcbno)
) ENGINE=MyISAM DEFAULT CHARSET=utf8;

-- building.vb Button5.
CREATE TABLE IF NOT EXISTS setdata (
  dataser int NOT NULL AUTO_INCREMENT,
  brano char(6) NOT NULL DEFAULT '328',
  comport int(2) NOT NULL DEFAULT '4',
  polltime int(3) NOT NULL DEFAULT '1',
  ticksave int(8) NOT NULL DEFAULT '1000',
  PRIMARY KEY (dataser)
) ENGINE=MyISAM DEFAULT CHARSET=utf8;

-- building.vb Button5.
CREATE TABLE IF NOT EXISTS pcbcounter (
  dataser int NOT NULL AUTO_INCREMENT,
  hubno char(2) NOT NULL DEFAULT '1',
  pcbno char(5) NOT NULL DEFAULT '1',
  prevtime char(19) NOT NULL DEFAULT '',
  vtime char(19) NOT NULL DEFAULT '',
  mark char(1) NOT NULL DEFAULT '',
  counter1 int(8) NOT NULL DEFAULT '0',
  counter2 int(8) NOT NULL DEFAULT '0',
  counter3 int(8) NOT NULL DEFAULT '0',
  counter4 int(8) NOT NULL DEFAULT '0',
  counter5 int(8) NOT NULL DEFAULT '0',
  precounter1 int(8) NOT NULL DEFAULT '0',
  precounter2 int(8) NOT NULL DEFAULT '0',
  precounter3 int(8) NOT NULL DEFAULT '0',
  precounter4 int(8) NOT NULL DEFAULT '0',
  precounter5 int(8) NOT NULL DEFAULT '0',
  PRIMARY KEY (dataser),
  KEY pcbno (pcbno)
) ENGINE=MyISAM DEFAULT CHARSET=utf8;

-- building.vb Button5.
CREATE TABLE IF NOT EXISTS machtopic (
  dataser int NOT NULL AUTO_INCREMENT,
  machno char(10) NOT NULL DEFAULT '',
  machine char(50) NOT NULL DEFAULT '',
  machser char(6) NOT NULL DEFAULT '',
  pcbno char(5) NOT NULL DEFAULT '',
  line1 int(8) NOT NULL DEFAULT '0',
  line2 int(8) NOT NULL DEFAULT '0',
  line3 int(8) NOT NULL DEFAULT '0',
  line4 int(8) NOT NULL DEFAULT '0',
  line5 int(8) NOT NULL DEFAULT '0',
  line6 int(8) NOT NULL DEFAULT '0',
  PRIMARY KEY (dataser),
  KEY machno (machno,machser)
) ENGINE=MyISAM DEFAULT CHARSET=utf8;

-- building.vb Button5 (the rfreader machine table; not WINGIFT's MACHINE).
CREATE TABLE IF NOT EXISTS machine (
  dataser int NOT NULL AUTO_INCREMENT,
  machno char(10) NOT NULL DEFAULT '',
  machine char(50) NOT NULL DEFAULT '',
  qty int(6) NOT NULL DEFAULT '1',
  PRIMARY KEY (dataser),
  KEY machno (machno)
) ENGINE=MyISAM DEFAULT CHARSET=utf8;

-- Seed rows.
-- The single settings row (tnmenu reads only the first row of system). misip/misid/mispw point
-- the head-office connection strings at a stand-in on this machine.
INSERT INTO `system` (tncomport, tnbcomport, brano, gcoinqty, gcoinbox, coinqty, coinbox, unpri,
                      lang, usetime, transtime, timehl, machfl, misip, misid, mispw)
VALUES (6, 7, '001', 0, 0, 0, 0, 5, 'T', '2024-01-01', '10:00', 0, 'A', '127.0.0.1', 'intramgr', 'intramgr');

-- building.vb Button3: the first account; lv01..lv21 take their default 1.
INSERT INTO userid (name, userid, code, opertor) VALUES ('supervisor', 'supervisor', '1127', 'supervisor');

-- building.vb Button2: atmno 01..07. tnmenu Load adds C, D, F, A, B, E itself.
INSERT INTO atmno (atmno, atmname) VALUES
  ('01', '訪客'), ('02', '員工'), ('03', '長官'), ('04', '公關'),
  ('05', '櫃台'), ('06', '活動促銷'), ('07', '測試機台');

-- building.vb Button5: one setdata row (all defaults but comport) and boards 1..200 in pcbno.
INSERT INTO setdata (comport) VALUES ('4');

INSERT INTO pcbno (hubno, pcbno, useok) VALUES
('1','1','0'), ('1','2','0'), ('1','3','0'), ('1','4','0'), ('1','5','0'), ('1','6','0'), ('1','7','0'), ('1','8','0'), ('1','9','0'), ('1','10','0'),
('1','11','0'), ('1','12','0'), ('1','13','0'), ('1','14','0'), ('1','15','0'), ('1','16','0'), ('1','17','0'), ('1','18','0'), ('1','19','0'), ('1','20','0'),
('1','21','0'), ('1','22','0'), ('1','23','0'), ('1','24','0'), ('1','25','0'), ('1','26','0'), ('1','27','0'), ('1','28','0'), ('1','29','0'), ('1','30','0'),
('1','31','0'), ('1','32','0'), ('1','33','0'), ('1','34','0'), ('1','35','0'), ('1','36','0'), ('1','37','0'), ('1','38','0'), ('1','39','0'), ('1','40','0'),
('1','41','0'), ('1','42','0'), ('1','43','0'), ('1','44','0'), ('1','45','0'), ('1','46','0'), ('1','47','0'), ('1','48','0'), ('1','49','0'), ('1','50','0'),
('1','51','0'), ('1','52','0'), ('1','53','0'), ('1','54','0'), ('1','55','0'), ('1','56','0'), ('1','57','0'), ('1','58','0'), ('1','59','0'), ('1','60','0'),
('1','61','0'), ('1','62','0'), ('1','63','0'), ('1','64','0'), ('1','65','0'), ('1','66','0'), ('1','67','0'), ('1','68','0'), ('1','69','0'), ('1','70','0'),
('1','71','0'), ('1','72','0'), ('1','73','0'), ('1','74','0'), ('1','75','0'), ('1','76','0'), ('1','77','0'), ('1','78','0'), ('1','79','0'), ('1','80','0'),
('1','81','0'), ('1','82','0'), ('1','83','0'), ('1','84','0'), ('1','85','0'), ('1','86','0'), ('1','87','0'), ('1','88','0'), ('1','89','0'), ('1','90','0'),
('1','91','0'), ('1','92','0'), ('1','93','0'), ('1','94','0'), ('1','95','0'), ('1','96','0'), ('1','97','0'), ('1','98','0'), ('1','99','0'), ('1','100','0'),
('1','101','0'), ('1','102','0'), ('1','103','0'), ('1','104','0'), ('1','105','0'), ('1','106','0'), ('1','107','0'), ('1','108','0'), ('1','109','0'), ('1','110','0'),
('1','111','0'), ('1','112','0'), ('1','113','0'), ('1','114','0'), ('1','115','0'), ('1','116','0'), ('1','117','0'), ('1','118','0'), ('1','119','0'), ('1','120','0'),
('1','121','0'), ('1','122','0'), ('1','123','0'), ('1','124','0'), ('1','125','0'), ('1','126','0'), ('1','127','0'), ('1','128','0'), ('1','129','0'), ('1','130','0'),
('1','131','0'), ('1','132','0'), ('1','133','0'), ('1','134','0'), ('1','135','0'), ('1','136','0'), ('1','137','0'), ('1','138','0'), ('1','139','0'), ('1','140','0'),
('1','141','0'), ('1','142','0'), ('1','143','0'), ('1','144','0'), ('1','145','0'), ('1','146','0'), ('1','147','0'), ('1','148','0'), ('1','149','0'), ('1','150','0'),
('1','151','0'), ('1','152','0'), ('1','153','0'), ('1','154','0'), ('1','155','0'), ('1','156','0'), ('1','157','0'), ('1','158','0'), ('1','159','0'), ('1','160','0'),
('1','161','0'), ('1','162','0'), ('1','163','0'), ('1','164','0'), ('1','165','0'), ('1','166','0'), ('1','167','0'), ('1','168','0'), ('1','169','0'), ('1','170','0'),
('1','171','0'), ('1','172','0'), ('1','173','0'), ('1','174','0'), ('1','175','0'), ('1','176','0'), ('1','177','0'), ('1','178','0'), ('1','179','0'), ('1','180','0'),
('1','181','0'), ('1','182','0'), ('1','183','0'), ('1','184','0'), ('1','185','0'), ('1','186','0'), ('1','187','0'), ('1','188','0'), ('1','189','0'), ('1','190','0'),
('1','191','0'), ('1','192','0'), ('1','193','0'), ('1','194','0'), ('1','195','0'), ('1','196','0'), ('1','197','0'), ('1','198','0'), ('1','199','0'), ('1','200','0');

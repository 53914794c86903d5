-- Stand-in for the electronic-coin system's database (DSN PCOIN), which cannot be had here: the
-- tables and columns remitele reads and marks. system holds the coin and credit values (no row:
-- remitele keeps its defaults), transreport the money taken against credits and bonus, elecoins
-- each machine's daily play (mark '*' once imported).
DROP DATABASE IF EXISTS pcoin;
CREATE DATABASE pcoin DEFAULT CHARACTER SET utf8;
USE pcoin;
CREATE TABLE `system` (
  coinvalue double NOT NULL DEFAULT '5',
  creditvalue double NOT NULL DEFAULT '1',
  rate double NOT NULL DEFAULT '5'
) ENGINE=MyISAM DEFAULT CHARSET=utf8;
CREATE TABLE transreport (
  vtime char(19) NOT NULL DEFAULT '',
  money int NOT NULL DEFAULT '0',
  credit int NOT NULL DEFAULT '0',
  bonus int NOT NULL DEFAULT '0',
  KEY vtime (vtime)
) ENGINE=MyISAM DEFAULT CHARSET=utf8;
CREATE TABLE elecoins (
  vdate char(10) NOT NULL DEFAULT '',
  machno char(6) NOT NULL DEFAULT '',
  machine char(50) NOT NULL DEFAULT '',
  machser char(3) NOT NULL DEFAULT '',
  qty int NOT NULL DEFAULT '0',
  lastbonus int NOT NULL DEFAULT '0',
  mark char(1) NOT NULL DEFAULT '',
  KEY vdate (vdate)
) ENGINE=MyISAM DEFAULT CHARSET=utf8;

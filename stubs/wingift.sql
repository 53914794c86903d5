-- Stand-in for the gift system's database (DSN WINGIFT), which cannot be had here: the one table
-- that the program reads, MACHINE, looked up by machine number when a machine is not in machcurr.
DROP DATABASE IF EXISTS wingift;
CREATE DATABASE wingift DEFAULT CHARACTER SET utf8;
USE wingift;
CREATE TABLE MACHINE (
  machno char(10) NOT NULL DEFAULT '',
  machine char(50) NOT NULL DEFAULT '',
  KEY machno (machno)
) ENGINE=MyISAM DEFAULT CHARSET=utf8;

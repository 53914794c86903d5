-- Stand-in for the head office's SQL Server databases intranet and intranet2, which cannot be had
-- here: the tables and columns that the program reads and writes over its INtraNet_Str and
-- INtraNet2_Str connections (transfer, uploadmoney, newturnover, machmoney, report, toplist),
-- reached as `Driver={SQL Server}` through MariaDB's ODBC driver (db/setup.sh). Dates are DATE, so
-- the day strings the program sends ('2024/5/7' under the branch's zh-TW settings) are accepted.
DROP DATABASE IF EXISTS intranet2;
CREATE DATABASE intranet2 DEFAULT CHARACTER SET utf8mb4;
USE intranet2;
-- Box openings, one row per machine counted: be3 (new tables) or be1; rate is set by machmoney.
CREATE TABLE be1 (
  bh1lst varchar(8) NOT NULL DEFAULT '',
  pl1no varchar(5) NOT NULL DEFAULT '',
  bb1no varchar(6) NOT NULL DEFAULT '',
  bb1id2 varchar(3) NOT NULL DEFAULT '',
  bb1id varchar(11) NOT NULL DEFAULT '',
  fe1no varchar(3) NOT NULL DEFAULT '',
  bh1ser int NOT NULL DEFAULT 0,
  bh1count int NOT NULL DEFAULT 0,
  bh1num int NOT NULL DEFAULT 0,
  bh1mac varchar(1) NOT NULL DEFAULT '',
  bh1ym varchar(4) NOT NULL DEFAULT '',
  be1type varchar(1) NOT NULL DEFAULT '',
  bh1ym2 varchar(6) NOT NULL DEFAULT '',
  be1price decimal(10,3) NOT NULL DEFAULT 0,
  be1qty int NOT NULL DEFAULT 0,
  bi1range varchar(4) NOT NULL DEFAULT '',
  be1fno varchar(3) NOT NULL DEFAULT '',
  rate decimal(10,2) NOT NULL DEFAULT 0,
  KEY pl1no (pl1no, bh1lst)
);
CREATE TABLE be3 LIKE be1;
CREATE TABLE be3yn (
  pl1no varchar(5) NOT NULL DEFAULT '',
  be3month varchar(6) NOT NULL DEFAULT '',
  be3yn varchar(1) NOT NULL DEFAULT ''
);
-- The branch's machines for a year, with the price and the monthly range codes.
CREATE TABLE bd1 (
  pl1no varchar(5) NOT NULL DEFAULT '',
  bb1yyyy varchar(4) NOT NULL DEFAULT '',
  bb1no varchar(6) NOT NULL DEFAULT '',
  bb1id2 varchar(3) NOT NULL DEFAULT '',
  bb1id varchar(11) NOT NULL DEFAULT '',
  fe1no varchar(3) NOT NULL DEFAULT '',
  be1price decimal(10,3) NOT NULL DEFAULT 0,
  bd1m1 varchar(4) NOT NULL DEFAULT '', bd1m2 varchar(4) NOT NULL DEFAULT '',
  bd1m3 varchar(4) NOT NULL DEFAULT '', bd1m4 varchar(4) NOT NULL DEFAULT '',
  bd1m5 varchar(4) NOT NULL DEFAULT '', bd1m6 varchar(4) NOT NULL DEFAULT '',
  bd1m7 varchar(4) NOT NULL DEFAULT '', bd1m8 varchar(4) NOT NULL DEFAULT '',
  bd1m9 varchar(4) NOT NULL DEFAULT '', bd1m10 varchar(4) NOT NULL DEFAULT '',
  bd1m11 varchar(4) NOT NULL DEFAULT '', bd1m12 varchar(4) NOT NULL DEFAULT '',
  bd2wflag varchar(1) NOT NULL DEFAULT ''
);

DROP DATABASE IF EXISTS intranet;
CREATE DATABASE intranet DEFAULT CHARACTER SET utf8mb4;
USE intranet;
-- Months the branch has uploaded.
CREATE TABLE sg7 (
  pl1no varchar(5) NOT NULL DEFAULT '',
  sg7month varchar(6) NOT NULL DEFAULT '',
  sg7yn varchar(1) NOT NULL DEFAULT ''
);
-- Tokens lent to each machine (sg1s), daily movements out (sg1) and in (sg2), changers (sg4).
CREATE TABLE sg1s (
  sg1date date,
  pl1no varchar(5) NOT NULL DEFAULT '',
  bb1no varchar(6) NOT NULL DEFAULT '',
  bb1id2 varchar(3) NOT NULL DEFAULT '',
  bb1id varchar(11) NOT NULL DEFAULT '',
  fe1no varchar(3) NOT NULL DEFAULT '',
  sg1qty int NOT NULL DEFAULT 0,
  be1fno varchar(3) NOT NULL DEFAULT ''
);
CREATE TABLE sg1 (
  sg1date date,
  pl1no varchar(5) NOT NULL DEFAULT '',
  fe1no varchar(3) NOT NULL DEFAULT '',
  sg1qty2 int NOT NULL DEFAULT 0,
  st2no varchar(1) NOT NULL DEFAULT '',
  bb1no varchar(6) NOT NULL DEFAULT '',
  bb1id2 varchar(3) NOT NULL DEFAULT '',
  be1fno varchar(3) NOT NULL DEFAULT ''
);
CREATE TABLE sg2 (
  sg2date date,
  pl1no varchar(5) NOT NULL DEFAULT '',
  fe1no varchar(3) NOT NULL DEFAULT '',
  sg2qty2 int NOT NULL DEFAULT 0,
  st2no varchar(1) NOT NULL DEFAULT '',
  be1fno varchar(3) NOT NULL DEFAULT ''
);
CREATE TABLE sg4 (
  sg4date date,
  pl1no varchar(5) NOT NULL DEFAULT '',
  fe1no varchar(3) NOT NULL DEFAULT '',
  sg4rqty int NOT NULL DEFAULT 0,
  sg4oqty int NOT NULL DEFAULT 0,
  bb1no varchar(6) NOT NULL DEFAULT '',
  bb1id2 varchar(3) NOT NULL DEFAULT '',
  sg4month varchar(6) NOT NULL DEFAULT '',
  be1fno varchar(3) NOT NULL DEFAULT ''
);
-- Movement codes (the st2no of sg1/sg2).
CREATE TABLE st2 (
  st2no varchar(1) NOT NULL DEFAULT '',
  st2name varchar(50) NOT NULL DEFAULT '',
  st2type varchar(1) NOT NULL DEFAULT ''
);
-- Machine master (names) and its settings.
CREATE TABLE bb1 (
  bb1no varchar(6) NOT NULL DEFAULT '',
  bb1name varchar(50) NOT NULL DEFAULT '',
  bb1eng varchar(50) NOT NULL DEFAULT ''
);
CREATE TABLE bd2 (
  bb1no varchar(6) NOT NULL DEFAULT '',
  bd2hnum int NOT NULL DEFAULT 0,
  bd2lnum int NOT NULL DEFAULT 0,
  su1name1 varchar(50) NOT NULL DEFAULT '',
  bb1fcost decimal(12,2) NOT NULL DEFAULT 0,
  bd2number int NOT NULL DEFAULT 0,
  bd2pi decimal(10,2) NOT NULL DEFAULT 0,
  be1qty2 int NOT NULL DEFAULT 0,
  bd2stop varchar(1) NOT NULL DEFAULT 'N',
  bd2edate date
);
-- Weekly machine totals (newturnover).
CREATE TABLE be1w (
  pl1no varchar(5) NOT NULL DEFAULT '',
  bh1lst varchar(8) NOT NULL DEFAULT '',
  bb1no varchar(6) NOT NULL DEFAULT '',
  bb1id2 varchar(3) NOT NULL DEFAULT '',
  bb1id varchar(11) NOT NULL DEFAULT '',
  be1bdate date,
  be1edate date,
  be1price decimal(10,3) NOT NULL DEFAULT 0,
  be1qty int NOT NULL DEFAULT 0,
  bh1date date,
  be1mac varchar(1) NOT NULL DEFAULT '',
  be1date date,
  bd2type varchar(1) NOT NULL DEFAULT '',
  bd2hnum int NOT NULL DEFAULT 0,
  bd2lnum int NOT NULL DEFAULT 0,
  su1name1 varchar(50) NOT NULL DEFAULT '',
  be1omon decimal(12,2) NOT NULL DEFAULT 0,
  bd2number int NOT NULL DEFAULT 0,
  bd2pi decimal(10,2) NOT NULL DEFAULT 0,
  be1fno varchar(3) NOT NULL DEFAULT '',
  be1qty2 int NOT NULL DEFAULT 0,
  bb1mon decimal(12,2) NOT NULL DEFAULT 0,
  be1occ decimal(10,2) NOT NULL DEFAULT 0
);

-- Tables of the suite that the Stock Inward screen reads and writes, for MariaDB.
-- Date-time stamps are text: the screen writes them as 'yyyy/MM/dd HH:mm' or ''.
-- adsetup.postdate is text in the sDtQuery form (yyyy-MM-dd), because cmdDel compares it as text.
-- adbranches.brancode and icstocktypes.stocktypecode are DOUBLE: the form selects them in its
-- lists by Val(), a Double, and Mono's ComboBox matches SelectedValue by type as well as value.

create table adbranches (
  brancode double not null primary key,
  brandesc varchar(60)
);

create table adsetup (
  brancode int not null primary key,
  defaloca int,
  finyrstart date,
  finyrend date,
  postdate varchar(10)
);

create table icstocktypes (
  stocktypecode double not null primary key,
  stocktypedesc varchar(60)
);

create table glaccts (
  brancode int not null,
  acctcode varchar(20) not null,
  acctdesc varchar(100),
  strno varchar(30),
  primary key (brancode, acctcode)
);

create table icloca (
  brancode int not null,
  locacode int not null,
  locadesc varchar(60),
  iscancel int default 0,
  inactive int default 0,
  primary key (brancode, locacode)
);

create table icitembrands (
  brandcode int not null primary key,
  branddesc varchar(60)
);

create table icitems (
  itemcode varchar(30) not null primary key,
  refitemcode varchar(30),
  itemdesc varchar(100),
  packsize varchar(20),
  pkngunit varchar(20),
  brandcode int,
  iscancel int default 0,
  inactive int default 0
);

create table glmast (
  brancode int not null,
  vochtype varchar(10) not null,
  vochno varchar(20) not null,
  vochdate date,
  trantype varchar(20),
  corrcode varchar(20),
  corrdesc varchar(100),
  prtyname varchar(100),
  address varchar(200),
  telno varchar(30),
  spercode varchar(20),
  remarks varchar(200),
  stocktypecode int,
  refno varchar(30),
  refdate date,
  refbrancode int,
  transcode varchar(20),
  vehicleno varchar(30),
  transcontact varchar(60),
  fromlocation varchar(60),
  tolocation varchar(60),
  footer1 varchar(200),
  footer2 varchar(200),
  iscancel int default 0,
  cancuser varchar(20),
  cancdttm varchar(20),
  entruser varchar(20),
  entrdttm varchar(20),
  updtuser varchar(20),
  updtdttm varchar(20),
  primary key (brancode, vochtype, vochno)
);

create table wmstran (
  brancode int not null,
  vochtype varchar(10) not null,
  vochno varchar(20) not null,
  vochdate date,
  tranno int not null,
  locacode int,
  itemcode varchar(30),
  itemdesc varchar(100),
  stocktypecode int,
  qty decimal(15,4) default 0,
  freeqty decimal(15,4) default 0,
  rate decimal(15,4) default 0,
  amount decimal(15,2) default 0,
  discpct decimal(7,2) default 0,
  discamnt decimal(15,2) default 0,
  staxpct decimal(7,2) default 0,
  staxamnt decimal(15,2) default 0,
  netamnt decimal(15,2) default 0,
  calccost int,
  costqty decimal(15,4),
  stcktran int,
  drcrtype char(1),
  drcrsign int,
  drqty decimal(15,4),
  crqty decimal(15,4),
  consqty decimal(15,4),
  retqty decimal(15,4),
  balqty decimal(15,4),
  iscancel int default 0,
  primary key (brancode, vochtype, vochno, tranno)
);

create table ictran (
  brancode int not null,
  vochtype varchar(10) not null,
  vochno varchar(20) not null,
  tranno int not null,
  locacode int,
  itemcode varchar(30),
  pkngunit varchar(20),
  qty decimal(15,4) default 0,
  iscancel int default 0,
  primary key (brancode, vochtype, vochno, tranno)
);

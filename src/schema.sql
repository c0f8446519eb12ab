create table if not exists branches (brancode int primary key, brandesc varchar(60));
create table if not exists icloca (brancode int, locacode varchar(10), locadesc varchar(60), primary key (brancode, locacode));
create table if not exists icitembrands (brandcode varchar(10) primary key, branddesc varchar(60));
create table if not exists icitemctrl (ctrlcode varchar(10) primary key, ctrldesc varchar(60));
create table if not exists icitems (itemcode varchar(20) primary key, itemdesc varchar(100), brandcode varchar(10), ctrlcode varchar(10), pkngunit varchar(10));
create table if not exists ictran (brancode int, locacode varchar(10), itemcode varchar(20), vochtype varchar(5), vochdate date,
  qty decimal(14,3), qtydsp decimal(14,3), drcrsign int, iscancel int, stcktran int);

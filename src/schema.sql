-- Tables of the Stock Return screen: the columns its SQL names, all nullable.
create table glmast (
  brancode integer, vochtype varchar(10), vochno varchar(20), vochpref varchar(10), vochsuff numeric,
  vochdate date, corrcode varchar(15), cartcode varchar(15), cartamnt numeric,
  remarks varchar(100), refno varchar(25), refdate date, projcode integer,
  iscancel integer, cancuser varchar(20), cancdate timestamp,
  entruser varchar(20), entrdate timestamp, updtuser varchar(20), updtdate timestamp
);
create table ictran (
  brancode integer, vochtype varchar(10), vochno varchar(20), vochdate date, tranno integer,
  locacode integer, itemcode varchar(20), qty numeric, rate numeric, amount numeric,
  discpct numeric, discamnt numeric, staxpct numeric, staxamnt numeric, netamnt numeric,
  commpct numeric, commamnt numeric, vochtypeno integer, drcrtype char(1), drcrsign integer,
  drqty numeric, crqty numeric, dramount numeric, cramount numeric, stcktran integer,
  calccost integer, costqty numeric, costrate numeric, costamnt numeric, iscancel integer
);
create table gltran (
  brancode integer, vochtype varchar(10), vochno varchar(20), vochdate date, tranno integer,
  acctcode varchar(15), refno varchar(40), remarks varchar(250), amount numeric,
  drcrtype char(1), drcrsign integer, dramount numeric, cramount numeric, projcode integer,
  iscancel integer
);
create table glaccts (brancode integer, acctcode varchar(15), acctdesc varchar(100));
create table glprojects (projcode integer, projdesc varchar(100));
create table icitems (itemcode varchar(20), itemdesc varchar(100), packsize numeric, ctrlcode varchar(10), iscancel integer);
create table icitemctrl (ctrlcode varchar(10), purccode varchar(15), iscancel integer);

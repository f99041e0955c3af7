-- The tables that the sales-quotation module reads and writes.
create table glmast (
    brancode integer not null, vochtype varchar(10) not null, vochno varchar(20) not null,
    vochpref varchar(10), vochsuff integer, vochdate date, corrcode varchar(20),
    prtyname varchar(100), custname varchar(100), address varchar(250), contpers varchar(100),
    telno varchar(50), emailid varchar(100), itemctrlcode varchar(20), spterms varchar(1000),
    remarks varchar(1000), refno varchar(50), refdate date, projcode integer, sordno varchar(20),
    cartcode varchar(20), cartamnt numeric(18,4), footer2 varchar(250), footer3 varchar(250),
    footer4 varchar(250), footer5 varchar(250), iscancel integer, cancuser varchar(20),
    cancdate timestamp, entruser varchar(20), entrdate timestamp, updtuser varchar(20),
    updtdate timestamp,
    primary key (brancode, vochtype, vochno)
);

create table ictran (
    brancode integer not null, vochtype varchar(10) not null, vochno varchar(20) not null,
    tranno integer not null, vochdate date, locacode varchar(10), itemcode varchar(20),
    itemdesc varchar(250), remarks varchar(250), qty numeric(18,4), pkngunit varchar(20),
    rate numeric(18,4), amount numeric(18,4), discpct numeric(18,4), discamnt numeric(18,4),
    staxpct numeric(18,4), staxamnt numeric(18,4), netamnt numeric(18,4), commpct numeric(18,4),
    commamnt numeric(18,4), vochtypeno integer, drcrtype varchar(1), drcrsign integer,
    drqty numeric(18,4), crqty numeric(18,4), dramount numeric(18,4), cramount numeric(18,4),
    stcktran integer, calccost integer, costqty numeric(18,4), costrate numeric(18,4),
    costamnt numeric(18,4), iscancel integer,
    primary key (brancode, vochtype, vochno, tranno)
);

create table gltran (
    brancode integer not null, vochtype varchar(10) not null, vochno varchar(20) not null,
    iscancel integer
);

create table glaccts (
    acctcode varchar(20) primary key, acctdesc varchar(100), address varchar(250),
    telno varchar(50), emailid varchar(100), iscancel integer
);

create table icitems (
    itemcode varchar(20) primary key, itemdesc varchar(250), itemprntname varchar(250),
    itemdetail varchar(1000), modelno varchar(50), packsize numeric(18,4), pkngunit varchar(20),
    inactive integer, iscancel integer
);

create table icloca (
    locacode varchar(10) primary key, inactive integer, iscancel integer
);

create table glprojects (
    projcode integer primary key, projdesc varchar(100), iscancel integer
);

create table adsetup (
    compname varchar(100), compaddr varchar(250), comptelno varchar(50), compemailid varchar(100),
    compgstno varchar(50), compntnno varchar(50), sqtterms varchar(1000)
);

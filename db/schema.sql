-- The company database tables the documents module reads and writes (MariaDB).
create table if not exists DMMast (
  brancode int not null,
  vochtype varchar(10) not null,
  vochno varchar(20) not null,
  vochdate date,
  remarks varchar(500),
  docname varchar(200),
  iscancel int default 0,
  cancuser varchar(20),
  cancdttm varchar(20),
  entruser varchar(20),
  entrdttm varchar(20),
  updtuser varchar(20),
  updtdttm varchar(20),
  primary key (brancode, vochtype, vochno)
);

create table if not exists ADBranches (
  brancode int not null primary key,
  brandesc varchar(100)
);

create table if not exists adsetup (
  brancode int not null primary key,
  Salesratedisable int,
  CommCode varchar(20),
  retaildisclimit decimal(12,2)
);

-- Tables and columns that the voucher screen GLUpdtBR reads and writes (MySQL / MariaDB).

create table glaccts (
  brancode int not null,
  acctcode varchar(15) not null,
  acctdesc varchar(100),
  ctrldetl int,            -- 1 or less: a control account, closed to direct entry
  iscancel int,
  inactive int,
  primary key (brancode, acctcode)
);

create table glprojects (
  brancode int not null,
  projcode varchar(15) not null,
  projdesc varchar(100),
  iscancel int,
  primary key (brancode, projcode)
);

create table glmast (
  brancode int not null,
  vochtype varchar(2) not null,
  vochno varchar(15) not null,
  vochdate date,
  corrcode varchar(15),
  cheqno varchar(20),
  cheqdate date,
  cheqdrwn varchar(100),
  iscancel int,
  cancuser varchar(20),
  cancdate varchar(20),    -- text: 'yyyyMMdd HHmm' or ''
  entruser varchar(20),
  entrdate varchar(20),    -- text: 'yyyyMMdd HH:mm'
  updtuser varchar(20),
  updtdate varchar(20),
  primary key (brancode, vochtype, vochno)
);

-- A save marks the old lines cancelled, inserts the new ones and then deletes the old, so the
-- same tranno stands twice for a moment: no unique key on it.
create table gltran (
  brancode int not null,
  vochtype varchar(2) not null,
  vochno varchar(15) not null,
  tranno int,
  vochdate date,
  acctcode varchar(15),
  refno varchar(50),
  refdate varchar(8),
  remarks varchar(200),
  amount decimal(18,2),
  drcrtype char(1),        -- D or C
  drcrsign int,            -- 1 or -1
  dramount decimal(18,2),
  cramount decimal(18,2),
  acctcorr varchar(15),
  cctrcode varchar(15),
  pctrcode varchar(15),
  projcode varchar(15),
  iscancel int,
  key (brancode, vochtype, vochno),
  key (brancode, acctcode)
);

create table gltranlink (
  brancode int not null,
  vochtype varchar(2) not null,
  vochno varchar(15) not null,
  iscancel int,
  key (brancode, vochtype, vochno)
);

-- One row: the default corresponding account of a new voucher, and the profit centre.
create table adsetup (
  bankcode varchar(15),
  pctrcode varchar(15)
);
insert into adsetup (bankcode, pctrcode) values ('', '');

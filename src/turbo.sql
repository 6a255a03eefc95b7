-- A branch catalog, named "turbo" and the branch: the requests, the customers, each device group's
-- counter, and the devices with their groups.
create table hall_tbl (
    hall_id int identity(1,1) primary key,
    hall_stat bit not null default 0,
    hall_chk int not null default 0,
    status nvarchar(50) not null default 'request',
    hall_ksm nvarchar(50) not null default '',
    hall_fr3 nvarchar(50) not null default '',
    hall_cstmr nvarchar(50) not null default '',
    hall_cstmr_mob nvarchar(50) not null default '',
    hall_notes nvarchar(500) not null default '',
    hall_cid int not null default 0,
    hall_fr3_nam nvarchar(50) not null default '',
    hall_shift nvarchar(50) not null default '',
    hall_usr nvarchar(50) not null default ''
);
create table cstmr_tbl (
    cstmr_id int identity(1,1) primary key,
    cstmr_nam nvarchar(50) not null default '',
    cstmr_mob nvarchar(50) not null default '',
    cstmr_rased int not null default 0,
    cstmr_typ nvarchar(50) not null default ''
);
create table chk_tbl (
    chk_fr3 nvarchar(50) primary key,
    chk_nam nvarchar(50) not null default '',
    chk_no int not null default 0
);
create table froo3_tbl (
    froo3_d nvarchar(50) primary key,
    froo3_nam nvarchar(50) not null default ''
);

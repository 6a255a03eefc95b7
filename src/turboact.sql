-- The licence catalog turboact: one row a device (px2, its drive serial), filed by the activation form.
-- km < 0 lets the device on; state flags an update for it.
create table tbl (
    id int identity(1,1) primary key,
    cstmr nvarchar(50) not null default '',
    mob nvarchar(50) not null default '',
    title nvarchar(50) not null default '',
    nshat nvarchar(50) not null default '',
    px2 nvarchar(50) not null default '',
    km int not null default 0,
    state bit not null default 0
);

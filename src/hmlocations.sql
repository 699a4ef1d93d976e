create table if not exists hmlocations (
  hmlocacode int not null auto_increment primary key,
  hmlocadesc varchar(50) not null,
  inactuser varchar(30) null,
  inactdate datetime null,
  iscancel tinyint not null default 0,
  cancuser varchar(30) null,
  cancdate datetime null,
  updtuser varchar(30) null,
  updtdate datetime null
);

create table vhod (id integer primary key, name varchar(50), pass varchar(50), IsShowUser integer);
insert into vhod values (1, 'Guest', 'Guest', 0);
create table proxy (id integer primary key, server varchar(15), port integer, isused integer);
insert into proxy values (1, '127.000.000.001', 8080, 0);
create table drugoe (id integer primary key, KodGoroda varchar(20), Gorod varchar(100), Scale varchar(10));
insert into drugoe values (1, 'LOND0001', 'London', 'Celsius');
create table category (id integer primary key, name varchar(100));
create table news (id integer primary key, catid integer, title varchar(255), mainnews text, newsdate datetime, picture varchar(255));

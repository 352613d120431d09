create table ledgerdetail (cucode, lname, contactno, email, address, remark, cucode1 integer, balance);
create table drcr (dated, dated1 collate datetext, vchno, vchtype, cucode, particular, debit, credit, balance, remark, vchno1 integer);
create table drcrtemp (dated, dated1 collate datetext, vchno, vchtype, cucode, particular, debit, credit, balance, remark, status);
create table userpass (username, password1);
insert into userpass (username, password1) values ('admin', 'admin');

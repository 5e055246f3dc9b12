-- Schema and seed data of the data server stand-in: the tables and columns that the library's
-- SQL and forms use.
create table webuser (userid text primary key, password text, name text, JL text, chgdate text, chgtime text);
create table Employees (id text primary key, webid text, name text);
create table emp0 (eid text, did text);
create table dept_team (flno text primary key, name text);
create table userRole0 (appguid text, userid text, role text);
create table userRole1 (appguid text, userid text, module text, allow text);
insert into webuser values ('admin', 'admin123', 'Administrator', 'Y', '2026-01-01', '08:00:00');
insert into webuser values ('clerk', 'clerk123', 'Clerk', 'N', '2026-01-01', '08:00:00');
insert into Employees values ('E001', 'clerk', 'Zhang San');
insert into emp0 values ('E001', 'D01');
insert into dept_team values ('D00', 'Head office');
insert into dept_team values ('D01', 'Sales');
insert into userRole0 values ('6A1F2C3D-4B5E-4F60-8172-93A4B5C6D7E8', 'clerk', 'seller');
insert into userRole1 values ('6A1F2C3D-4B5E-4F60-8172-93A4B5C6D7E8', 'clerk', 'orders', 'Y');
insert into userRole1 values ('6A1F2C3D-4B5E-4F60-8172-93A4B5C6D7E8', 'clerk', 'stock', 'N');
insert into userRole1 values ('00000000-0000-0000-0000-000000000000', 'admin', 'orders', 'Y');

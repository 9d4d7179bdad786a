-- dbgrp1: the database ValriRa needs, for PostgreSQL behind the SQL Server stand-in (stubs/).
-- Names are unquoted, so they match the program's SQL whatever its case, as in SQL Server.

create table renter (
    renterid serial primary key,
    firstname varchar(50) not null,
    lastname varchar(50) not null,
    uteid varchar(20) not null,
    phonenumber varchar(20),
    email varchar(100),
    graduationdate timestamp
);

create table equipment (
    equipmentid serial primary key,
    equipmentname varchar(100) not null,
    type varchar(50) not null,
    condition varchar(100) not null,
    dateadded timestamp not null
);

create view view_all_renters as
    select firstname, lastname, uteid, phonenumber, email, graduationdate from renter;

create view view_all_renter_info as
    select renterid, firstname, lastname, uteid, phonenumber, email, graduationdate from renter;

create view view_equipment_name_type as
    select equipmentid, equipmentname, type from equipment;

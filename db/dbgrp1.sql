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

-- Equipment information (EquipmentInfo).

create table certification (
    certificationid serial primary key,
    type varchar(50) not null
);

insert into certification (type) values ('Level 1'), ('Level 2'), ('Level 3');

create table equipment_certification (
    equipmentid int not null references equipment on delete cascade,
    certificationid int not null references certification
);

create table equipment_problem (
    problemid serial primary key,
    equipmentid int not null references equipment on delete cascade,
    problem text not null,
    datereported timestamp not null default now()
);

create function view_single_equipment(equipmentname varchar)
returns table (equipmentid int, equipmentname varchar, type varchar, condition varchar, dateadded timestamp)
language sql as $$
    select e.equipmentid, e.equipmentname, e.type, e.condition, e.dateadded
    from equipment e where e.equipmentname = view_single_equipment.equipmentname
$$;

create function edit_equipment(equipmentid int, equipmentname varchar, type varchar, dateadded timestamp, condition varchar)
returns void language sql as $$
    update equipment set equipmentname = edit_equipment.equipmentname, type = edit_equipment.type,
        dateadded = edit_equipment.dateadded, condition = edit_equipment.condition
    where equipment.equipmentid = edit_equipment.equipmentid
$$;

create function add_equipment(equipmentname varchar, type varchar, dateadded timestamp, condition varchar)
returns void language sql as $$
    insert into equipment (equipmentname, type, dateadded, condition) values ($1, $2, $3, $4)
$$;

create function delete_equipment(equipmentid int)
returns void language sql as $$
    delete from equipment where equipment.equipmentid = delete_equipment.equipmentid
$$;

create function view_equipments_problem(equipmentname varchar)
returns table (problem text, datereported timestamp)
language sql as $$
    select p.problem, p.datereported from equipment_problem p join equipment e using (equipmentid)
    where e.equipmentname = view_equipments_problem.equipmentname order by p.datereported
$$;

create function view_single_equipment_certification(equipmentname varchar)
returns table (type varchar)
language sql as $$
    select c.type from equipment_certification ec
    join equipment e using (equipmentid) join certification c using (certificationid)
    where e.equipmentname = view_single_equipment_certification.equipmentname order by c.type
$$;

-- Renter information (RenterInfo).

create table renter_certification (
    renterid int not null references renter on delete cascade,
    certificationid int not null references certification,
    dateissued timestamp not null
);

create view view_renter_certification as
    select r.firstname, r.lastname, c.type
    from renter_certification rc join renter r using (renterid) join certification c using (certificationid);

create function delete_renter(firstname varchar, lastname varchar)
returns void language sql as $$
    delete from renter where renter.firstname = delete_renter.firstname and renter.lastname = delete_renter.lastname
$$;

create function edit_renter(renterid int, firstname varchar, lastname varchar, uteid varchar, phonenumber varchar,
                            email varchar, graduationdate timestamp)
returns void language sql as $$
    update renter set firstname = $2, lastname = $3, uteid = $4, phonenumber = $5, email = $6, graduationdate = $7
    where renter.renterid = $1
$$;

create function add_renter(firstname varchar, lastname varchar, uteid varchar, phonenumber varchar, email varchar,
                           graduationdate timestamp)
returns void language sql as $$
    insert into renter (firstname, lastname, uteid, phonenumber, email, graduationdate) values ($1, $2, $3, $4, $5, $6)
$$;

create function add_renter_certification2(renterid int, certificationid int, dateissued timestamp)
returns void language sql as $$
    insert into renter_certification (renterid, certificationid, dateissued) values ($1, $2, $3)
$$;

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
    select r.renterid, r.firstname, r.lastname, c.type
    from renter_certification rc join renter r using (renterid) join certification c using (certificationid);

create function delete_renter(renterid int)
returns void language sql as $$
    delete from renter where renter.renterid = delete_renter.renterid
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

-- Rentals (ScheduleCheckout, CheckOut, CheckIn).

create table rental (
    rentalid serial primary key,
    renterid int not null references renter on delete cascade,
    requestdate_timeout timestamp not null,
    requestdate_timein timestamp not null,
    show varchar(100),
    real_checkout_datetime timestamp,
    all_checked_out varchar(3),
    staff_checkoutid int,
    real_checkin_datetime timestamp,
    all_returned varchar(3),
    staff_checkinid int,
    discrepancynotes text
);

create table rental_equipment (
    rentalid int not null references rental on delete cascade,
    equipmentid int not null references equipment on delete cascade
);

create function schedule_rental2(renterid int, requestdate_timeout timestamp, requestdate_timein timestamp, show varchar)
returns void language sql as $$
    insert into rental (renterid, requestdate_timeout, requestdate_timein, show) values ($1, $2, $3, $4)
$$;

-- The equipment that no rental over the same dates holds, unless that rental is checked in.
create function view_available_equipment(rentalid int)
returns table (equipmentid int, equipmentname varchar)
language sql as $$
    select e.equipmentid, e.equipmentname from equipment e, rental this
    where this.rentalid = $1 and not exists (
        select 1 from rental_equipment re join rental r using (rentalid)
        where re.equipmentid = e.equipmentid and r.real_checkin_datetime is null
          and r.requestdate_timeout <= this.requestdate_timein and r.requestdate_timein >= this.requestdate_timeout)
    order by e.type, e.equipmentname
$$;

create function add_rental_equipment(rentalid int, equipmentid int)
returns void language sql as $$
    insert into rental_equipment (rentalid, equipmentid) values ($1, $2)
$$;

create function find_renters_invoice2(renterid int)
returns table (rentalid int, requestdate_timeout timestamp)
language sql as $$
    select r.rentalid, r.requestdate_timeout from rental r where r.renterid = $1 order by r.requestdate_timeout
$$;

create function view_checkout_equipment(rentalid int)
returns table (equipmentid int, equipmentname varchar, type varchar, condition varchar)
language sql as $$
    select e.equipmentid, e.equipmentname, e.type, e.condition
    from rental_equipment re join equipment e using (equipmentid) where re.rentalid = $1 order by e.equipmentname
$$;

create function checkout(rentalid int, real_checkout_datetime timestamp, all_checked_out varchar, staff_checkoutid int)
returns void language sql as $$
    update rental set real_checkout_datetime = $2, all_checked_out = $3, staff_checkoutid = $4 where rental.rentalid = $1
$$;

-- Notes given at check-in become a problem of each item on the rental.
create function checkin(rentalid int, real_checkint_datetime timestamp, all_returned varchar, staff_checkinid int,
                        discrepancynotes text)
returns void language sql as $$
    update rental set real_checkin_datetime = $2, all_returned = $3, staff_checkinid = $4, discrepancynotes = $5
    where rental.rentalid = $1;
    insert into equipment_problem (equipmentid, problem, datereported)
        select re.equipmentid, $5, $2 from rental_equipment re where re.rentalid = $1 and $5 <> '';
$$;

-- The tables of KPI and the rows that a first start needs. Running it again starts afresh.
drop table if exists organisationseinheit, mitarbeiter, mitarbeitertyp, faktoren, jahrestabelle,
    auswertung, auswertung_datei, spalten, tooltip, key_tabelle;

create table organisationseinheit (organisationseinheitnr integer primary key, parentnr integer,
    bezeichnung varchar(100), erstellt_am timestamp, mutiert_am timestamp, mutierer integer);
create table mitarbeiter (mitarbeiternr integer primary key, organisationseinheitnr integer,
    name varchar(100), vorname varchar(100), mitarbeitertypnr integer, eintritt date, austritt date,
    erstellt_am timestamp, mutiert_am timestamp, mutierer integer);
create table mitarbeitertyp (mitarbeitertypnr integer primary key, bezeichnung varchar(100),
    mandantnr integer, aktiv boolean, erstellt_am timestamp, mutiert_am timestamp, mutierer integer);
create table faktoren (eintragnr integer primary key, bezeichnung varchar(100),
    faktor_prod_tage numeric(6,2), standard boolean,
    mandantnr integer, aktiv boolean, erstellt_am timestamp, mutiert_am timestamp, mutierer integer);
create table jahrestabelle (jahrestabellenr integer primary key, jahr integer, monat integer,
    plantage numeric(6,2), faktornr integer, arbeitstage numeric(6,2),
    aktiv boolean, erstellt_am timestamp, mutiert_am timestamp, mutierer integer);
create table auswertung (auswertungnr integer primary key, bezeichnung varchar(100), filename varchar(255));
-- the report files, outside the columns of Auswertung that the table editor shows
create table auswertung_datei (auswertungnr integer primary key, datei bytea);
create table spalten (spaltennr integer primary key, tabelle varchar(50), feld varchar(50), spaltentitel varchar(100));
create table tooltip (tooltipnr integer primary key, tabelle varchar(50), feld varchar(50), tiptext varchar(255));
-- each table's last key, counted by get_dbkey
create table key_tabelle (tabelle varchar(50) primary key, keynr integer);

insert into organisationseinheit values (1, null, 'Geschäftsleitung', now(), now(), 1);
insert into mitarbeitertyp values (1, 'Festangestellt', 1, true, now(), now(), 1),
    (2, 'Temporär', 1, true, now(), now(), 1);
insert into faktoren values (1, 'Standard', 0.90, true, 1, true, now(), now(), 1);
insert into spalten values
    (1, 'Faktoren', 'eintragnr', 'Nr.'), (2, 'Faktoren', 'bezeichnung', 'Bezeichnung'),
    (3, 'Faktoren', 'faktor_prod_tage', 'Faktor produktive Tage'), (4, 'Faktoren', 'standard', 'Standard'),
    (5, 'Mitarbeitertyp', 'mitarbeitertypnr', 'Nr.'), (6, 'Mitarbeitertyp', 'bezeichnung', 'Bezeichnung'),
    (7, 'Jahrestabelle', 'jahrestabellenr', 'Nr.'), (8, 'Jahrestabelle', 'jahr', 'Jahr'),
    (9, 'Jahrestabelle', 'monat', 'Monat'), (10, 'Jahrestabelle', 'plantage', 'Plantage'),
    (11, 'Jahrestabelle', 'faktornr', 'Faktor'), (12, 'Jahrestabelle', 'arbeitstage', 'Arbeitstage'),
    (13, 'Auswertung', 'auswertungnr', 'Nr.'), (14, 'Auswertung', 'bezeichnung', 'Bezeichnung'),
    (15, 'Auswertung', 'filename', 'Reportdatei');
insert into tooltip values
    (1, 'Faktoren', 'faktor_prod_tage', 'Anteil der Plantage, der produktiv gearbeitet wird'),
    (2, 'Jahrestabelle', 'arbeitstage', 'Plantage mal Faktor produktive Tage'),
    (3, 'Jahrestabelle', 'faktornr', 'Nr. des Eintrags in der Tabelle Faktoren');
insert into key_tabelle values ('Organisationseinheit', 1), ('Mitarbeitertyp', 2), ('Faktoren', 1),
    ('Spalten', 15), ('Tooltip', 3);

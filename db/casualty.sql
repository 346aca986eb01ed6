-- Schema and seed of the casualty module. Re-runnable: it drops its tables and makes them anew.
SET client_min_messages = warning;
DROP TABLE IF EXISTS hospital, hospitalsettings, multihospital, module, doctor, doctorsettings, users,
    usermarkeddoctor, menugroup, menu, usermenu, cacounter CASCADE;

-- The hospital of this installation; a central hospital shows the multi-hospital row of the
-- session's HoCode instead. UserLoginValidityIntervel is in minutes.
CREATE TABLE hospital (
    hospitalname varchar(100) NOT NULL,
    hospitaladdress1 varchar(100) NOT NULL DEFAULT '',
    hospitaladdress2 varchar(100) NOT NULL DEFAULT '',
    hospitaladdress3 varchar(100) NOT NULL DEFAULT '',
    hospitaladdress4 varchar(100) NOT NULL DEFAULT '',
    centralhospital boolean NOT NULL DEFAULT false,
    userloginvalidityintervel integer NOT NULL DEFAULT 20
);
CREATE TABLE hospitalsettings (hidedrhomepagedata char(1) NOT NULL DEFAULT 'N');
CREATE TABLE multihospital (
    mh_code varchar(10) PRIMARY KEY,
    multihospitalname varchar(100) NOT NULL,
    multiaddress1 varchar(100),
    multiaddress2 varchar(100),
    multiaddress3 varchar(100),
    multiaddress4 varchar(100)
);
CREATE TABLE module (modl_code varchar(5) PRIMARY KEY, modl_name varchar(50));
CREATE TABLE doctor (
    docode varchar(10) PRIMARY KEY,
    salutation varchar(10) NOT NULL DEFAULT '',
    docname varchar(100) NOT NULL,
    docqualification varchar(100) NOT NULL DEFAULT '',
    docmobile varchar(20) NOT NULL DEFAULT '',
    speciality varchar(100) NOT NULL DEFAULT ''
);
CREATE TABLE doctorsettings (docode varchar(10) PRIMARY KEY REFERENCES doctor, autorefresh boolean NOT NULL);
-- docode is the user's default doctor ('' for none).
CREATE TABLE users (
    usercode varchar(10) PRIMARY KEY,
    username varchar(50) NOT NULL,
    userrealname varchar(100) NOT NULL DEFAULT '',
    designation varchar(50) NOT NULL DEFAULT '',
    docode varchar(10) NOT NULL DEFAULT '',
    hocode varchar(10) NOT NULL,
    outletcode varchar(10) NOT NULL DEFAULT '',
    caphoucode varchar(10) NOT NULL DEFAULT ''
);
CREATE TABLE usermarkeddoctor (
    usercode varchar(10) REFERENCES users,
    hocode varchar(10),
    marktype char(1),
    docode varchar(10) REFERENCES doctor,
    PRIMARY KEY (usercode, hocode, marktype, docode)
);
CREATE TABLE menugroup (menugroupid integer PRIMARY KEY, menugroup varchar(50) NOT NULL);
-- menutype R: the module's menu; S: specific menus, found by cmenu_uniqueid.
CREATE TABLE menu (
    menuid integer PRIMARY KEY,
    menugroupid integer NOT NULL REFERENCES menugroup,
    menuname varchar(50) NOT NULL,
    menuurl varchar(200) NOT NULL,
    reportcode integer NOT NULL DEFAULT 0,
    module varchar(5) NOT NULL,
    menutype char(1) NOT NULL,
    cmenu_uniqueid varchar(20) NOT NULL DEFAULT ''
);
-- A user's right to a menu in a hospital; wmc_toolbutton Y also puts it on the toolbar.
CREATE TABLE usermenu (
    usercode varchar(10) REFERENCES users,
    hocode varchar(10),
    menuid integer REFERENCES menu,
    wmc_toolbutton char(1) NOT NULL DEFAULT 'N',
    PRIMARY KEY (usercode, hocode, menuid)
);
CREATE TABLE cacounter (
    counter_code varchar(10) PRIMARY KEY,
    counter_name varchar(50) NOT NULL,
    mh_code varchar(10) NOT NULL REFERENCES multihospital
);

INSERT INTO hospital VALUES ('City General Hospital', '12 Park Road', 'Riverside', 'Metro City', 'PIN 560001', false, 20);
INSERT INTO hospitalsettings VALUES ('N');
INSERT INTO multihospital VALUES
    ('H1', 'City General Main Campus', '12 Park Road', NULL, 'Metro City', NULL),
    ('H2', 'City General North Wing', '4 Hill Street', 'Northside', NULL, NULL);
INSERT INTO module VALUES ('CA', 'Casualty Department'), ('IP', 'In-Patients');
INSERT INTO doctor VALUES
    ('D01', 'Dr.', 'ANITA RAO', 'MBBS, MD', '9800000001', 'EMERGENCY MEDICINE'),
    ('D02', 'Dr.', 'BINOY THOMAS', 'MBBS, MS', '9800000002', 'GENERAL SURGERY'),
    ('D03', 'Dr.', 'CHITRA MENON', 'MBBS', '9800000003', 'ORTHOPAEDICS');
INSERT INTO doctorsettings VALUES ('D01', true), ('D02', false);
-- NURSE1: several marked doctors, menus and tool buttons; CLERK1: no menu rights and no real
-- name; TEMP1: no default doctor.
INSERT INTO users VALUES
    ('NURSE1', 'nurse1', 'MARY JOSEPH', 'STAFF NURSE', 'D01', 'H1', 'OU1', 'PH1'),
    ('CLERK1', 'clerk1', '', 'RECEPTIONIST', 'D02', 'H1', 'OU1', 'PH1'),
    ('TEMP1', 'temp1', 'RAVI KUMAR', 'TRAINEE', '', 'H1', 'OU1', 'PH1');
INSERT INTO usermarkeddoctor VALUES ('NURSE1', 'H1', 'O', 'D02'), ('NURSE1', 'H1', 'O', 'D01'), ('NURSE1', 'H1', 'O', 'D03');
INSERT INTO menugroup VALUES (1, 'Patient'), (2, 'Reports');
-- The URLs are relative to the module's pages; MenuPage.htm stands for the pages they open.
INSERT INTO menu VALUES
    (1, 1, 'Registration', 'MenuPage.htm', 0, 'CA', 'R', ''),
    (2, 1, 'Triage', 'MenuPage.htm?Hosp=@HoCode&User=@usercode', 0, 'CA', 'R', ''),
    (3, 2, 'Daily Census', 'MenuPage.htm?Form=DynReportForm', 5, 'CA', 'R', ''),
    (4, 2, 'Ambulance Portal', 'MenuPage.htm?ExtUrl=Y', 0, 'CA', 'R', ''),
    (5, 1, 'OP List', 'MenuPage.htm', 0, 'CA', 'S', 'OPLIST'),
    (6, 1, 'Ward Round', 'MenuPage.htm', 0, 'IP', 'R', '');
INSERT INTO usermenu VALUES
    ('NURSE1', 'H1', 1, 'Y'), ('NURSE1', 'H1', 2, 'N'), ('NURSE1', 'H1', 3, 'Y'), ('NURSE1', 'H1', 4, 'N'),
    ('NURSE1', 'H1', 5, 'N'), ('NURSE1', 'H1', 6, 'Y'), ('TEMP1', 'H1', 1, 'N');
INSERT INTO cacounter VALUES ('C1', 'Main Counter', 'H1'), ('C2', 'Triage Desk', 'H1'), ('C3', 'North Counter', 'H2');

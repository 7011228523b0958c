-- The EMR database as the doctor home reads it.
CREATE TABLE hospital (
    ho_code varchar(10) PRIMARY KEY,
    ho_name varchar(100) NOT NULL,
    ho_central boolean NOT NULL DEFAULT false,
    ho_hide_home char(1) NOT NULL DEFAULT 'N',
    ho_add1 varchar(100), ho_add2 varchar(100), ho_add3 varchar(100), ho_add4 varchar(100),
    ho_login_interval integer NOT NULL DEFAULT 0            -- minutes between the browser's session checks
);
CREATE TABLE multi_hospital (
    mh_code varchar(10) PRIMARY KEY,
    mhc_desc varchar(100) NOT NULL,
    mhc_add1 varchar(100), mhc_add2 varchar(100), mhc_add3 varchar(100), mhc_add4 varchar(100)
);
CREATE TABLE user_profile (
    us_code varchar(20) PRIMARY KEY,
    us_name varchar(100) NOT NULL,
    us_group_code varchar(20) NOT NULL
);
CREATE TABLE user_hospital (
    us_code varchar(20) REFERENCES user_profile,
    mh_code varchar(10) REFERENCES multi_hospital,
    uh_default_doctor varchar(10),
    PRIMARY KEY (us_code, mh_code)
);
CREATE TABLE doctor (
    do_code varchar(10) PRIMARY KEY,
    do_salutation varchar(10) NOT NULL,
    do_name varchar(100) NOT NULL,
    do_qualification varchar(100) NOT NULL DEFAULT '',
    do_mobile varchar(20) NOT NULL DEFAULT '',
    do_speciality varchar(100) NOT NULL DEFAULT ''
);
CREATE TABLE doctor_settings (
    do_code varchar(10) PRIMARY KEY REFERENCES doctor,
    ds_ns_list_select boolean NOT NULL DEFAULT false,
    ds_auto_refresh boolean NOT NULL DEFAULT false,
    ds_enable_stop_consult char(1) NOT NULL DEFAULT 'N'
);
-- The doctors a user works for in a hospital: md_op_ip 'O' out-patients, 'I' in-patients, NULL both.
CREATE TABLE marked_doctor (
    us_code varchar(20) REFERENCES user_profile,
    mh_code varchar(10) REFERENCES multi_hospital,
    do_code varchar(10) REFERENCES doctor,
    md_op_ip char(1),
    PRIMARY KEY (us_code, mh_code, do_code)
);
CREATE TABLE outlet (
    ou_code varchar(10) PRIMARY KEY,
    ou_desc varchar(100) NOT NULL,
    ou_sort_order integer NOT NULL DEFAULT 0
);
CREATE TABLE nurse_station (
    ns_code varchar(10) PRIMARY KEY,
    ou_code varchar(10) NOT NULL REFERENCES outlet
);
CREATE TABLE doctor_nurse_station (
    do_code varchar(10) REFERENCES doctor,
    ns_code varchar(10) REFERENCES nurse_station,
    PRIMARY KEY (do_code, ns_code)
);
CREATE TABLE menu_group (
    mg_id integer PRIMARY KEY,
    mg_name varchar(100) NOT NULL,
    mg_module varchar(10) NOT NULL                          -- the application module, 'WE' for the EMR
);
-- menu_type 'R' the menu and tool buttons, 'S' the specific tabs (cmenu_uniqueid).
CREATE TABLE menu (
    nsubmenu_id integer PRIMARY KEY,
    mg_id integer NOT NULL REFERENCES menu_group,
    menu_name varchar(100) NOT NULL,
    menu_url varchar(300) NOT NULL DEFAULT '',
    report_code integer NOT NULL DEFAULT 0,
    cmodule varchar(10) NOT NULL DEFAULT '',
    menu_type char(1) NOT NULL,
    toolbutton char(1) NOT NULL DEFAULT 'N',
    cmenu_uniqueid varchar(30) NOT NULL DEFAULT ''
);
CREATE TABLE menu_rights (
    group_code varchar(20),
    mh_code varchar(10) REFERENCES multi_hospital,
    nsubmenu_id integer REFERENCES menu,
    PRIMARY KEY (group_code, mh_code, nsubmenu_id)
);
CREATE TABLE app_settings (
    as_key varchar(30) PRIMARY KEY,
    as_value varchar(300) NOT NULL
);

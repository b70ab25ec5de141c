-- Tables behind the Medicine Favourite page (PostgreSQL).
CREATE TABLE department (dept_code varchar(10) PRIMARY KEY, dept_name varchar(100) NOT NULL);
CREATE TABLE doctor (docode varchar(10) PRIMARY KEY, docname varchar(100) NOT NULL, dept_code varchar(10) REFERENCES department);
CREATE TABLE med_category (cat_code varchar(10) PRIMARY KEY, cat_name varchar(100) NOT NULL);
CREATE TABLE med_group (grp_code varchar(10) PRIMARY KEY, grp_name varchar(100) NOT NULL);
CREATE TABLE medicine (item_code varchar(20) PRIMARY KEY, item_name varchar(200) NOT NULL,
    cat_code varchar(10) REFERENCES med_category, grp_code varchar(10) REFERENCES med_group);
CREATE TABLE external_medicine (item_code integer PRIMARY KEY, item_name varchar(200) NOT NULL);
CREATE TABLE uom (un_code varchar(10) PRIMARY KEY, unc_alias varchar(50) NOT NULL);
CREATE TABLE frequency (freq_code varchar(10) PRIMARY KEY, freq_desc varchar(50) NOT NULL);
CREATE TABLE hospital (mh_code varchar(10) PRIMARY KEY, mhc_desc varchar(100) NOT NULL);
CREATE TABLE user_hospital (user_code varchar(20), mh_code varchar(10) REFERENCES hospital, PRIMARY KEY (user_code, mh_code));

-- Bills and their medicines; visit_type O is an OP visit, I an IP visit.
CREATE TABLE bill (bill_no varchar(20) PRIMARY KEY, bill_date date NOT NULL, mh_code varchar(10) NOT NULL REFERENCES hospital,
    docode varchar(10) NOT NULL REFERENCES doctor, visit_type char(1) NOT NULL CHECK (visit_type IN ('O', 'I')));
CREATE TABLE bill_medicine (bill_no varchar(20) REFERENCES bill, item_code varchar(20) REFERENCES medicine, PRIMARY KEY (bill_no, item_code));

-- Favourites: one row per owner (doctor or department), medicine and consult type (O = OP, I = IP).
CREATE TABLE doctor_med_fav (owner_code varchar(10) NOT NULL REFERENCES doctor, item_code varchar(20) NOT NULL REFERENCES medicine,
    consult_type char(1) NOT NULL, uom_code varchar(10) REFERENCES uom, dosage varchar(20), freq_code varchar(10) REFERENCES frequency,
    period integer, period_type char(1), remarks varchar(100), user_code varchar(20), PRIMARY KEY (owner_code, item_code, consult_type));
CREATE TABLE dept_med_fav (LIKE doctor_med_fav INCLUDING ALL);
CREATE TABLE doctor_extmed_fav (LIKE doctor_med_fav INCLUDING ALL);
ALTER TABLE doctor_extmed_fav ALTER item_code TYPE integer USING item_code::integer;
CREATE TABLE dept_extmed_fav (LIKE doctor_extmed_fav INCLUDING ALL);

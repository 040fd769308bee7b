-- The tables that the eye examination summary reads.
CREATE TABLE hospital (mhc_code varchar(20), mhc_desc varchar(200));
CREATE TABLE doctor (do_code varchar(20), salutalias varchar(20), doc_name varchar(200));
CREATE TABLE doctor_settings (do_code varchar(20), default_doc_label varchar(50));
CREATE TABLE patient (pt_no varchar(20), pt_name varchar(200));
CREATE TABLE eye_examination (slno integer, pt_no varchar(20), visitdate date, eye_code varchar(20), do_code varchar(20), eyc_mhcode varchar(20));

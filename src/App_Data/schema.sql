-- PostgreSQL schema of the tables that the feedback page's SQL names, in place of the hospital
-- system's Oracle database. TO_DATE is native; TRUNC(date) is Oracle's and is added here.
CREATE FUNCTION TRUNC(timestamp) RETURNS date AS 'SELECT $1::date' LANGUAGE sql IMMUTABLE;

CREATE TABLE FEEDBACKFORM (FB_SLNO bigint PRIMARY KEY, FBC_FORMNAME varchar(100) NOT NULL, FBC_STATUS char(1));
CREATE TABLE EMPLOYEEMAST (EMPCODE varchar(20) PRIMARY KEY, EMPNAME varchar(100) NOT NULL, EMC_MODULE varchar(10),
    EMC_DEPTCODE varchar(20), EMC_DESGCODE varchar(20));
CREATE TABLE IPADMISS (IP_NO varchar(20) PRIMARY KEY, PT_NO varchar(20) NOT NULL, IPD_DATE timestamp NOT NULL,
    IPD_DISC timestamp, IPC_STATUS char(1), IPC_DICREQSTATUS char(1));
CREATE TABLE DISREQUESTDETL (IP_NO varchar(20) NOT NULL, REQ_DATE timestamp NOT NULL);
CREATE TABLE VISITDETL (PT_NO varchar(20) NOT NULL, VSD_DATE date NOT NULL);
CREATE TABLE PATIENTFEEDBACK (PF_SLNO serial PRIMARY KEY, PT_NO varchar(20) NOT NULL, FB_SLNO bigint NOT NULL,
    PFC_EMPCODE varchar(20), IP_NO varchar(20), PFC_TYPE char(1) NOT NULL, PFD_ADMDATE timestamp, PFD_DATE timestamp DEFAULT now());

-- The tables of the ER discharge summary page, created when missing.
CREATE TABLE IF NOT EXISTS DOCTOR (
    DO_CODE varchar(20) PRIMARY KEY,
    DO_NAME varchar(100),
    DO_PASSWORD varchar(100),
    DO_DIGITALSIGNNEEDED char(1) NOT NULL DEFAULT 'N'
);

CREATE TABLE IF NOT EXISTS USERS (
    US_CODE varchar(20) PRIMARY KEY,
    US_SHORTNAME varchar(50)
);

CREATE TABLE IF NOT EXISTS OP_CONSULTATION (
    OPN_KEY serial PRIMARY KEY,
    PT_NO varchar(20) NOT NULL,
    VSC_SLNO varchar(20) NOT NULL,
    DO_CODE varchar(20) NOT NULL,
    OPN_MHCODE varchar(20) NOT NULL,
    OPN_VISITDATE timestamp,
    OPN_CANCELLED char(1) NOT NULL DEFAULT 'N'
);

CREATE TABLE IF NOT EXISTS NURSE_ASSESSMENT (
    NA_SLNO serial PRIMARY KEY,
    PT_NO varchar(20) NOT NULL,
    VSC_SLNO varchar(20) NOT NULL,
    DO_CODE varchar(20),
    NA_TYPE varchar(30) NOT NULL,
    ENT_DATE timestamp NOT NULL DEFAULT now(),
    NAD_ARRIVALTIME timestamp,
    NAC_DISCHARGETO varchar(1),
    NAD_ADMDISTIME timestamp
);

CREATE TABLE IF NOT EXISTS EMR_COMPEXAM (
    EDC_SLNO serial PRIMARY KEY,
    OPN_KEY integer NOT NULL,
    EDC_GROUP integer NOT NULL,
    PT_NO varchar(20) NOT NULL,
    DO_CODE varchar(20) NOT NULL,
    EDC_REPKEY varchar(30) NOT NULL,
    REMARKS varchar(400),
    EDC_ENTDATE timestamp NOT NULL DEFAULT now()
);

CREATE TABLE IF NOT EXISTS PATIENT_DIAGNOSIS (
    PD_SLNO serial PRIMARY KEY,
    PT_NO varchar(20) NOT NULL,
    OPN_KEY integer NOT NULL,
    ICD_CODE varchar(20) NOT NULL,
    ICD_DESC varchar(200),
    ICD_LEVEL integer NOT NULL,
    ICD_TYPE integer NOT NULL
);

CREATE TABLE IF NOT EXISTS ER_INFUSION (
    INF_SLNO serial PRIMARY KEY,
    OPN_KEY integer NOT NULL,
    ORDERDATE varchar(10),
    ORDERTIME varchar(8),
    FLUIDNAME varchar(100),
    INFTIME varchar(20),
    ADDITIVES varchar(200),
    ORDEREDDRNAME varchar(100),
    STARTTIME varchar(20),
    ENDTIME varchar(20),
    GIVENBY varchar(20),
    CHECKEDBY varchar(20)
);

CREATE TABLE IF NOT EXISTS ER_MEDICATION (
    MED_SLNO serial PRIMARY KEY,
    OPN_KEY integer NOT NULL,
    EDITTIME timestamp,
    FULLMEDICINENAME varchar(200),
    DOSAGE varchar(20),
    UOM varchar(20),
    ROUTE varchar(20),
    ORDEREDDOC varchar(100),
    CHECKEDBY varchar(20),
    GIVENBY varchar(20),
    GIVENTIME varchar(20)
);

CREATE TABLE IF NOT EXISTS ER_DISCHARGE_SUMMARY (
    ODC_SLNO serial PRIMARY KEY,
    OPN_KEY integer,
    PT_NO varchar(20) NOT NULL,
    VSC_SLNO varchar(20) NOT NULL,
    DO_CODE varchar(20) NOT NULL,
    ODC_MHCODE varchar(20),
    ODC_VISITDATE timestamp,
    ODC_DISDATE timestamp,
    ODC_ARRIVALTIME timestamp,
    ODC_NASLNO integer,
    ODC_ADMISSIONREASON varchar(400),
    ODC_COMORBID varchar(400),
    ODC_FINDINGS varchar(400),
    ODC_DISCHARGECONDITION varchar(400),
    ODC_OTHERINSTRUCTION varchar(400),
    ODC_FOLLOWUPAPPREQ varchar(2),
    ODC_MEDICATIONINSTRUCTION varchar(2),
    ODC_DIETINSTRUCTION varchar(2),
    ODC_HOMECAREINSTRUCTION varchar(2),
    ODC_TRANSPORTATIONMODE varchar(2),
    ODC_TRANSPORTATIONOTHDESC varchar(90),
    ODC_SIGNAUTH char(1),
    ODC_ENTBY varchar(20),
    ODC_ENTDATE timestamp NOT NULL DEFAULT now(),
    ODC_CANCELLED char(1) NOT NULL DEFAULT 'N'
);

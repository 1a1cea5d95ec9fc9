-- The database of the procedure request status page (PostgreSQL 15).
CREATE TABLE nursingstation (
    ns_code  varchar(10) PRIMARY KEY,
    nsc_desc varchar(100) NOT NULL,
    ou_code  varchar(10)
);

CREATE TABLE users (
    us_code  varchar(10) PRIMARY KEY,
    usc_name varchar(100) NOT NULL
);

CREATE TABLE doctor (
    docode           varchar(10) PRIMARY KEY,
    salutation       varchar(10),
    docname          varchar(100) NOT NULL,
    docqualification varchar(100)
);

CREATE TABLE patient (
    pt_no      varchar(20) PRIMARY KEY,
    ptc_ptname varchar(100) NOT NULL,
    ptc_mobile varchar(20),
    ptc_sex    char(1),
    ptd_dob    date
);

-- a patient's visit to a doctor, open while vsd_closed is NULL
CREATE TABLE visit (
    visitno    varchar(20) PRIMARY KEY,
    pt_no      varchar(20) NOT NULL REFERENCES patient,
    docode     varchar(10) NOT NULL REFERENCES doctor,
    vsd_closed timestamp
);

-- lab (L) and radiology (R) procedures, and the sub-tests of those that have any
CREATE TABLE procedure (
    pd_code  varchar(10) PRIMARY KEY,
    pdc_desc varchar(100) NOT NULL,
    pdc_type char(1) NOT NULL
);

CREATE TABLE subtest (
    pd_code     varchar(10) REFERENCES procedure,
    pd_codesub  varchar(10),
    subpdc_desc varchar(100) NOT NULL,
    PRIMARY KEY (pd_code, pd_codesub)
);

-- a doctor's request, entered by a user
CREATE TABLE prescription (
    pr_slno  integer PRIMARY KEY,
    pt_no    varchar(20) NOT NULL REFERENCES patient,
    docode   varchar(10) REFERENCES doctor,
    us_code  varchar(10) REFERENCES users,
    prd_date timestamp NOT NULL
);

-- one billed procedure; a direct bill has no prescription
CREATE TABLE bill (
    bmc_slno varchar(20) PRIMARY KEY,
    pt_no    varchar(20) NOT NULL REFERENCES patient,
    pd_code  varchar(10) NOT NULL REFERENCES procedure,
    pr_slno  integer REFERENCES prescription,
    ns_code  varchar(10) REFERENCES nursingstation,
    bmc_cnt  integer NOT NULL DEFAULT 1,
    scan_no  varchar(20),
    bmd_date timestamp NOT NULL
);

-- the result of a billed procedure's sub-test (of the procedure itself where it has none);
-- tsc_checked Y once completed, tsc_flag N normal, A abnormal, P panic
CREATE TABLE testresult (
    bmc_slno                varchar(20) REFERENCES bill,
    tsc_pdcodesub           varchar(10),
    tsc_checked             char(1) NOT NULL DEFAULT 'N',
    tsd_checkdate           timestamp,
    tsc_flag                char(1) NOT NULL DEFAULT 'N',
    tdc_doctorview          boolean NOT NULL DEFAULT false,
    tsc_rsltinformedpatient boolean NOT NULL DEFAULT false,
    tsc_rejected            boolean NOT NULL DEFAULT false,
    tsc_rejectreason        varchar(200),
    PRIMARY KEY (bmc_slno, tsc_pdcodesub)
);

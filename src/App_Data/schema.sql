-- The Insurance Selector's tables: only the columns its domain classes use
CREATE TABLE IF NOT EXISTS patient_insurance (
    ins_slno     serial PRIMARY KEY,
    pt_no        varchar(20) NOT NULL,
    mh_code      varchar(10) NOT NULL,
    tpa_name     varchar(100),
    in_code      varchar(20),
    inc_desc     varchar(100),
    po_code      varchar(20),
    poc_name     varchar(100),
    sc_code      varchar(20),
    ins_policyno varchar(50),
    ind_pfdate   date,
    ind_pto      date,
    ins_recalc   char(1) NOT NULL DEFAULT 'N',
    ins_status   varchar(20) NOT NULL DEFAULT 'Active'
);

CREATE TABLE IF NOT EXISTS op_visit (
    pt_no    varchar(20) NOT NULL,
    mh_code  varchar(10) NOT NULL,
    vs_cslno varchar(20) NOT NULL,
    do_code  varchar(20) NOT NULL,
    ins_slno integer REFERENCES patient_insurance,
    sc_code  varchar(20),
    PRIMARY KEY (pt_no, mh_code, vs_cslno)
);

CREATE TABLE IF NOT EXISTS ip_admission (
    ip_no    varchar(20) PRIMARY KEY,
    pt_no    varchar(20) NOT NULL,
    mh_code  varchar(10) NOT NULL,
    ins_slno integer REFERENCES patient_insurance,
    sc_code  varchar(20)
);

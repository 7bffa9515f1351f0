-- The lab database of the approved-result cancellation page. No sample patients or results.

CREATE TABLE multi_hospital (
    mh_code  varchar(10) PRIMARY KEY,
    mhc_desc varchar(100) NOT NULL
);

-- The lab of each hospital's outlet, for a session that has no lab code.
CREATE TABLE lab_outlet (
    mh_code varchar(10) PRIMARY KEY REFERENCES multi_hospital,
    lb_code varchar(10) NOT NULL
);

CREATE TABLE lab_parameter (
    mh_code               varchar(10) NOT NULL REFERENCES multi_hospital,
    lb_code               varchar(10) NOT NULL,
    show_cancel_reason    char(1) NOT NULL DEFAULT 'N',
    enable_srvceno_search char(1) NOT NULL DEFAULT 'N',
    PRIMARY KEY (mh_code, lb_code)
);

CREATE TABLE lab_cancel_reason (
    rs_code  varchar(10) PRIMARY KEY,
    rsc_desc varchar(100) NOT NULL
);

-- Menu rights granted to a user of a hospital, such as ALLOW_TO_VIEW_HIDDEN_RESU in module LR.
CREATE TABLE user_menu_right (
    mh_code        varchar(10) NOT NULL,
    us_code        varchar(20) NOT NULL,
    cmenu_module   varchar(10) NOT NULL,
    cmenu_uniqueid varchar(50) NOT NULL,
    PRIMARY KEY (mh_code, us_code, cmenu_module, cmenu_uniqueid)
);

-- Mandatory fields, such as (LR, APPROVED RESULT CANCELLATION, TSC_REASON).
CREATE TABLE mandatory_field (
    mdc_module varchar(10) NOT NULL,
    mdc_screen varchar(100) NOT NULL,
    mdc_field  varchar(50) NOT NULL,
    PRIMARY KEY (mdc_module, mdc_screen, mdc_field)
);

CREATE TABLE patient (
    pt_no    varchar(20) PRIMARY KEY,
    ptc_name varchar(200) NOT NULL
);

CREATE TABLE procedure_master (
    pd_code  varchar(20) PRIMARY KEY,
    pdc_desc varchar(200) NOT NULL
);

-- A bill (bill#) of a patient at a hospital; bmc_pattype is C, M, R, I or O.
CREATE TABLE bill_master (
    bm_no       varchar(20) PRIMARY KEY,
    bmd_date    timestamp NOT NULL,
    pt_no       varchar(20) NOT NULL REFERENCES patient,
    mh_code     varchar(10) NOT NULL REFERENCES multi_hospital,
    bmc_pattype char(1) NOT NULL
);

-- A billed service: bmc_cnt is its service#, bmc_slno its line on the bill, lb_code the lab doing it.
CREATE TABLE bill_service (
    bmc_cnt  varchar(20) PRIMARY KEY,
    bm_no    varchar(20) NOT NULL REFERENCES bill_master,
    bmc_slno integer NOT NULL,
    pd_code  varchar(20) NOT NULL REFERENCES procedure_master,
    lb_code  varchar(10) NOT NULL
);

-- One test result of a billed service. tsc_normtype C is a text result (tsc_result, tsc_normal);
-- any other type is numeric (tsn_result within tsn_from_norm-tsn_to_norm). The result is approved
-- once final-checked (tsc_fcheckuscode and tsd_fcheckdate set).
CREATE TABLE test_result (
    bmc_cnt          varchar(20) NOT NULL REFERENCES bill_service,
    tsc_pdcodesub    varchar(20) NOT NULL REFERENCES procedure_master,
    tsc_normtype     char(1) NOT NULL DEFAULT 'N',
    tsc_result       varchar(200),
    tsn_result       numeric,
    tsc_units        varchar(20),
    tsc_normal       varchar(200),
    tsn_from_norm    numeric,
    tsn_to_norm      numeric,
    panic_from       numeric,
    panic_to         numeric,
    tsc_resulthide   char(1) NOT NULL DEFAULT 'N',
    tsc_prepuscode   varchar(20),
    tsd_entdate      timestamp,
    tsc_checkuscode  varchar(20),
    tsd_checkdate    timestamp,
    tsc_fcheckuscode varchar(20),
    tsd_fcheckdate   timestamp,
    PRIMARY KEY (bmc_cnt, tsc_pdcodesub)
);

-- A cancelled approval: the result as it stood, the reason, who cancelled it and when.
CREATE TABLE result_cancellation (
    id                   serial PRIMARY KEY,
    bm_no                varchar(20),
    bmd_date             timestamp,
    bmc_cnt              varchar(20),
    bmc_slno             varchar(20),
    pt_no                varchar(20),
    pd_code              varchar(20),
    tsc_pdcodesub        varchar(20),
    before_cancel_result varchar(400),
    tsc_result           varchar(200),
    tsn_result           varchar(50),
    tsc_prepuscode       varchar(20),
    tsd_entdate          timestamp,
    tsc_checkuscode      varchar(20),
    tsd_checkdate        timestamp,
    tsc_fcheckuscode     varchar(20),
    tsd_fcheckdate       timestamp,
    tsc_normal           varchar(200),
    tsn_from_norm        varchar(50),
    tsn_to_norm          varchar(50),
    panic_from           varchar(50),
    panic_to             varchar(50),
    cancel_reason        varchar(200),
    us_code              varchar(20),
    mh_code              varchar(10),
    cancel_date          timestamp NOT NULL
);

-- CAS insurance module: the tables the procedure pre-approval page reads and writes.
SET client_min_messages = warning;
DROP SCHEMA IF EXISTS public CASCADE;
CREATE SCHEMA public;

-- The hospital of this installation, its document store and display settings.
CREATE TABLE hospital (
    ho_code            varchar(10) PRIMARY KEY,
    hoc_name           varchar(100) NOT NULL,
    hoc_web_imagepath  varchar(200),          -- web address the patient documents are served from
    hoc_ftp_imagepath  varchar(200),          -- FTP store of the patient documents
    hoc_ftp_username   varchar(50),
    hoc_ftp_password   varchar(50),
    hoc_shared_path    varchar(200),          -- folder the mail sender takes attachments from
    hoc_decimals       integer NOT NULL DEFAULT 2,
    hoc_eauth          char(1) NOT NULL DEFAULT 'N'
);

-- Settings for the e-claim post office (DHALINK, DHALOGINNAME, SENDERID, EAUTHLINK, ...).
CREATE TABLE eclaim_settings (
    paramid     varchar(30) PRIMARY KEY,
    paramvalue  varchar(200)
);

CREATE TABLE users (
    us_code       varchar(10) PRIMARY KEY,
    usc_name      varchar(100) NOT NULL,
    usc_mail      varchar(100),
    usc_mobileno  varchar(25),
    ho_code       varchar(10) NOT NULL REFERENCES hospital
);

-- The menu rights of a user; CMENU_UNIQUEID names a screen or an action.
CREATE TABLE user_menu (
    us_code         varchar(10) NOT NULL REFERENCES users,
    ho_code         varchar(10) NOT NULL REFERENCES hospital,
    module          varchar(5) NOT NULL,
    menu_type       char(1) NOT NULL,
    cmenu_uniqueid  varchar(60) NOT NULL,
    PRIMARY KEY (us_code, ho_code, module, cmenu_uniqueid)
);

CREATE TABLE doctor (
    do_code      varchar(10) PRIMARY KEY,
    doc_name     varchar(100) NOT NULL,
    doc_mail     varchar(100),
    doc_mobile   varchar(25),
    doc_license  varchar(30)
);

CREATE TABLE patient (
    pt_no       varchar(20) PRIMARY KEY,
    ptc_ptname  varchar(100) NOT NULL
);

CREATE TABLE insurance_company (
    in_code        varchar(10) PRIMARY KEY,
    inc_desc       varchar(100) NOT NULL,
    inc_payer_id   varchar(20),
    inc_eauth      char(1) NOT NULL DEFAULT 'N'
);

CREATE TABLE tpa (
    tp_code    varchar(10) PRIMARY KEY,
    tpa_name   varchar(100) NOT NULL,
    tpa_eauth  char(1) NOT NULL DEFAULT 'N'
);

CREATE TABLE policy (
    po_code   varchar(10) PRIMARY KEY,
    poc_name  varchar(100) NOT NULL,
    poc_type  char(1),                        -- I individual, G group
    in_code   varchar(10) REFERENCES insurance_company
);

CREATE TABLE scheme (
    sc_code  varchar(10) PRIMARY KEY,
    scc_desc varchar(100) NOT NULL
);

CREATE TABLE outlet (
    ou_code   varchar(10) PRIMARY KEY,
    ouc_desc  varchar(100) NOT NULL
);

-- Out-patient visits; vsc_eauthid is the e-authorization in force for the visit.
CREATE TABLE visit (
    vsc_slno     integer PRIMARY KEY,
    pt_no        varchar(20) NOT NULL REFERENCES patient,
    do_code      varchar(10) NOT NULL REFERENCES doctor,
    vsd_date     timestamp NOT NULL,
    vsc_eauthid  varchar(60)
);

CREATE TABLE procedure_category (
    pc_code   varchar(10) PRIMARY KEY,
    pcc_desc  varchar(100) NOT NULL
);

CREATE TABLE procedure_master (
    pd_code    varchar(10) PRIMARY KEY,
    cpt_code   varchar(20),
    pdc_alias  varchar(30),
    pdc_desc   varchar(200) NOT NULL,
    pc_code    varchar(10) REFERENCES procedure_category
);

-- A procedure pre-approval request; inc_close is its status (S submitted, Q/D/W external query
-- asked/replied/submitted, I/E internal query asked/replied).
CREATE TABLE ins_request (
    inc_slno      integer PRIMARY KEY,
    pt_no         varchar(20) NOT NULL REFERENCES patient,
    do_code       varchar(10) NOT NULL REFERENCES doctor,
    inc_ipop      varchar(2) NOT NULL,        -- OP or IP
    vsc_slno      integer REFERENCES visit,
    ip_no         varchar(20),
    in_code       varchar(10) REFERENCES insurance_company,
    tp_code       varchar(10) REFERENCES tpa,
    po_code       varchar(10) REFERENCES policy,
    ins_policyno  varchar(40),
    sc_code       varchar(10) REFERENCES scheme,
    ou_code       varchar(10) REFERENCES outlet,
    ins_date      timestamp NOT NULL,
    ins_priority  char(1),                    -- L low, H high
    inc_close     char(1) NOT NULL DEFAULT 'S',
    ins_sign      char(1) NOT NULL DEFAULT 'N',  -- disclaimer signed by the patient
    us_code       varchar(10) REFERENCES users   -- who raised the request
);

-- The procedures of a request; ins_mark N pending, Y approved, R rejected.
CREATE TABLE ins_procedure (
    inc_slno          integer NOT NULL REFERENCES ins_request,
    prn_sino          integer NOT NULL,
    pd_code           varchar(10) NOT NULL REFERENCES procedure_master,
    prn_qty           integer NOT NULL DEFAULT 1,
    scn_oprate        numeric(12,2) NOT NULL DEFAULT 0,
    scn_discountper   numeric(5,2) NOT NULL DEFAULT 0,
    prn_eauth         char(1) NOT NULL DEFAULT 'N',  -- sent in the visit's e-authorization
    ins_mark          char(1) NOT NULL DEFAULT 'N',
    ins_approvalcode  varchar(40),
    ins_appdate       date,
    prd_appexpdate    date,
    docremarks        varchar(250),
    prc_insremarks    varchar(250),
    prn_filename      varchar(200),
    prn_us_code       varchar(10) REFERENCES users,
    PRIMARY KEY (inc_slno, pd_code)
);

-- Documents attached to a request; idn_querysequence numbers them within the request and
-- idc_status is the request status they were attached under (A with an approval).
CREATE TABLE ins_documents (
    idn_sequence       serial PRIMARY KEY,
    inc_slno           integer NOT NULL REFERENCES ins_request,
    idn_querysequence  integer NOT NULL,
    idc_filename       varchar(200) NOT NULL,
    idc_status         char(1) NOT NULL,
    iqc_slno           integer,
    idc_removed        char(1) NOT NULL DEFAULT 'N',
    UNIQUE (inc_slno, idn_querysequence)
);

-- Claim forms uploaded for a request.
CREATE TABLE claim_files (
    pdnslno      serial PRIMARY KEY,
    inc_slno     integer NOT NULL REFERENCES ins_request,
    pt_no        varchar(20) NOT NULL,
    pat_type     varchar(2),
    visit_no     varchar(20),
    sfilepath    varchar(200) NOT NULL,
    removed      char(1) NOT NULL DEFAULT 'N',
    created_date timestamp NOT NULL DEFAULT now()
);

-- Queries asked and answered on a request (iqc_type R: procedure request).
CREATE TABLE query_log (
    iqc_slno        serial PRIMARY KEY,
    inc_slno        integer NOT NULL REFERENCES ins_request,
    iqc_type        char(1) NOT NULL,
    iqc_status      char(1) NOT NULL,
    iqc_query       varchar(500),
    iqc_queryaskto  char(1),
    iqc_filepath    varchar(1000),
    iqc_module      varchar(10),
    us_code         varchar(10) REFERENCES users,
    pt_no           varchar(20),
    do_code         varchar(10),
    pat_type        varchar(2),
    visit_no        varchar(20),
    iqc_date        timestamp NOT NULL DEFAULT now()
);

-- Answers of the e-claim post office to the e-authorizations sent for a visit.
CREATE TABLE ceed_log (
    cld_slno     serial PRIMARY KEY,
    vsc_slno     varchar(20),
    pt_no        varchar(20),
    do_code      varchar(10),
    us_code      varchar(10),
    cld_filename varchar(100),
    clc_msg      text,
    cld_edtdate  timestamp NOT NULL DEFAULT now()
);

-- Procedures already billed.
CREATE TABLE bill_procedure (
    bmc_slno  serial PRIMARY KEY,
    pt_no     varchar(20) NOT NULL,
    do_code   varchar(10) NOT NULL,
    pd_code   varchar(10) NOT NULL,
    inc_slno  integer NOT NULL REFERENCES ins_request
);

-- Categories (folders) of a patient's physical files.
CREATE TABLE phy_file_category (
    slno         integer PRIMARY KEY,
    name         varchar(60) NOT NULL,
    parent_slno  integer NOT NULL DEFAULT 0,
    active       char(1) NOT NULL DEFAULT 'Y'
);

-- Mails (msq_type M) and SMS (S) waiting for the sender.
CREATE TABLE mail_sms_queue (
    msq_slno       serial PRIMARY KEY,
    msq_type       char(1) NOT NULL,
    pt_no          varchar(20),
    us_code        varchar(10),
    email_to       varchar(500),
    email_cc       varchar(500),
    email_bcc      varchar(500),
    email_from     varchar(100),
    email_subject  varchar(250),
    email_body     text,
    email_send     char(1),
    attachment     varchar(200),
    mobile_no      varchar(100),
    message        varchar(500),
    remarks        varchar(100),
    send_date      timestamp,
    sms_flag       char(1),
    created_date   timestamp NOT NULL DEFAULT now()
);

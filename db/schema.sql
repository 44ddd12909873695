-- Schema of the Department Issue page's data.
CREATE TABLE hospital_settings (
    hs_decimal           int     NOT NULL,  -- decimal places for amounts
    hs_inventory_decimal int     NOT NULL,  -- decimal places for rates
    hs_central_hospital  boolean NOT NULL
);

CREATE TABLE clinic (
    mh_code  varchar(10)  PRIMARY KEY,
    mhc_desc varchar(100) NOT NULL
);

-- ouc_type: S store, D department, C CSSD
CREATE TABLE outlet (
    ou_code  varchar(10)  PRIMARY KEY,
    ouc_desc varchar(100) NOT NULL,
    ouc_type char(1)      NOT NULL,
    mh_code  varchar(10)  NOT NULL REFERENCES clinic
);

CREATE TABLE item_category (
    mc_code      varchar(10)  PRIMARY KEY,
    mcc_desc     varchar(100) NOT NULL,
    mcc_batchrqd char(1)      NOT NULL  -- Y: a batch must be picked
);

-- itc_mrptype: N per unit, B per box of pack x strip units, S per strip; itn_breakqty loose pieces in a unit
CREATE TABLE item (
    it_code       varchar(20)  PRIMARY KEY,
    itc_desc      varchar(200) NOT NULL,
    mc_code       varchar(10)  NOT NULL REFERENCES item_category,
    tx_code       varchar(10)  NOT NULL DEFAULT '',
    itc_mrptype   char(1)      NOT NULL,
    itc_breakable char(1)      NOT NULL DEFAULT 'N',
    itn_breakqty  numeric      NOT NULL DEFAULT 0,
    itn_strip     numeric      NOT NULL DEFAULT 1,
    itn_pack      numeric      NOT NULL DEFAULT 1,
    it_cssd       int          NOT NULL DEFAULT 0
);

-- A batch in an outlet, known by the document it came in with (doctype, docno, slno).
CREATE TABLE item_stock (
    ou_code      varchar(10) NOT NULL REFERENCES outlet,
    itc_doctype  varchar(5)  NOT NULL,
    itc_docno    varchar(20) NOT NULL,
    itc_slno     int         NOT NULL,
    it_code      varchar(20) NOT NULL REFERENCES item,
    itc_batchno  varchar(30) NOT NULL,
    itd_expdate  date        NOT NULL,
    itn_qty      numeric     NOT NULL,
    itn_loose    numeric     NOT NULL DEFAULT 0,
    itn_mrp      numeric     NOT NULL,
    PRIMARY KEY (ou_code, itc_doctype, itc_docno, itc_slno)
);

CREATE TABLE dept_request (
    src_slno    serial      PRIMARY KEY,
    rq_date     date        NOT NULL DEFAULT current_date,
    rq_oucode   varchar(10) NOT NULL REFERENCES outlet,  -- requesting outlet
    rq_store    varchar(10) NOT NULL REFERENCES outlet,
    rq_status   char(1)     NOT NULL DEFAULT 'P'         -- P pending, I issued
);

CREATE TABLE dept_request_item (
    src_slno  int         NOT NULL REFERENCES dept_request,
    rq_lineno int         NOT NULL,
    it_code   varchar(20) NOT NULL REFERENCES item,
    rq_qty    numeric     NOT NULL,
    PRIMARY KEY (src_slno, rq_lineno)
);

CREATE SEQUENCE dept_issue_no_seq;

CREATE TABLE dept_issue (
    imc_slno        serial       PRIMARY KEY,
    im_no           varchar(6)   NOT NULL DEFAULT lpad(nextval('dept_issue_no_seq')::text, 6, '0'),
    imd_date        timestamp    NOT NULL DEFAULT now(),
    imc_from_oucode varchar(10)  NOT NULL REFERENCES outlet,
    imc_from_mhcode varchar(10)  NOT NULL REFERENCES clinic,
    imc_oucode      varchar(10)  NOT NULL REFERENCES outlet,
    imc_destmhcode  varchar(10)  NOT NULL REFERENCES clinic,
    imc_recv        varchar(30)  NOT NULL DEFAULT '',
    imc_user        varchar(100) NOT NULL,
    imc_amount      numeric      NOT NULL,
    src_slno        int          REFERENCES dept_request,
    imc_cancel      char(1)      NOT NULL DEFAULT 'N',
    imc_received    char(1)      NOT NULL DEFAULT 'N'   -- Y once the receiving outlet took it in
);

-- imd_opened: whole units opened into loose to issue imd_loose
CREATE TABLE dept_issue_item (
    imc_slno      int         NOT NULL REFERENCES dept_issue,
    imd_lineno    int         NOT NULL,
    it_code       varchar(20) NOT NULL REFERENCES item,
    alt_itcode    varchar(20) REFERENCES item,
    itc_doctype   varchar(5)  NOT NULL,
    itc_docno     varchar(20) NOT NULL,
    itc_slno      int         NOT NULL,
    itc_batchno   varchar(30) NOT NULL,
    imd_qty       numeric     NOT NULL,
    imd_loose     numeric     NOT NULL,
    imd_opened    numeric     NOT NULL,
    itn_mrp       numeric     NOT NULL,
    itn_strip     numeric     NOT NULL,
    itn_pack      numeric     NOT NULL,
    itc_mrptype   char(1)     NOT NULL,
    itc_breakable char(1)     NOT NULL,
    itn_breakqty  numeric     NOT NULL,
    mc_code       varchar(10) NOT NULL,
    tx_code       varchar(10) NOT NULL,
    imd_amount    numeric     NOT NULL,
    PRIMARY KEY (imc_slno, imd_lineno)
);

-- A month whose stock process is done for an outlet (mp_type O: outlet)
CREATE TABLE monthly_process (
    ou_code  varchar(10) NOT NULL REFERENCES outlet,
    mp_month date        NOT NULL,
    mp_type  char(1)     NOT NULL,
    PRIMARY KEY (ou_code, mp_month, mp_type)
);

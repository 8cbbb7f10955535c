-- Bill View's database: the hospital (one row, which the page reads) and its bills.
CREATE TABLE hospital (
    hoc_name    text    NOT NULL,
    hoc_address text    NOT NULL,
    hoc_phone   text    NOT NULL,
    hoc_decimal integer NOT NULL
);

INSERT INTO hospital (hoc_name, hoc_address, hoc_phone, hoc_decimal)
VALUES ('City Hospital', '12 Main Road', '+1 555 0100', 2);

-- mod_code: O = OP, I = IP, P = Pharmacy, B = Billing.
CREATE TABLE bills (
    op_no         text      PRIMARY KEY,
    pt_no         text      NOT NULL,
    ptc_ptname    text      NOT NULL,
    mod_code      char(1)   NOT NULL CHECK (mod_code IN ('O', 'I', 'P', 'B')),
    opd_date      timestamp NOT NULL,
    doc_name      text,
    cuc_name      text,
    inc_desc      text,
    opn_gross     numeric(14, 3) NOT NULL DEFAULT 0,
    opn_discount  numeric(14, 3) NOT NULL DEFAULT 0,
    credit        numeric(14, 3) NOT NULL DEFAULT 0,
    rpn_ptpayable numeric(14, 3) NOT NULL DEFAULT 0,
    dueamt        numeric(14, 3) NOT NULL DEFAULT 0,
    receive       numeric(14, 3) NOT NULL DEFAULT 0
);

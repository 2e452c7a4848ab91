-- The pharmacy store's purchase orders and their follow-ups. Loading it drops and makes the
-- tables afresh, so sample-data.sql is loaded after it.
DROP TABLE IF EXISTS po_followup, po_item, purchase_order, item, item_category, supplier, store_counter, hospital, user_rights;

CREATE TABLE hospital (
    ho_code varchar(10) PRIMARY KEY,
    ho_name varchar(100) NOT NULL,
    round_digits integer NOT NULL DEFAULT 2,
    cancel_remark varchar(1) NOT NULL DEFAULT 'N'          -- Y: closing an item needs remarks
);

CREATE TABLE store_counter (
    stc_code varchar(10) PRIMARY KEY,
    stc_desc varchar(100) NOT NULL,
    ho_code varchar(10) NOT NULL REFERENCES hospital,
    approval_required varchar(1) NOT NULL DEFAULT 'N'
);

CREATE TABLE supplier (
    suc_code varchar(10) PRIMARY KEY,
    suc_name varchar(100) NOT NULL,
    suc_add varchar(250) NOT NULL DEFAULT '',
    suc_phone varchar(30) NOT NULL DEFAULT ''
);

CREATE TABLE item_category (
    mcc_code varchar(10) PRIMARY KEY,
    mcc_alias varchar(50) NOT NULL
);

CREATE TABLE item (
    it_code varchar(10) PRIMARY KEY,
    itc_desc varchar(100) NOT NULL,
    mcc_code varchar(10) REFERENCES item_category
);

CREATE TABLE purchase_order (
    poc_slno serial PRIMARY KEY,
    po_no varchar(20) NOT NULL,
    pod_date date NOT NULL,
    stc_code varchar(10) NOT NULL REFERENCES store_counter,
    suc_code varchar(10) NOT NULL REFERENCES supplier,
    pod_edd date NOT NULL,                                 -- expected delivery date
    poc_status varchar(1) NOT NULL DEFAULT 'O'             -- O open, C closed
);

CREATE TABLE po_item (
    poc_slno integer NOT NULL REFERENCES purchase_order,
    it_code varchar(10) NOT NULL REFERENCES item,
    pdn_qty integer NOT NULL,
    pdn_free integer NOT NULL DEFAULT 0,
    t_dlydate date NOT NULL,                               -- the item's delivery date in the order
    poc_cancel varchar(1) NOT NULL DEFAULT '',             -- C: closed
    poc_remark varchar(250) NOT NULL DEFAULT '',
    PRIMARY KEY (poc_slno, it_code)
);

-- A follow-up of a whole order (it_code '') or of one of its items.
CREATE TABLE po_followup (
    pof_slno serial PRIMARY KEY,
    poc_slno integer NOT NULL REFERENCES purchase_order,
    it_code varchar(10) NOT NULL DEFAULT '',
    pod_deldate date NOT NULL,                             -- expected delivery date told
    poc_remark varchar(1000) NOT NULL DEFAULT '',
    poc_cancel varchar(1) NOT NULL DEFAULT ''              -- C: this follow-up closed the item
);

CREATE TABLE user_rights (
    ho_code varchar(10) NOT NULL,
    us_code varchar(10) NOT NULL,
    mod_code varchar(10) NOT NULL,
    menu_type varchar(1) NOT NULL,
    menu_name varchar(100) NOT NULL,
    can_edit varchar(1) NOT NULL DEFAULT 'Y',
    PRIMARY KEY (ho_code, us_code, mod_code, menu_type, menu_name)
);

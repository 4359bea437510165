-- Blood bank tables used by the Component Wise Blood Bag entry form, with their master data.
-- Bleedings are entered by another screen of the hospital system; none ship here.

CREATE TABLE bb_blood_group (
    bgc_code   varchar(10) PRIMARY KEY,
    bgc_name   varchar(5)  NOT NULL,
    bgc_rhtype varchar(5)  NOT NULL,
    bgc_alias  varchar(20) NOT NULL            -- the text shown for the RH type
);

-- Days a whole blood bag of a group keeps at a head office.
CREATE TABLE bb_wholeblood_expiry (
    bwe_bgc_code varchar(10) NOT NULL REFERENCES bb_blood_group,
    bwe_hocode   varchar(10) NOT NULL,
    bwe_days     integer     NOT NULL,
    PRIMARY KEY (bwe_bgc_code, bwe_hocode)
);

CREATE TABLE bb_infection (
    bic_code varchar(10) PRIMARY KEY,
    bic_name varchar(60) NOT NULL
);

CREATE TABLE bb_lab_technician (
    lt_code  varchar(10) PRIMARY KEY,
    ltc_desc varchar(60) NOT NULL
);

-- A user's default lab technician.
CREATE TABLE bb_user_lab_technician (
    ult_usercode varchar(20) PRIMARY KEY,
    lt_code      varchar(10) NOT NULL REFERENCES bb_lab_technician
);

CREATE TABLE bb_component (
    bcm_code       varchar(10) PRIMARY KEY,
    bcm_name       varchar(40) NOT NULL,
    bcm_expirydays integer     NOT NULL
);

CREATE TABLE bb_rbc_type (
    brt_code varchar(10) PRIMARY KEY,
    brt_name varchar(40) NOT NULL
);

CREATE TABLE bb_rack (
    brk_code varchar(10) PRIMARY KEY,
    brk_name varchar(40) NOT NULL
);

-- Fields set mandatory, by module and screen.
CREATE TABLE bb_mandatory_field (
    mdc_module varchar(10) NOT NULL,
    mdc_screen varchar(40) NOT NULL,
    mdc_field  varchar(40) NOT NULL,
    PRIMARY KEY (mdc_module, mdc_screen, mdc_field)
);

CREATE TABLE bb_param_setting (
    bps_hocode          varchar(10) PRIMARY KEY,
    bps_infectionstypes varchar(1)  NOT NULL
);

-- Bag numbering modes; the default one is in use.
CREATE TABLE bb_bag_gen_type (
    bgt_code    varchar(10) PRIMARY KEY,
    bgt_default boolean     NOT NULL
);

CREATE TABLE bb_bleeding_details (
    bbbd_code            serial PRIMARY KEY,
    bbbd_hocode          varchar(10) NOT NULL,
    bbbd_bleeddate       date        NOT NULL,
    bbbd_wholebloodbagno varchar(30) NOT NULL,
    bbbd_regptno         varchar(30) NOT NULL,
    bbbd_rack            varchar(30) NOT NULL DEFAULT '',
    bbbd_bloodvolume     numeric     NOT NULL,
    bbbd_segmentno       varchar(30),
    bbbd_lotno           varchar(30),
    bbbd_bgc_code        varchar(10) REFERENCES bb_blood_group,
    bbbd_active          char(1)     NOT NULL DEFAULT 'Y',
    -- infections found when the bag was rejected, "Y" where found
    bbbd_abnormalhb      char(1),
    bbbd_antihiv         char(1),
    bbbd_hbsag           char(1),
    bbbd_hcv             char(1),
    bbbd_highlowbp       char(1),
    bbbd_irregud_antib   char(1),
    bbbd_mp              char(1),
    bbbd_surgical_cause  char(1),
    bbbd_vdrl            char(1)
);

-- Infections found on a rejected bleeding, by code.
CREATE TABLE bb_bleeding_infection (
    bbi_bleedcode integer     NOT NULL REFERENCES bb_bleeding_details,
    bbi_bic_code  varchar(10) NOT NULL REFERENCES bb_infection,
    PRIMARY KEY (bbi_bleedcode, bbi_bic_code)
);

-- A bleeding's separation into components.
CREATE TABLE bb_component_header (
    bcsh_processcode    serial PRIMARY KEY,
    bcsh_bleedcode      integer     NOT NULL UNIQUE REFERENCES bb_bleeding_details,
    bcsh_hocode         varchar(10) NOT NULL,
    bcsh_processdate    date        NOT NULL,
    bcsh_processby      varchar(10),
    bcsh_usercode       varchar(20),
    bcsh_lotno          varchar(30),
    bcsh_bloodgroupname varchar(5),
    bcsh_rhtype         varchar(5),
    bcsh_bloodgroup     varchar(10),
    bcsh_status         varchar(5)
);

-- Its component bags; a sub-component names its parent's component code in bcsd_rootcomponent.
CREATE TABLE bb_component_detail (
    bcsd_code             serial PRIMARY KEY,
    bcsd_processcode      integer     NOT NULL REFERENCES bb_component_header ON DELETE CASCADE,
    bcsd_sortorder        integer     NOT NULL,
    bcsd_component        varchar(10),
    bcsd_type             varchar(10),
    bcsd_bagno            varchar(30),
    bcsd_finalbagno       varchar(30),
    bcsd_bloodvolume      numeric,
    bcsd_bloodper         numeric,
    bcsd_expirydate       date,
    bcsd_expiryperioddays integer,
    bcsd_remarks          varchar(200),
    bcsd_rack             varchar(10),
    bcsd_segmentno        varchar(30),
    bcsd_lotno            varchar(30),
    bcsd_bleededdate      date,
    bcsd_rootcomponent    varchar(10)
);

INSERT INTO bb_blood_group VALUES
    ('APOS', 'A', 'POS', 'Positive'), ('ANEG', 'A', 'NEG', 'Negative'),
    ('BPOS', 'B', 'POS', 'Positive'), ('BNEG', 'B', 'NEG', 'Negative'),
    ('ABPOS', 'AB', 'POS', 'Positive'), ('ABNEG', 'AB', 'NEG', 'Negative'),
    ('OPOS', 'O', 'POS', 'Positive'), ('ONEG', 'O', 'NEG', 'Negative');

INSERT INTO bb_wholeblood_expiry SELECT bgc_code, 'HO1', 35 FROM bb_blood_group;

INSERT INTO bb_infection VALUES
    ('H003', 'Abnormal Hb'), ('A001', 'Anti HIV'), ('H001', 'HBsAg'), ('H002', 'HCV'),
    ('B001', 'High / Low BP'), ('I001', 'Irregular Antibodies'), ('M001', 'Malaria Parasite'),
    ('V001', 'VDRL'), ('S001', 'Surgical Cause'), ('C001', 'CMV');

INSERT INTO bb_lab_technician VALUES ('LT01', 'Anna Thomas'), ('LT02', 'Ravi Kumar');
INSERT INTO bb_user_lab_technician VALUES ('ADMIN', 'LT01');

INSERT INTO bb_component VALUES
    ('C01', 'RBC', 42), ('C02', 'FFP', 365), ('C03', 'Platelets', 5), ('C04', 'Cryo', 365);
INSERT INTO bb_rbc_type VALUES ('T01', 'PRBC'), ('T02', 'Washed'), ('T03', 'Leucoreduced');
INSERT INTO bb_rack VALUES ('R01', 'Rack 1'), ('R02', 'Rack 2'), ('R03', 'Freezer 1');

INSERT INTO bb_mandatory_field VALUES ('BB', 'ENTERBLEEDINGDETAILS', 'BB_Rack');
INSERT INTO bb_param_setting VALUES ('HO1', 'N');
INSERT INTO bb_bag_gen_type VALUES ('AUTO', false), ('TYPE1', true), ('TYPE2', false);

-- The tables that the theatre calendar reads.
CREATE TABLE hospital (
    hospital_name     text NOT NULL,
    hospital_address1 text,
    hospital_address2 text,
    hospital_address3 text,
    hospital_address4 text,
    hospital_phone    text,
    hospital_web      text,
    hospital_email    text
);

CREATE TABLE theatre (
    th_code  text PRIMARY KEY,
    thc_desc text NOT NULL,
    ou_code  text NOT NULL,
    mh_code  text NOT NULL
);

CREATE TABLE operating_table (
    ot_code  text PRIMARY KEY,
    otc_desc text NOT NULL,
    th_code  text NOT NULL REFERENCES theatre
);

CREATE TABLE theatre_booking (
    th_code     text NOT NULL REFERENCES theatre,
    ot_code     text NOT NULL REFERENCES operating_table,
    tbd_date    timestamp NOT NULL,
    tbd_enddate timestamp NOT NULL,
    thn_hours   numeric(4,2) NOT NULL,
    src_desc    text NOT NULL,
    tbc_status  text NOT NULL
);

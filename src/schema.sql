-- Tables of the OT Booking Status Report. The names in capitals are quoted, so they stay as the page binds them.
CREATE TABLE theatre_master (
    "TH_CODE" varchar(10) PRIMARY KEY,
    "THC_DESC" varchar(100) NOT NULL
);

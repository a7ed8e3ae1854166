-- Tables of the OT Booking Status Report. The names in capitals are quoted, so they stay as the page binds them.
CREATE TABLE theatre_master (
    "TH_CODE" varchar(10) PRIMARY KEY,
    "THC_DESC" varchar(100) NOT NULL
);
CREATE TABLE ot_booking (
    "BOOKING_NO" integer PRIMARY KEY,
    "BOOKING_DATE" date NOT NULL,
    "TH_CODE" varchar(10) NOT NULL REFERENCES theatre_master,
    "PATIENT_NAME" varchar(100) NOT NULL,
    "SURGERY" varchar(200) NOT NULL,
    "STATUS" varchar(20) NOT NULL -- Booked, Confirmed, Cancelled or Completed
);

-- Medical records department database: the tables the requested chart issue page reads and writes.
-- The start creates the database from this file when there is none.

-- Flags hold 'Y' or 'N'. Dates are text as 'yyyy-MM-dd HH:mm:ss' (DATE columns 'yyyy-MM-dd').
CREATE TABLE MRD_SETTINGS (
    ID INTEGER PRIMARY KEY,
    SERVICENO_RIGHTS TEXT NOT NULL,      -- show the Service No column
    MRDNO_RIGHTS TEXT NOT NULL,          -- show the MRD No column
    CHART_APPROVAL TEXT NOT NULL,        -- only users with menu CHARTREQAPPROVAL chart out direct requisitions
    LAST_EMR_DAYS INTEGER NOT NULL,      -- a consultation through EMR within these days marks the patient
    AUTO_REFRESH TEXT NOT NULL,
    AUTO_REFRESH_SECONDS INTEGER NOT NULL,
    TOKEN_OR_TIME TEXT NOT NULL,         -- 'Y': consultations are numbered by token
    PTNO_PREFIX TEXT NOT NULL,           -- patient numbers are the prefix and zero-padded digits
    PTNO_LENGTH INTEGER NOT NULL
);
INSERT INTO MRD_SETTINGS VALUES (1, 'Y', 'Y', 'N', 30, 'Y', 120, 'Y', 'PT', 10);

CREATE TABLE USER_MENU (
    HOCODE TEXT NOT NULL,
    USERCODE TEXT NOT NULL,
    MODULE TEXT NOT NULL,
    CMENU_UNIQUEID TEXT NOT NULL
);

CREATE TABLE DOCTOR (
    DOCODE TEXT PRIMARY KEY,
    DONAME TEXT NOT NULL,
    DPC_DESC TEXT                        -- department
);

CREATE TABLE PATIENT (
    PTNO TEXT PRIMARY KEY,
    PTNAME TEXT NOT NULL,
    PTC_DESC TEXT,                       -- patient type
    PTC_SERVNO TEXT,
    PTC_MRDSERNO TEXT,
    RACK TEXT,
    CHART_MISSING TEXT NOT NULL DEFAULT 'N',
    SCANNED TEXT NOT NULL DEFAULT 'N',
    MLC TEXT NOT NULL DEFAULT 'N'
);

-- Direct chart requisitions.
CREATE TABLE CHART_REQUEST (
    SLNO INTEGER PRIMARY KEY,
    PTNO TEXT NOT NULL REFERENCES PATIENT,
    DOCODE TEXT REFERENCES DOCTOR,
    REQDATE DATETIME NOT NULL,
    REQBY TEXT,
    OUTLET TEXT,
    REQREMARKS TEXT,
    VISITTYPE TEXT NOT NULL DEFAULT 'OP', -- 'OP' or 'IP'
    EMERGENCY TEXT NOT NULL DEFAULT 'N',
    CHARTPRINT TEXT NOT NULL DEFAULT 'N'
);

CREATE TABLE CONSULTATION (
    SLNO INTEGER NOT NULL,
    DOCODE TEXT NOT NULL REFERENCES DOCTOR,
    PTNO TEXT NOT NULL REFERENCES PATIENT,
    VISITDATE DATETIME NOT NULL,
    SESION TEXT,
    TOKEN_CHK TEXT NOT NULL DEFAULT 'Y',  -- 'Y': show TOKEN, else TSLNO
    TOKEN TEXT,
    TSLNO INTEGER,
    CHECKINSLNO INTEGER,
    BK_SLNO INTEGER,                     -- the appointment it came from; NULL for a direct visit
    REFDOCODE TEXT NOT NULL DEFAULT 'N', -- referring doctor of a cross consult, 'N' for none
    EMERGENCY TEXT NOT NULL DEFAULT 'N',
    BARCODE TEXT NOT NULL DEFAULT 'N',
    VISITCANCEL TEXT NOT NULL DEFAULT 'N',
    EMR TEXT NOT NULL DEFAULT 'N',
    USC_NAME TEXT,                       -- user who made the consultation
    CNC_DESC TEXT,                       -- consultation type
    MRDREMARKS TEXT,
    CHARTPRINT TEXT NOT NULL DEFAULT 'N',
    PRIMARY KEY (SLNO, DOCODE)
);

-- Appointments (advance bookings).
CREATE TABLE APPOINTMENT (
    CSCODE TEXT NOT NULL,
    DOCODE TEXT NOT NULL REFERENCES DOCTOR,
    DONTOKEN INTEGER NOT NULL,
    PTDDATE DATE NOT NULL,
    PTNO TEXT NOT NULL REFERENCES PATIENT,
    BK_SLNO INTEGER NOT NULL,
    SESION TEXT,
    BOOKEDBY TEXT,
    EMERGENCY TEXT NOT NULL DEFAULT 'N',
    CHARTPRINT TEXT NOT NULL DEFAULT 'N',
    PRIMARY KEY (CSCODE, DOCODE, DONTOKEN, PTDDATE)
);

-- Charts issued from the records room. SOURCE says which list the chart out came from and which columns hold its row's key:
-- 'PENDING' REF_SLNO; 'CONSULT' REF_SLNO and DOCODE; 'APP' CSCODE, DOCODE, REF_SLNO (the token) and PTDDATE.
CREATE TABLE CHART_OUT (
    SLNO INTEGER PRIMARY KEY AUTOINCREMENT,
    SOURCE TEXT NOT NULL,
    REF_SLNO INTEGER NOT NULL,
    DOCODE TEXT,
    CSCODE TEXT,
    PTDDATE DATE,
    PTNO TEXT NOT NULL REFERENCES PATIENT,
    CTYPE TEXT NOT NULL,                 -- 'OP' or 'IP'
    TAKENBY TEXT NOT NULL,
    REMARKS TEXT,                        -- typed at the chart out; the row's description edits it
    OUTDATE DATETIME NOT NULL
);

-- Test data: dates relative to today. PT00000002's chart is missing; PT00000001 has two consultations today.
INSERT INTO USER_MENU VALUES ('HO1', 'APPROVER', 'MD', 'CHARTREQAPPROVAL');
INSERT INTO DOCTOR VALUES ('D01', 'Dr. Ravi', 'Cardiology'), ('D02', 'Dr. Sara', 'Orthopaedics');
INSERT INTO PATIENT (PTNO, PTNAME, PTC_DESC, PTC_SERVNO, PTC_MRDSERNO, RACK, CHART_MISSING, SCANNED, MLC) VALUES
    ('PT00000001', 'Anna Joseph', 'General', 'S-11', 'M-101', 'R1', 'N', 'Y', 'N'),
    ('PT00000002', 'Babu Raj', 'General', 'S-12', 'M-102', 'R2', 'Y', 'N', 'Y'),
    ('PT00000003', 'Celine Mathew', 'Staff', 'S-13', 'M-103', 'R3', 'N', 'N', 'N'),
    ('PT00000004', 'Dev Kumar', 'General', 'S-14', 'M-104', 'R4', 'N', 'N', 'N');
INSERT INTO CHART_REQUEST (SLNO, PTNO, DOCODE, REQDATE, REQBY, OUTLET, REQREMARKS, VISITTYPE, EMERGENCY) VALUES
    (1, 'PT00000004', 'D01', datetime(date('now', 'localtime'), '+11 hours'), 'Nurse Mary', 'Ward 3', 'Needed for surgery', 'IP', 'Y'),
    (2, 'PT00000003', 'D02', datetime(date('now', 'localtime'), '-3 days', '+10 hours'), 'Dr. Sara', 'OPD 1', NULL, 'OP', 'N'),
    (3, 'PT00000002', 'D01', datetime(date('now', 'localtime'), '+10 hours'), 'Nurse Mary', 'Ward 3', NULL, 'IP', 'N');
INSERT INTO CONSULTATION (SLNO, DOCODE, PTNO, VISITDATE, SESION, TOKEN, TSLNO, CHECKINSLNO, BK_SLNO, EMR, USC_NAME, CNC_DESC, CHARTPRINT) VALUES
    (101, 'D01', 'PT00000001', datetime(date('now', 'localtime'), '+9 hours'), 'Morning', 'A5', 5, 1, NULL, 'Y', 'Front Desk', 'New', 'N'),
    (102, 'D02', 'PT00000001', datetime(date('now', 'localtime'), '+10 hours'), 'Morning', 'B2', 2, 2, 501, 'N', 'Front Desk', 'Review', 'Y'),
    (103, 'D01', 'PT00000002', datetime(date('now', 'localtime'), '+11 hours'), 'Morning', 'A6', 6, 3, NULL, 'N', 'Front Desk', 'New', 'N'),
    (104, 'D02', 'PT00000003', datetime(date('now', 'localtime'), '-5 days', '+16 hours'), 'Evening', 'B9', 9, 4, NULL, 'N', 'Front Desk', 'New', 'N');
INSERT INTO APPOINTMENT (CSCODE, DOCODE, DONTOKEN, PTDDATE, PTNO, BK_SLNO, SESION, BOOKEDBY) VALUES
    ('CS1', 'D01', 7, date('now', 'localtime'), 'PT00000003', 601, 'Morning', 'Call Centre'),
    ('CS1', 'D02', 8, date('now', 'localtime', '+1 day'), 'PT00000004', 602, 'Evening', 'Call Centre');

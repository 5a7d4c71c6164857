-- A small set of equipment, templates and bookings for the hospital HO1.
USE theatre;

INSERT INTO EQUIPMENT_MASTER (EQ_CODE, EQ_NAME, EQ_TYPE) VALUES
    ('EQ001', 'Anaesthesia Machine', 'Anaesthesia'),
    ('EQ002', 'Patient Monitor', 'Monitoring'),
    ('EQ003', 'Electrosurgical Unit', 'Surgical'),
    ('EQ004', 'Suction Apparatus', 'Surgical'),
    ('EQ005', 'C-Arm Image Intensifier', 'Imaging'),
    ('EQ006', 'Laparoscopy Tower', 'Endoscopy'),
    ('EQ007', 'Infusion Pump', 'Monitoring'),
    ('EQ008', 'Defibrillator', 'Emergency');

INSERT INTO EQUIPMENT_TEMPLATE (ETN_SLNO, ETC_DESC) VALUES
    (1, 'General Surgery'),
    (2, 'Laparoscopic Surgery'),
    (3, 'Orthopaedic Surgery (no equipment yet)');

INSERT INTO EQUIPMENT_TEMPLATE_DETAIL (ETN_SLNO, EQ_CODE, PRIORITY) VALUES
    (1, 'EQ001', 1), (1, 'EQ002', 2), (1, 'EQ003', 3), (1, 'EQ004', 4),
    (2, 'EQ001', 1), (2, 'EQ006', 2), (2, 'EQ002', 3);

-- Booking 1 is open with equipment saved, 2 is completed, 3 is open with none.
INSERT INTO THEATRE_BOOKING (TB_SLNO, HO_CODE, COMPLETED) VALUES
    (1, 'HO1', 0), (2, 'HO1', 1), (3, 'HO1', 0);

INSERT INTO RESOURCE_ASSIGNMENT (TB_SLNO, RESOURCE_TYPE, RESOURCE_CODE, PRIORITY, HO_CODE, USER_CODE) VALUES
    (1, 'EQ', 'EQ002', 1, 'HO1', 'ADMIN'),
    (1, 'EQ', 'EQ008', 2, 'HO1', 'ADMIN'),
    (2, 'EQ', 'EQ001', 1, 'HO1', 'ADMIN');

-- Sample data to try every job of the Medicine Favourite page. Bill dates follow the day it is loaded.
INSERT INTO department VALUES ('GM', 'General Medicine'), ('PAED', 'Paediatrics');
INSERT INTO doctor VALUES ('D001', 'ANITA MENON', 'GM'), ('D002', 'RAHUL VARMA', 'GM'), ('D003', 'SARA THOMAS', 'PAED'), ('D004', 'JOHN MATHEW', 'PAED');
INSERT INTO med_category VALUES ('TAB', 'Tablets'), ('SYR', 'Syrups'), ('INJ', 'Injections');
INSERT INTO med_group VALUES ('ANALG', 'Analgesics'), ('ANTIB', 'Antibiotics'), ('ANTAC', 'Antacids');
INSERT INTO medicine VALUES
    ('M001', 'Paracetamol 500mg Tablet', 'TAB', 'ANALG'), ('M002', 'Ibuprofen 400mg Tablet', 'TAB', 'ANALG'),
    ('M003', 'Diclofenac 50mg Tablet', 'TAB', 'ANALG'), ('M004', 'Amoxicillin 500mg Capsule', 'TAB', 'ANTIB'),
    ('M005', 'Azithromycin 500mg Tablet', 'TAB', 'ANTIB'), ('M006', 'Pantoprazole 40mg Tablet', 'TAB', 'ANTAC'),
    ('M007', 'Ranitidine 150mg Tablet', 'TAB', 'ANTAC'), ('M008', 'Paracetamol Syrup 120mg/5ml', 'SYR', 'ANALG'),
    ('M009', 'Amoxicillin Syrup 125mg/5ml', 'SYR', 'ANTIB'), ('M010', 'Antacid Gel Syrup', 'SYR', 'ANTAC'),
    ('M011', 'Ceftriaxone 1g Injection', 'INJ', 'ANTIB'), ('M012', 'Diclofenac 75mg Injection', 'INJ', 'ANALG'),
    ('M013', 'Pantoprazole 40mg Injection', 'INJ', 'ANTAC'), ('M014', 'Gentamicin 80mg Injection', 'INJ', 'ANTIB'),
    ('M015', 'Aceclofenac 100mg Tablet', 'TAB', 'ANALG'), ('M016', 'Cefixime 200mg Tablet', 'TAB', 'ANTIB'),
    ('M017', 'Omeprazole 20mg Capsule', 'TAB', 'ANTAC'), ('M018', 'Tramadol 50mg Capsule', 'TAB', 'ANALG'),
    ('M019', 'Ciprofloxacin 500mg Tablet', 'TAB', 'ANTIB'), ('M020', 'Ibuprofen Syrup 100mg/5ml', 'SYR', 'ANALG'),
    ('M021', 'Cefixime Syrup 50mg/5ml', 'SYR', 'ANTIB'), ('M022', 'Sucralfate Syrup', 'SYR', 'ANTAC'),
    ('M023', 'Paracetamol 1g Injection', 'INJ', 'ANALG'), ('M024', 'Ranitidine 50mg Injection', 'INJ', 'ANTAC');
INSERT INTO external_medicine VALUES (101, 'Herbal Cough Syrup'), (102, 'Vitamin D3 Sachet'), (103, 'Calcium Tablet'), (104, 'Zinc Syrup');
INSERT INTO uom VALUES ('TAB', 'Tablet'), ('ML', 'ml'), ('CAP', 'Capsule'), ('VIAL', 'Vial');
INSERT INTO frequency VALUES ('OD', 'Once daily'), ('BD', 'Twice daily'), ('TDS', 'Thrice daily'), ('SOS', 'When needed');
INSERT INTO hospital VALUES ('H01', 'City Hospital'), ('H02', 'Lake View Hospital'), ('H03', 'Hill Side Clinic');
INSERT INTO user_hospital VALUES ('admin', 'H01'), ('admin', 'H02');
INSERT INTO bill VALUES
    ('B001', CURRENT_DATE, 'H01', 'D001', 'O'), ('B002', CURRENT_DATE - 3, 'H01', 'D001', 'I'),
    ('B003', CURRENT_DATE - 10, 'H02', 'D001', 'O'), ('B004', CURRENT_DATE, 'H02', 'D002', 'O');
INSERT INTO bill_medicine VALUES
    ('B001', 'M001'), ('B001', 'M004'), ('B002', 'M001'), ('B002', 'M011'), ('B002', 'M013'),
    ('B003', 'M006'), ('B003', 'M008'), ('B004', 'M002');
INSERT INTO doctor_med_fav VALUES
    ('D001', 'M002', 'O', 'TAB', '1', 'BD', 5, 'D', 'After food', 'admin'),
    ('D001', 'M011', 'I', 'VIAL', '1', 'OD', 3, 'D', NULL, 'admin');
INSERT INTO dept_med_fav VALUES ('GM', 'M006', 'O', 'TAB', '1', 'OD', 1, 'M', 'Before breakfast', 'admin');
INSERT INTO doctor_extmed_fav VALUES ('D001', 102, 'O', NULL, '1', 'OD', 4, 'W', NULL, 'admin');

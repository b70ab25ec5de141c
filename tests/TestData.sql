-- Test doctors, a department, bills and favourites with fixed dates; laid anew before each test.
DELETE FROM bill_medicine WHERE bill_no LIKE 'TB%';
DELETE FROM bill WHERE bill_no LIKE 'TB%';
DELETE FROM doctor_med_fav WHERE owner_code LIKE 'T0%';
DELETE FROM doctor_extmed_fav WHERE owner_code LIKE 'T0%';
DELETE FROM dept_med_fav WHERE owner_code = 'TDEP';
DELETE FROM dept_extmed_fav WHERE owner_code = 'TDEP';
DELETE FROM doctor WHERE docode LIKE 'T0%';
DELETE FROM department WHERE dept_code = 'TDEP';
INSERT INTO department VALUES ('TDEP', 'Test Department');
INSERT INTO doctor VALUES ('T01', 'TEST DOCTOR ONE', 'TDEP'), ('T02', 'TEST DOCTOR TWO', 'TDEP'), ('T03', 'TEST DOCTOR THREE', 'TDEP');
INSERT INTO bill VALUES
    ('TB1', '2026-01-10', 'H01', 'T01', 'O'), ('TB2', '2026-01-15', 'H01', 'T01', 'I'), ('TB3', '2026-01-20', 'H02', 'T01', 'O'),
    ('TB4', '2026-01-09', 'H01', 'T01', 'O'), ('TB5', '2026-01-21', 'H01', 'T01', 'O'), ('TB6', '2026-01-12', 'H01', 'T02', 'O');
INSERT INTO bill_medicine VALUES
    ('TB1', 'M001'), ('TB1', 'M002'), ('TB2', 'M002'), ('TB2', 'M011'), ('TB3', 'M006'), ('TB4', 'M008'), ('TB5', 'M009'), ('TB6', 'M013');
INSERT INTO doctor_med_fav VALUES
    ('T01', 'M014', 'O', 'VIAL', '2', 'BD', 3, 'D', 'Test remark', 'admin'),
    ('T01', 'M011', 'I', 'VIAL', '1', 'OD', 5, 'D', NULL, 'admin');
INSERT INTO dept_med_fav VALUES ('TDEP', 'M003', 'O', 'TAB', '1', 'TDS', NULL, NULL, NULL, 'admin');
INSERT INTO doctor_extmed_fav VALUES ('T01', 103, 'O', 'TAB', '1', 'OD', NULL, NULL, NULL, 'admin');

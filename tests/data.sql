-- The tests' own small data; dates are relative to now.
TRUNCATE testresult, bill, prescription, subtest, procedure, visit, patient, doctor, users, nursingstation;
INSERT INTO nursingstation VALUES ('NS1', 'Ward A', 'OU1'), ('NS2', 'Intensive Care', 'OU2'), ('NS3', 'Day Care', 'OU3');
INSERT INTO users VALUES ('U1', 'Anna Nurse'), ('U2', 'Ben Clerk');
INSERT INTO doctor VALUES ('D1', 'Dr.', 'Asha Menon', 'MBBS, MD');
INSERT INTO patient VALUES
    ('MR00000001', 'John D''Souza', '5550001', 'M', '1980-05-01'),
    ('MR00000002', 'Mary Thomas <Baby>', '5550002', 'F', '1990-01-01'),
    ('MR00000003', 'Old Patient', '5550003', 'M', '1950-01-01');
INSERT INTO procedure VALUES ('CBC', 'Complete Blood Count', 'L'), ('LFT', 'Liver Function Test', 'L'), ('XRAY', 'Chest X-Ray', 'R');
INSERT INTO subtest VALUES ('CBC', 'HB', 'Haemoglobin'), ('CBC', 'WBC', 'White Cell Count'),
    ('LFT', 'ALT', 'Alanine Transaminase'), ('LFT', 'AST', 'Aspartate Transaminase');
INSERT INTO prescription VALUES
    (1, 'MR00000001', 'D1', 'U1', now() - interval '2 hours'),
    (2, 'MR00000002', 'D1', 'U2', now() - interval '3 hours'),
    (3, 'MR00000003', 'D1', 'U1', now() - interval '10 days');
INSERT INTO bill VALUES
    ('B1', 'MR00000001', 'CBC', 1, 'NS1', 1, NULL, now() - interval '1 hour'),
    ('B2', 'MR00000002', 'LFT', 2, 'NS2', 1, NULL, now() - interval '2 hours'),
    ('B3', 'MR00000002', 'XRAY', NULL, 'NS1', 1, 'SC3', now() - interval '90 minutes'),
    ('B4', 'MR00000003', 'XRAY', 3, 'NS1', 1, 'SC4', now() - interval '9 days'),
    ('B5', 'MR00000001', 'XRAY', 1, 'NS3', 1, 'SC5', now() - interval '3 hours');
INSERT INTO testresult VALUES
    ('B1', 'HB', 'Y', now() - interval '30 minutes', 'A', false, false, false, NULL),
    ('B2', 'ALT', 'N', NULL, 'N', false, false, true, 'Sample haemolysed'),
    ('B2', 'AST', 'N', NULL, 'N', false, false, true, 'Sample haemolysed'),
    ('B3', 'XRAY', 'Y', now() - interval '1 hour', 'P', false, false, false, NULL),
    ('B4', 'XRAY', 'Y', now() - interval '8 days', 'N', true, true, false, NULL),
    ('B5', 'XRAY', 'N', NULL, 'N', false, false, true, 'Patient moved');

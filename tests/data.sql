-- The tests' patient RT1: two visits, three results in two groups.
DELETE FROM radiology_result WHERE pt_no = 'RT1';
INSERT INTO radiology_result (pt_no, visit_no, visit_date, doctor_code, doctor_name, group_name, investigation, result_text) VALUES
    ('RT1', '11', '2026-01-10', 'D01', 'Dr. Asha Rao', 'USG', 'USG Abdomen', 'Normal study'),
    ('RT1', '12', '2026-03-05', 'D02', 'Dr. Ben Ito', 'USG', 'USG Pelvis', 'No free fluid'),
    ('RT1', '12', '2026-03-05', 'D02', 'Dr. Ben Ito', 'X-RAY', 'Chest PA', 'Nodule < 5 mm & clear angles');

-- Stand-in hospital data: a small made-up hospital group that the start command and the tests load over
-- src/Schema.sql. Not real data. Users: DR1 (a doctor, one hospital), NUR1 (two hospitals), NODOC (no doctors,
-- no rights).
INSERT INTO hospital VALUES ('HO1', 'City Care Group', false, 'N', '1 Main Street', 'Ernakulam', 'Kerala', '682011', 5);

INSERT INTO multi_hospital VALUES
    ('MH1', 'City Care Hospital', '12 Park Road', 'Riverside', 'Kochi', '682001'),
    ('MH2', 'City Care Clinic', '4 Lake View', 'Aluva', NULL, '683101');

INSERT INTO user_profile VALUES
    ('DR1', 'anita', 'DOC'),
    ('NUR1', 'mary', 'NURSE'),
    ('NODOC', 'guest', 'NONE');

INSERT INTO user_hospital VALUES
    ('DR1', 'MH1', 'D1'),
    ('NUR1', 'MH1', 'D2'),
    ('NUR1', 'MH2', 'D2'),
    ('NODOC', 'MH2', NULL);

INSERT INTO doctor VALUES
    ('D1', 'Dr', 'ANITA MENON', 'MBBS, MD', '9800000001', 'CARDIOLOGY'),
    ('D2', 'Dr', 'RAVI KUMAR', 'MBBS, MS', '9800000002', 'ORTHOPAEDICS'),
    ('D3', 'Dr', 'SARA JOSEPH', 'MBBS, DCH', '9800000003', 'PAEDIATRICS');

INSERT INTO doctor_settings VALUES
    ('D1', true, true, 'Y'),
    ('D2', false, false, 'N');

-- DR1 at MH1: out-patients of D1 and D2, in-patients of D1 and D3.
INSERT INTO marked_doctor VALUES
    ('DR1', 'MH1', 'D1', NULL),
    ('DR1', 'MH1', 'D2', 'O'),
    ('DR1', 'MH1', 'D3', 'I'),
    ('NUR1', 'MH1', 'D2', 'O');

INSERT INTO outlet VALUES ('OU1', 'WARD A', 1), ('OU2', 'INTENSIVE CARE', 2);
INSERT INTO nurse_station VALUES ('NS1', 'OU1'), ('NS2', 'OU1'), ('NS12', 'OU2');
INSERT INTO doctor_nurse_station VALUES ('D1', 'NS1'), ('D1', 'NS2'), ('D3', 'NS12');

INSERT INTO menu_group VALUES (1, 'Clinical', 'WE'), (2, 'Reports', 'WE'), (3, 'Home Tabs', 'WE'), (4, 'Common Lists', 'MIS');

INSERT INTO menu (nsubmenu_id, mg_id, menu_name, menu_url, report_code, cmodule, menu_type, toolbutton, cmenu_uniqueid) VALUES
    (11, 1, 'Vitals', '../EMR/Vitals.aspx?Ou=@Ou_Code&User=@usercode&Name=@username&Ho=@HoCode&Doc=@DoCode', 0, 'EMR', 'R', 'Y', ''),
    (12, 2, 'Census Report', '../MIS/Report.aspx', 7, 'MIS', 'R', 'N', ''),
    (13, 1, 'Lab Portal', '../ExtUrl/Lab.aspx', 0, 'LAB', 'R', 'N', ''),
    (21, 3, 'Out-Patients', '', 0, 'EMR', 'S', 'N', 'OPLIST'),
    (22, 3, 'In-Patients', '', 0, 'EMR', 'S', 'N', 'IPLIST'),
    (23, 3, 'Appointments', '', 0, 'EMR', 'S', 'N', 'APPLIST'),
    (24, 3, 'Patient Search', '', 0, 'EMR', 'S', 'N', 'PATSEARCH'),
    (25, 3, 'External In-Patients', '', 0, 'EMR', 'S', 'N', 'EMPADMIT'),
    (26, 3, 'Pending External Admission', '', 0, 'EMR', 'S', 'N', 'EMPREQUEST'),
    (27, 3, 'Dash Board', '', 0, 'EMR', 'S', 'N', 'EMRDASHBOARD'),
    (31, 4, 'Common Procedures', '', 0, 'MIS', 'R', 'N', 'COMMONPROCD'),
    (32, 4, 'Common Procedures (Department)', '', 0, 'MIS', 'R', 'N', 'COMMONPROCDEPT'),
    (33, 4, 'Common Medicines', '', 0, 'MIS', 'R', 'N', 'COMMONMEDICINE'),
    (34, 4, 'Common Medicines (Department)', '', 0, 'MIS', 'R', 'N', 'COMMONMEDDEPT');

INSERT INTO menu_rights SELECT 'DOC', 'MH1', nsubmenu_id FROM menu WHERE mg_id < 4;
INSERT INTO menu_rights VALUES ('NURSE', 'MH1', 11), ('NURSE', 'MH1', 22), ('NURSE', 'MH2', 12);

INSERT INTO app_settings VALUES ('BILLHISTORYURL', '../MIS/BillHistory.aspx');

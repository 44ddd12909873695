-- Settings and master data the screen cannot work without. Dates are relative to the day it is loaded.
INSERT INTO hospital_settings VALUES (2, 2, true);

INSERT INTO clinic VALUES ('CL01', 'Main Clinic'), ('CL02', 'North Clinic');

INSERT INTO outlet VALUES
    ('ST01', 'Main Store', 'S', 'CL01'),
    ('WD01', 'Ward A', 'D', 'CL01'),
    ('WD02', 'Ward B', 'D', 'CL01'),
    ('CS01', 'CSSD Unit', 'C', 'CL01'),
    ('DY01', 'Dialysis Unit', 'D', 'CL01'),
    ('WD11', 'North Ward', 'D', 'CL02');

INSERT INTO item_category VALUES ('DRG', 'Drugs', 'Y'), ('CON', 'Consumables', 'N'), ('CSD', 'CSSD Sets', 'Y');

INSERT INTO item (it_code, itc_desc, mc_code, tx_code, itc_mrptype, itc_breakable, itn_breakqty, itn_strip, itn_pack, it_cssd) VALUES
    ('PCM500', 'Paracetamol 500mg Tab', 'DRG', 'T5', 'S', 'Y', 10, 10, 1, 0),
    ('AMX250', 'Amoxicillin 250mg Cap', 'DRG', 'T5', 'B', 'N', 0, 10, 10, 0),
    ('SYR100', 'Cough Syrup 100ml', 'DRG', 'T5', 'N', 'Y', 4, 1, 1, 0),
    ('GLV01', 'Surgical Gloves (pair)', 'CON', 'T12', 'N', 'N', 0, 1, 1, 0),
    ('GAU01', 'Gauze Swab', 'CON', 'T12', 'N', 'N', 0, 1, 1, 0),
    ('BND01', 'Crepe Bandage', 'CON', 'T12', 'N', 'N', 0, 1, 1, 0),
    ('CSS01', 'Dressing Set', 'CSD', 'T12', 'N', 'N', 0, 1, 1, 1);

INSERT INTO item_stock (ou_code, itc_doctype, itc_docno, itc_slno, it_code, itc_batchno, itd_expdate, itn_qty, itn_loose, itn_mrp) VALUES
    ('ST01', 'GRN', '1001', 1, 'PCM500', 'PC2301', current_date - 30, 50, 0, 20),
    ('ST01', 'GRN', '1002', 1, 'PCM500', 'PC2402', current_date + 180, 30, 5, 20),
    ('ST01', 'GRN', '1003', 1, 'PCM500', 'PC2405', current_date + 360, 100, 0, 22),
    ('ST01', 'GRN', '1004', 1, 'PCM500', 'PC2210', current_date + 90, 0, 0, 20),
    ('ST01', 'GRN', '1002', 2, 'AMX250', 'AM2401', current_date + 300, 200, 0, 500),
    ('ST01', 'GRN', '1002', 3, 'SYR100', 'SY2401', current_date + 200, 0, 3, 60),
    ('ST01', 'GRN', '1003', 2, 'SYR100', 'SY2402', current_date + 400, 12, 0, 60),
    ('ST01', 'GRN', '1005', 1, 'GLV01', 'GL2401', current_date + 700, 500, 0, 15),
    ('ST01', 'GRN', '1005', 2, 'CSS01', 'CS2401', current_date + 365, 10, 0, 150),
    ('ST01', 'GRN', '1001', 2, 'GAU01', 'GA2301', current_date - 10, 40, 0, 5),
    ('ST01', 'GRN', '1004', 2, 'GAU01', 'GA2404', current_date + 50, 0, 0, 5),
    ('ST01', 'GRN', '1003', 3, 'GAU01', 'GA2403', current_date + 200, 25, 0, 6),
    ('ST01', 'GRN', '1002', 4, 'GAU01', 'GA2402', current_date + 100, 15, 0, 5),
    ('ST01', 'GRN', '1004', 3, 'BND01', 'BN2301', current_date + 100, 0, 0, 30);

-- A pending request of Ward A to the Main Store.
INSERT INTO dept_request (rq_oucode, rq_store) VALUES ('WD01', 'ST01');
INSERT INTO dept_request_item VALUES (1, 1, 'PCM500', 20), (1, 2, 'GLV01', 10);

-- Last month's stock process of the Main Store is done; an issue of that month, one Ward B has taken in, and a cancelled one.
INSERT INTO monthly_process VALUES ('ST01', date_trunc('month', current_date - interval '1 month')::date, 'O');
INSERT INTO dept_issue (imd_date, imc_from_oucode, imc_from_mhcode, imc_oucode, imc_destmhcode, imc_recv, imc_user, imc_amount, imc_received) VALUES
    (date_trunc('month', current_date - interval '1 month') + interval '2 days', 'ST01', 'CL01', 'WD01', 'CL01', 'Nurse Asha', 'store user', 150, 'N'),
    (current_date, 'ST01', 'CL01', 'WD02', 'CL01', 'Nurse Bina', 'store user', 75, 'Y');
INSERT INTO dept_issue (imd_date, imc_from_oucode, imc_from_mhcode, imc_oucode, imc_destmhcode, imc_recv, imc_user, imc_amount, imc_cancel) VALUES
    (current_date, 'ST01', 'CL01', 'WD01', 'CL01', 'Nurse Asha', 'store user', 40, 'Y');
INSERT INTO dept_issue_item VALUES
    (1, 1, 'GLV01', NULL, 'GRN', '1005', 1, 'GL2401', 10, 0, 0, 15, 1, 1, 'N', 'N', 0, 'CON', 'T12', 150),
    (2, 1, 'GLV01', NULL, 'GRN', '1005', 1, 'GL2401', 5, 0, 0, 15, 1, 1, 'N', 'N', 0, 'CON', 'T12', 75),
    (3, 1, 'AMX250', NULL, 'GRN', '1002', 2, 'AM2401', 8, 0, 0, 500, 10, 10, 'B', 'N', 0, 'DRG', 'T5', 40);

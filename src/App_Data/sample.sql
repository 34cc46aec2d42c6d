-- The example patient of the README: three insurances (in force, expired, not yet in force), an OP visit holding the first, an IP admission
INSERT INTO patient_insurance (ins_slno, pt_no, mh_code, tpa_name, in_code, inc_desc, po_code, poc_name, sc_code, ins_policyno, ind_pfdate, ind_pto) VALUES
    (1, 'PT0001', 'MH01', 'MediAssist TPA', 'IN01', 'United Health Insurance', 'PO01', 'Family Floater', 'SC01', 'FF-2026-0001', current_date - 100, current_date + 265),
    (2, 'PT0001', 'MH01', 'Raksha TPA', 'IN02', 'National Insurance', 'PO02', 'Senior Citizen', 'SC02', 'SC-2024-0042', current_date - 800, current_date - 70),
    (3, 'PT0001', 'MH01', 'Vidal TPA', 'IN03', 'Star Health', 'PO03', 'Corporate Group', 'SC03', 'CG-2027-0007', current_date + 30, current_date + 395);
SELECT setval('patient_insurance_ins_slno_seq', 3);
INSERT INTO op_visit (pt_no, mh_code, vs_cslno, do_code, ins_slno, sc_code) VALUES ('PT0001', 'MH01', 'V0001', 'DR01', 1, 'SC01');
INSERT INTO ip_admission (ip_no, pt_no, mh_code, ins_slno, sc_code) VALUES ('IP0001', 'PT0001', 'MH01', 1, 'SC01');

-- Sample data: one hospital, two users, and three procedure requests:
--   101  OP, insurer without e-authorization, three pending procedures, a document, a claim form;
--   102  OP, insurer with e-authorization, one approved, one approved and billed, one rejected;
--   103  OP, insurer with e-authorization, no procedure sent for it.
INSERT INTO hospital VALUES
 ('H01', 'City General Hospital', 'http://127.0.0.1:8080/files', 'ftp://127.0.0.1:2121', 'casftp', 'casftp123', NULL, 2, 'Y');

INSERT INTO eclaim_settings VALUES
 ('DHALINK', 'http://127.0.0.1:8080/eclaim/ValidateTransactions.asmx'),
 ('DHALOGINNAME', 'hospital1'),
 ('DHALOGINPASSWORD', 'Dha@123'),
 ('DHADISPOSITIONFLAG', 'TEST'),
 ('SENDERID', 'MF1234'),
 ('PHSENDERID', 'PF1234'),
 ('EAUTHLINK', 'http://127.0.0.1:8080/eclaim/ValidateTransactions.asmx');

INSERT INTO users VALUES
 ('U01', 'Asha Coordinator', 'asha@citygeneral.test', '0501110001', 'H01'),
 ('U02', 'Ravi Viewer', 'ravi@citygeneral.test', '0501110002', 'H01'),
 ('U03', 'Front Office', 'frontoffice@citygeneral.test', '0501110003', 'H01');

INSERT INTO user_menu VALUES
 ('U01', 'H01', 'IN', 'S', 'Procedure_View'),
 ('U01', 'H01', 'IN', 'S', 'Procedure_Status_Update'),
 ('U02', 'H01', 'IN', 'S', 'Procedure_View');

INSERT INTO doctor VALUES
 ('D01', 'Dr. Sara Khan', 'sara.khan@citygeneral.test', '0502220001', 'DHA-P-0001'),
 ('D02', 'Dr. Omar Haddad', 'omar.haddad@citygeneral.test', '0502220002', 'DHA-P-0002');

INSERT INTO patient VALUES ('P100', 'John Mathew'), ('P200', 'Mary Joseph');

INSERT INTO insurance_company VALUES
 ('INS1', 'Gulf Insurance', 'INS001', 'N'),
 ('INS2', 'Oasis Health Insurance', 'INS002', 'Y');

INSERT INTO tpa VALUES ('TPA1', 'MedNet TPA', 'Y');

INSERT INTO policy VALUES
 ('PO1', 'Gold Corporate Plan', 'G', 'INS1'),
 ('PO2', 'Silver Individual Plan', 'I', 'INS2');

INSERT INTO scheme VALUES ('SC1', 'Corporate Scheme'), ('SC2', 'Individual Scheme');

INSERT INTO outlet VALUES ('OU1', 'Cardiology OPD'), ('OU2', 'Orthopaedics OPD');

INSERT INTO visit VALUES
 (1001, 'P100', 'D01', '2026-12-10 09:00', NULL),
 (2001, 'P200', 'D02', '2026-12-01 10:00', 'MF1234-2001-20261201100500'),
 (2002, 'P200', 'D02', '2026-12-12 11:00', NULL);

INSERT INTO procedure_category VALUES ('PC1', 'Cardiology'), ('PC2', 'Radiology Services'), ('PC3', 'Laboratory'), ('PC4', 'Surgery');

INSERT INTO procedure_master VALUES
 ('PD01', '93000', 'ECG12', 'Electrocardiogram, routine ECG with at least 12 leads; with interpretation and report', 'PC1'),
 ('PD02', '71046', 'CXR2V', 'Radiologic examination, chest; 2 views', 'PC2'),
 ('PD03', '80053', 'CMP', 'Comprehensive metabolic panel', 'PC3'),
 ('PD04', '73721', 'MRIKNEE', 'Magnetic resonance imaging, any joint of lower extremity', 'PC2'),
 ('PD05', '29881', 'ARTHRO-MENISC', 'Arthroscopy, knee, surgical; with meniscectomy', 'PC4');

INSERT INTO ins_request VALUES
 (101, 'P100', 'D01', 'OP', 1001, NULL, 'INS1', 'TPA1', 'PO1', 'GLD-778812', 'SC1', 'OU1', '2026-12-10 09:30', 'H', 'S', 'N', 'U03'),
 (102, 'P200', 'D02', 'OP', 2001, NULL, 'INS2', NULL, 'PO2', 'SLV-1200345', 'SC2', 'OU2', '2026-12-01 10:15', 'L', 'Q', 'N', 'U03'),
 (103, 'P200', 'D02', 'OP', 2002, NULL, 'INS2', NULL, 'PO2', 'SLV-1200345', 'SC2', 'OU2', '2026-12-12 11:20', 'H', 'S', 'N', 'U03');

INSERT INTO ins_procedure (inc_slno, prn_sino, pd_code, prn_qty, scn_oprate, scn_discountper, prn_eauth, ins_mark, ins_approvalcode, ins_appdate, prd_appexpdate, docremarks, prc_insremarks) VALUES
 (101, 1, 'PD01', 1, 1500.00, 10, 'N', 'N', NULL, NULL, NULL, 'Chest pain on exertion', NULL),
 (101, 2, 'PD02', 1, 850.00, 0, 'N', 'N', NULL, NULL, NULL, NULL, NULL),
 (101, 3, 'PD03', 2, 420.50, 5, 'N', 'N', NULL, NULL, NULL, NULL, NULL),
 (102, 1, 'PD04', 1, 4200.00, 0, 'Y', 'Y', 'APP-55001', '2026-12-02', '2027-01-31', 'Knee locking', 'Approved as requested'),
 (102, 2, 'PD05', 1, 12500.00, 15, 'Y', 'Y', 'APP-55002', '2026-12-02', '2027-01-31', NULL, NULL),
 (102, 3, 'PD03', 1, 420.50, 0, 'Y', 'R', NULL, '2026-12-02', NULL, NULL, 'Not covered by the plan'),
 (103, 1, 'PD02', 1, 850.00, 0, 'N', 'N', NULL, NULL, NULL, NULL, NULL);

INSERT INTO bill_procedure (pt_no, do_code, pd_code, inc_slno) VALUES ('P200', 'D02', 'PD05', 102);

INSERT INTO ins_documents (inc_slno, idn_querysequence, idc_filename, idc_status, iqc_slno) VALUES
 (101, 1, 'referral_letter.pdf', 'S', NULL),
 (102, 1, 'mri_request.pdf', 'A', NULL);

INSERT INTO claim_files (inc_slno, pt_no, pat_type, visit_no, sfilepath) VALUES
 (101, 'P100', 'OP', '1001', 'claimform_101.pdf');

INSERT INTO query_log (inc_slno, iqc_type, iqc_status, iqc_query, iqc_queryaskto, iqc_filepath, iqc_module, us_code, pt_no, do_code, pat_type, visit_no, iqc_date) VALUES
 (102, 'R', 'Q', 'Please share the MRI report of the left knee.', 'D', NULL, 'Proc', 'U01', 'P200', 'D02', 'OP', '2001', '2026-12-01 12:00'),
 (102, 'R', 'D', 'MRI report attached.', 'D', 'mri_request.pdf', 'Proc', 'U03', 'P200', 'D02', 'OP', '2001', '2026-12-01 15:30');

INSERT INTO phy_file_category VALUES (1, 'ProcedureRequest', 0, 'Y'), (2, 'ClaimForm', 0, 'Y');

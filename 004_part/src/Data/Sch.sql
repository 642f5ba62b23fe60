-- The configuration database (Sch.mdb): one row per module code the program tests (2 stands for any other code),
-- each module's toolbar buttons and drop-down items, and the reports each module lists.
CREATE TABLE PMODULECFG (moduleid TEXT COLLATE NOCASE, MODULENAME TEXT COLLATE NOCASE, ModuleTitle TEXT COLLATE NOCASE,
  MODULETYPE TEXT COLLATE NOCASE, OperatedByYear BIT, RoundScan BIT, ClassType TEXT COLLATE NOCASE,
  YearKeyField TEXT COLLATE NOCASE, RptTempltPath TEXT COLLATE NOCASE, IsSessionImpt BIT, StudImpStartIndex INTEGER,
  StudImpCellSeq TEXT COLLATE NOCASE, AnsKeyEditAnsFlag BIT, SessionImpStartIndex INTEGER, SessionGroupCell TEXT COLLATE NOCASE,
  SubGroupCellColumn TEXT COLLATE NOCASE, TreeviewByYear BIT, LoginScreen BIT);
CREATE TABLE PTOOLBAR (moduleid TEXT COLLATE NOCASE, toolbarid INTEGER, tbname TEXT COLLATE NOCASE, tbtext TEXT COLLATE NOCASE,
  visible BIT, tbstyle INTEGER, imageindex INTEGER, enabled BIT, ToolTipText TEXT COLLATE NOCASE, orderindex INTEGER,
  grouporderindex INTEGER);
CREATE TABLE PMNUDROPDOWN (moduleid TEXT COLLATE NOCASE, toolbarid INTEGER, mnuitemname TEXT COLLATE NOCASE,
  itemtext TEXT COLLATE NOCASE, visible BIT, enabled BIT, orderindex INTEGER);
CREATE TABLE RPTCTRL (RptName TEXT COLLATE NOCASE, RptProcName TEXT COLLATE NOCASE, RptType INTEGER, DisplayOrder INTEGER);
CREATE TABLE PMODULERPT (MODULEID TEXT COLLATE NOCASE, RPTPROCNAME TEXT COLLATE NOCASE);

-- A Session module's ClassType is none of C, V, S: the code tests those (class, virtual, enhanced virtual) before the module type.
-- The student list a session module imports (ImportForm): "Label: value" lines in column A from row 1 (the group in A5),
-- then from row 10 S/No. in A, matric no. and name in B and C, the sub group in D.
INSERT INTO PMODULECFG VALUES
  ('1', 'Session', 'Session Module', 'Session', 1, 0, 'N', 'Yr', 'Templates', 0, 10, 'B|C', 1, 1, 'A5', 'D', 1, 1),
  ('2', 'Class', 'Class Module', 'Class', 1, 0, 'C', 'Yr', 'Templates', 0, 1, NULL, 1, NULL, NULL, NULL, 1, 1),
  ('8', 'Session', 'Document Scanning Module', 'Session', 1, 0, 'N', 'Yr', 'Templates', 0, 10, 'B|C', 1, 1, 'A5', 'D', 1, 1),
  ('10', 'Session', 'Session Module 10', 'Session', 0, 0, 'N', 'Yr', 'Templates', 0, 1, NULL, 1, NULL, NULL, NULL, 0, 1),
  ('11', 'Session', 'Scaffolding Request Module', 'Session', 0, 0, 'N', 'Yr', 'Templates', 0, 1, NULL, 1, NULL, NULL, NULL, 0, 0),
  ('12', 'Session', 'Employee Examination Scanning Module', 'Session', 0, 0, 'N', 'Yr', 'Templates', 0, 1, NULL, 1, NULL, NULL, NULL, 0, 1);

-- Push buttons go to the toolbar's ButtonClick by tbname, drop-down items to menuItem_Click by mnuitemname.
-- m lists the modules that have the button or item.
-- Session export and import (dBExport, dBImport) know the class module's sessions alone (types C, V, S).
WITH b(id, name, text, style, image, tip, m) AS (VALUES
  (1, 'ClassMgmt', 'Class Management', 1, 6, 'Create and manage classes', ',2,'),
  (2, 'StudentList', 'Student List', 1, 10, 'Import student lists', ',1,2,8,'),
  (3, 'Session', 'Session', 1, 12, 'Create and manage sessions', ',1,8,10,11,12,'),
  (4, 'SessionAnsKeys', 'Answer Key', 4, 5, 'Scan, view and modify answer keys', ',1,8,'),
  (5, 'AnswerKey', 'Answer Key', 1, 5, 'Scan answer keys', ',2,10,12,'),
  (6, 'FormScan', 'Form Scan', 1, 7, 'Scan forms', ',1,2,8,10,11,12,'),
  (7, 'Report', 'Report', 1, 8, 'Generate reports', ',1,2,8,10,11,12,'),
  (8, 'Export', 'Export', 4, 0, 'View and export reports', ',1,8,10,11,'),
  (9, 'Database', 'Database', 4, 4, 'Database and records', ',1,2,8,10,11,12,'),
  (10, 'Setting', 'Setting', 4, 9, 'Settings', ',1,2,8,10,11,12,'))
INSERT INTO PTOOLBAR SELECT moduleid, id, name, text, 1, style, image, 1, tip, id, 0
  FROM PMODULECFG JOIN b ON instr(m, ',' || moduleid || ',');
WITH d(o, id, name, text, m) AS (VALUES
  (1, 4, 'mnuSESSANSKEY', 'Scan Answer Key', ',1,8,'),
  (2, 4, 'mnuEDITWEIGHTAGE', 'View / Modify Weightage', ',1,8,'),
  (3, 4, 'mnuAnswerKeysScheme', 'Answer Key Scheme', ',1,8,'),
  (4, 4, 'mnuSchemeSectPaper2', 'Section Scheme Paper 2', ',1,8,'),
  (5, 4, 'mnuSchemeSectP4Paper2', 'Section Scheme P4 Paper 2', ',1,8,'),
  (6, 8, 'mnuVIEWINDVRPT', 'View Individual Report', ',1,8,10,'),
  (7, 8, 'mnuVIEWCLSRPT', 'View Class Report', ',1,8,10,'),
  (8, 8, 'mnuVIEWIARPT', 'View Item Analysis Report', ',1,8,10,'),
  (9, 8, 'mnuEXPORTINDVRPT', 'Export Individual Report', ',1,8,10,'),
  (10, 8, 'mnuEXPORTCLSRPT', 'Export Class Report', ',1,8,10,'),
  (11, 8, 'mnuEXPORTANLSRPT', 'Export Item Analysis Report', ',1,8,10,'),
  (12, 8, 'mnuEXPORTRAWDATAFL', 'Export Raw Data File', ',1,8,10,'),
  (13, 8, 'mnuEXPORTDataSurvey', 'Export Survey Data', ',1,11,'),
  (14, 9, 'mnuINITDB', 'Initialise Database', ',1,2,8,10,11,12,'),
  (15, 9, 'mnuCODEMAINT', 'Subject / Test Code Maintenance', ',1,2,8,'),
  (16, 9, 'mnuExRawDataStrip', 'Export Formatted Raw Data To File', ',1,2,8,10,'),
  (17, 9, 'mnuExportSessionStrip', 'Export Session', ',2,'),
  (18, 9, 'mnuImportSessionStrip', 'Import Session', ',2,'),
  (19, 9, 'mnuDELRECORDStrip', 'Delete Record (s)', ',1,2,8,10,11,12,'),
  (20, 10, 'mnuSETTING', 'Program Setting', ',2,8,'),
  (21, 10, 'mnuSETTINGSurvey', 'Program Setting', ',1,'),
  (22, 10, 'mnuSETTINGSCAF', 'Program Setting', ',11,'),
  (23, 10, 'mnuSETTINGSTA', 'Program Setting', ',12,'),
  (24, 10, 'mnuSETTINGNEASEI', 'Program Setting', ',10,'),
  (25, 10, 'mnuARCHSETTING', 'Archive Setting', ',1,2,8,10,11,12,'),
  (26, 10, 'mnuFormReg', 'Form Registration', ',1,2,8,10,11,12,'),
  (27, 10, 'mnuCLASSLISTCONV', 'Class List Conversion Setting', ',1,2,8,'),
  (28, 10, 'mnuScannerEngineCfg', 'Scanner Engine Configuration', ',1,2,8,10,11,12,'),
  (29, 10, 'mnuSCANNERCFG', 'Scanner Configuration', ',1,2,8,10,11,12,'),
  (30, 10, 'mnuSCANNERDIAG', 'Run Scanner Diagnose', ',1,2,8,10,11,12,'),
  (31, 10, 'mnuChangePwd', 'Change Password', ',1,2,8,10,11,12,'))
INSERT INTO PMNUDROPDOWN SELECT moduleid, id, name, text, 1, 1, o
  FROM PMODULECFG JOIN d ON instr(m, ',' || moduleid || ',');

-- TalmeLin's Print dispatches on RptProcName (the Class module's report menu); SessionController's generateRpt on the
-- last five and the ones it shares with TalmeLin (the Session modules' menu). Orders 3 and 7 are those the code checks.
INSERT INTO RPTCTRL VALUES ('Answer Key Report', 'PrintANSKEYRpt', 0, 1), ('Student List Report', 'PrintStudList', 0, 2),
  ('Item Analysis By Level Report', 'PrintIAByLevelReport', 0, 3), ('Scan Data Report', 'PrintScanDataReport', 0, 4),
  ('Individual Report', 'PrintIndividualReport', 0, 5), ('Individual Report With Image', 'PrintIndividualImgReport', 0, 6),
  ('Section Score Report', 'PrintSecScoreRpt', 0, 7), ('Item Analysis Report', 'PrintIAReport', 0, 8),
  ('Item Analysis Percentage Report', 'PrintIAWPRpt', 0, 9), ('Class Report', 'PrintClassReport', 0, 10),
  ('Item Analysis With DMI Report', 'PrintIADIDMReport', 0, 11), ('Class Report By Level', 'PrintClassByLevel', 0, 12),
  ('Summary Report', 'PrintSummReport', 0, 13), ('Summary Report By Group', 'PrintSummWGrpReport', 0, 14),
  ('Item Analysis Report By Group', 'PrintIAWGrpReport', 0, 15), ('Raw Data Export', 'ExportRDReport', 0, 16),
  ('Score Export', 'ExportStudScore', 0, 17);
INSERT INTO PMODULERPT SELECT moduleid, RptProcName FROM PMODULECFG, RPTCTRL
  WHERE (MODULETYPE = 'Class' AND DisplayOrder <= 12)
    OR (moduleid IN ('1', '8', '10') AND (DisplayOrder IN (5, 8, 10) OR DisplayOrder > 12));

-- Seed data for one service-scheduler (product 1028) setup: group "BSS", tables 212 (service
-- order header tssoc200, BDE ServiceOrder_V3), 213 (activity tssoc210, BDE
-- ServiceOrderActivity) and 215 (calendar days tcccp030, BDE Calendar_v3), schedule HOURLY, their
-- mapping rows and a few data rows.

-- comp 0 means "not yet set": the console stores the company of its bus component on start.
INSERT INTO tsparameters (comp, Bsscal, BSSCalFrom, BSSCalTo) VALUES (0, 60, 60, 90);

INSERT INTO PARAMETERS (PARAM_NAME, PARAM_VALUE, PARAMNAME, PARAMVALUE) VALUES
  ('BackOfficeApplication', 'LN', 'BackOfficeApplication', 'LN'),
  ('Theme', 'Default', 'Theme', 'Default');

INSERT INTO tsgrouping (groupidsa, groupids3, productid) VALUES
  ('LN', 'ESV', '4010'),
  ('Default', 'ESR', '4009');

INSERT INTO tssyncschedule (csch, dsca, sttm, smet, rint, rinu, rmet, entm, emet, rtyp) VALUES
  ('HOURLY', 'Every hour, 06:00 to 22:00', '2026-01-01 06:00:00', 1, 1, 2, 1, '2026-01-01 22:00:00', 1, 1);

INSERT INTO tstables (tableid, tablename, erptableid, erptableidbolbor, bdenamebolbor,
  erptableidbstudio, bdenamebstudio, productid, in_use, reqd, pcflag, syncflag, csch, lutm, lastpl,
  filterflag, upd_switch, erp_ver, i_cnt, u_cnt, d_cnt, e_cnt, batchsize, minbatchsize,
  maxbatchsize, destinationtimeout, synctimeout, grouped, bdetype) VALUES
  (212, 'tssoc200', 'tssoc200', 'ServiceOrder_V3', 'ServiceOrder_V3', 'ServiceOrder_V3',
   'ServiceOrder_V3', '1028', 0, 1, 0, 0, 'HOURLY', '2026-01-01 06:00:00', NULL,
   127, 0, 'LN', 0, 0, 0, 0, 100, 10, 1000, 300, 600, 0, 'BOLBOR'),
  (213, 'tssoc210', 'tssoc210', 'ServiceOrderActivity', 'ServiceOrderActivity', 'ServiceOrderActivity',
   'ServiceOrderActivity', '1028', 0, 0, 0, 0, NULL, NULL, NULL,
   NULL, 0, 'LN', 0, 0, 0, 0, 100, 10, 1000, 300, 600, 0, 'BOLBOR'),
  (215, 'tcccp030', 'tcccp030', 'Calendar_v3', 'Calendar_v3', 'Calendar_v3',
   'Calendar_v3', '1028', 0, 0, 0, 0, NULL, NULL, NULL,
   NULL, 0, 'LN', 0, 0, 0, 0, 100, 10, 1000, 300, 600, 0, 'BOLBOR');

-- Parents sort before their children (order by nodekey).
INSERT INTO tstreenodes (nodekey, parentnode, label, tableid, groupid, productid) VALUES
  ('N1',     '',     'TREE0001', NULL, NULL,  '1028'),
  ('N1.1',   'N1',   'TREE0002', NULL, 'BSS', '1028'),
  ('N1.1.1', 'N1.1', 'TREE0003', 212,  'BSS', '1028'),
  ('N1.1.2', 'N1.1', 'TREE0004', 213,  'BSS', '1028'),
  ('N1.2',   'N1',   'TREE0005', NULL, 'BSS', '1028'),
  ('N1.2.1', 'N1.2', 'TREE0006', 215,  'BSS', '1028');

INSERT INTO tsi18ntext (label, text) VALUES
  ('TREE0001', 'Service Scheduler'),
  ('TREE0002', 'Service Orders'),
  ('TREE0003', 'Service Order Headers'),
  ('TREE0004', 'Service Order Activities'),
  ('TREE0005', 'Calendars'),
  ('TREE0006', 'Calendar Days');

INSERT INTO S3BCDETAILS (tableid, BCname, publisherBC, ProductID, status) VALUES
  (212, 'BSS1028', 'LN100', '1028', 1),
  (213, 'BSS1028', 'LN100', '1028', 1),
  (215, 'BSS1028', 'LN100', '1028', 1);

-- PK: 0 NONE, 1 PK, 2 REFKey, 3 DuplicateField. BDEXMLTagName is the record element of the
-- published XML, BDEFieldName its child element (the 003 field names).
INSERT INTO tsERPBDEDBMAPLN (implementationType, BDEXMLTagName, BDEFieldName, DBFieldName,
  DBTableName, PK, datatype, BDEdatatype) VALUES
  ('COMMON', 'ServiceOrder_V3', 'serviceOrderCode', 'orno', 'tssoc200', 1, 'String', 'String'),
  ('COMMON', 'ServiceOrder_V3', 'orderStatus', 'osta', 'tssoc200', 0, 'Enum', 'Enum'),
  ('COMMON', 'ServiceOrder_V3', 'orderPriority', 'prio', 'tssoc200', 0, 'Enum', 'Enum'),
  ('COMMON', 'ServiceOrder_V3', 'description1', 'dsca', 'tssoc200', 0, 'String', 'String'),
  ('COMMON', 'ServiceOrder_V3', 'serviceCenter', 'cwoc', 'tssoc200', 0, 'String', 'String'),
  ('COMMON', 'ServiceOrder_V3', 'soldToBusinessPartnerCode', 'ofbp', 'tssoc200', 0, 'String', 'String'),
  ('COMMON', 'ServiceOrder_V3', 'soldToBusinessPartnerName', 'nama', 'tssoc200', 0, 'String', 'String'),
  ('COMMON', 'ServiceOrder_V3', 'orderServiceEngineer', 'emno', 'tssoc200', 0, 'String', 'String'),
  ('COMMON', 'ServiceOrder_V3', 'serviceOrderHeaderPlannedStartTime', 'plst', 'tssoc200', 0, 'Date', 'Date'),
  ('COMMON', 'ServiceOrder_V3', 'serviceOrderHeaderPlannedFinishTime', 'plfi', 'tssoc200', 0, 'Date', 'Date'),
  -- the order key that AddParentPrimaryKeysToChild carries into each activity row
  ('COMMON', 'ServiceOrderActivity', 'serviceOrderCode', 'orno', 'tssoc210', 1, 'String', 'String'),
  ('COMMON', 'ServiceOrderActivity', 'serviceOrderActivityLineNumber', 'acln', 'tssoc210', 1, 'Number', 'Number'),
  ('COMMON', 'ServiceOrderActivity', 'activityStatus', 'asta', 'tssoc210', 0, 'Enum', 'Enum'),
  ('COMMON', 'ServiceOrderActivity', 'serviceOrderActivityDescription', 'dsca', 'tssoc210', 0, 'String', 'String'),
  ('COMMON', 'ServiceOrderActivity', 'serviceOrderActivityEngineer', 'emno', 'tssoc210', 0, 'String', 'String'),
  ('COMMON', 'ServiceOrderActivity', 'serviceOrderActivityPlannedStartTime', 'psdt', 'tssoc210', 0, 'Date', 'Date'),
  ('COMMON', 'ServiceOrderActivity', 'serviceOrderActivityPlannedFinishTime', 'pfdt', 'tssoc210', 0, 'Date', 'Date'),
  ('COMMON', 'ServiceOrderActivity', 'activityDuration', 'dura', 'tssoc210', 0, 'Decimal', 'Decimal'),
  -- the calendar's code has no column of its own: its first 8 characters (CCAL) become ccal and
  -- the rest ract of each day (XMLToDBUpdate's calendar special case)
  ('COMMON', 'Calendar_v3', 'calendarCode', 'CCAL', 'NOT_IMPLEMENTED', 1, 'String', 'String'),
  ('COMMON', 'Availability', 'calendarCode', 'ccal', 'tcccp030', 1, 'String', 'String'),
  ('COMMON', 'Availability', 'CCAL', 'ract', 'tcccp030', 1, 'String', 'String'),
  ('COMMON', 'Availability', 'startTime', 'stdt', 'tcccp030', 1, 'Date', 'Date'),
  ('COMMON', 'Availability', 'endTime', 'endt', 'tcccp030', 0, 'Date', 'Date');

INSERT INTO tsERPDBENUMLN (TABLENAME, FIELDNAME, ERPENUMNAME, ERPENUMVALUE) VALUES
  ('tssoc200', 'osta', 'free', 1), ('tssoc200', 'osta', 'planned', 2),
  ('tssoc200', 'osta', 'released', 3), ('tssoc200', 'osta', 'completed', 4),
  ('tssoc200', 'osta', 'costed', 5), ('tssoc200', 'osta', 'closed', 6),
  ('tssoc200', 'osta', 'canceled', 7),
  ('tssoc200', 'prio', 'normal', 1), ('tssoc200', 'prio', 'emergency', 2),
  ('tssoc210', 'asta', 'free', 1), ('tssoc210', 'asta', 'planned', 2),
  ('tssoc210', 'asta', 'released', 3), ('tssoc210', 'asta', 'completed', 4),
  ('tssoc210', 'asta', 'costed', 5), ('tssoc210', 'asta', 'closed', 6),
  ('tssoc210', 'asta', 'canceled', 7);

INSERT INTO tssoc200 (orno, osta, prio, dsca, cwoc, ofbp, nama, emno, plst, plfi, upd_flag) VALUES
  ('SO0000001', 3, 1, 'Boiler maintenance', 'SC01', 'BP0000001', 'Harbour Foods Ltd', 'EMP001',
   '2026-12-16 08:00:00', '2026-12-16 12:00:00', 0),
  ('SO0000002', 2, 2, 'Pump failure', 'SC01', 'BP0000002', 'Northside Clinic', 'EMP002',
   '2026-12-17 09:00:00', '2026-12-17 11:00:00', 0);

INSERT INTO tssoc210 (orno, acln, asta, dsca, emno, psdt, pfdt, dura, upd_flag) VALUES
  ('SO0000001', 10, 3, 'Inspect burner', 'EMP001', '2026-12-16 08:00:00', '2026-12-16 10:00:00', 2.00, 0),
  ('SO0000001', 20, 3, 'Replace gasket', 'EMP001', '2026-12-16 10:00:00', '2026-12-16 12:00:00', 2.00, 0),
  ('SO0000002', 10, 2, 'Replace pump seal', 'EMP002', '2026-12-17 09:00:00', '2026-12-17 11:00:00', 2.00, 0);

INSERT INTO tssoc206 (orno, acln, emno, upd_flag) VALUES
  ('SO0000001', 10, 'EMP001', 0),
  ('SO0000002', 10, 'EMP002', 0);

-- Days of the calendar: one inside the BSSCalFrom/BSSCalTo window around today, one after it.
INSERT INTO tcccp030 (ccal, ract, stdt, endt, upd_flag) VALUES
  ('CAL01', 'EMP001', CURDATE() + INTERVAL 10 DAY + INTERVAL 8 HOUR, CURDATE() + INTERVAL 10 DAY + INTERVAL 16 HOUR, 0),
  ('CAL01', 'EMP001', CURDATE() + INTERVAL 400 DAY + INTERVAL 8 HOUR, CURDATE() + INTERVAL 400 DAY + INTERVAL 16 HOUR, 0);

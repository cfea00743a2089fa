-- The example's rows: a few codes, with plans and outlays (and PN ones) for ROC years 114 and 115.
INSERT INTO codTeam VALUES ('T1', '第一組'), ('T2', '第二組'), ('T3', '第三組');
INSERT INTO codAccKind VALUES ('1', '普通基金'), ('2', '特種基金');
INSERT INTO codBgtSource VALUES (114, 'B1', '公務預算'), (114, 'B2', '追加預算'), (115, 'B1', '公務預算'), (115, 'B3', '特別預算');
INSERT INTO codDep VALUES ('0100', '秘書室'), ('0200', '會計室'), ('0300', '資訊室');
INSERT INTO codPlanCode VALUES
 (114, '0100', '1101', '一般行政', NULL), (115, '0100', '1101', '一般行政', NULL),
 (115, '0200', '1201', '會計業務', NULL), (115, '0300', '1301', '資訊管理', '2026-03-31');
INSERT INTO codOutlayCode VALUES
 (114, '0100', '1101', '21', '旅運費'), (115, '0100', '1101', '21', '旅運費'),
 (115, '0100', '1101', '22', '業務費'), (115, '0200', '1201', '23', '設備費');
INSERT INTO codPlanCodePN VALUES
 (114, '0100', 'P1', '綜合規劃', NULL), (115, '0100', 'P1', '綜合規劃', NULL), (115, '0200', 'P2', '專案計畫', NULL);
INSERT INTO codOutlayCodePN VALUES
 (114, '0100', 'P1', 'N1', '人事費'), (115, '0100', 'P1', 'N1', '人事費'), (115, '0200', 'P2', 'N2', '獎補助費');

-- Stand-in for a relay terminal's settings database VARDATA (the device can't be had here).
-- ObjSettings holds one value a row: parameter LineId of function object ObjOid in setting group
-- SettingGroup (1 to 6). The rows below are made for every group, function by function, in the
-- order of Modules\Rex670_ParameterNames.txt; each group's values are the base value + 10 % a group.
CREATE TABLE ObjSettings (
  ObjOid TEXT NOT NULL,
  LineId INTEGER NOT NULL,
  SettingGroup INTEGER NOT NULL,
  SetValue TEXT,
  PRIMARY KEY (ObjOid, LineId, SettingGroup)
);
WITH Base(ObjOid, LineId, Value) AS (VALUES
  ('App1.POWERSWINGDET_SE95_A.1', 1, 120), ('App1.POWERSWINGDET_SE95_A.1', 2, 60), ('App1.POWERSWINGDET_SE95_A.1', 3, 80), ('App1.POWERSWINGDET_SE95_A.1', 4, 45),
  ('App1.DISTANCE_SE95Z1_A.1', 1, 2.5), ('App1.DISTANCE_SE95Z1_A.1', 2, 20), ('App1.DISTANCE_SE95Z1_A.1', 3, 7.5), ('App1.DISTANCE_SE95Z1_A.1', 4, 60), ('App1.DISTANCE_SE95Z1_A.1', 5, 15), ('App1.DISTANCE_SE95Z1_A.1', 6, 10),
  ('App1.DISTANCE_SE95Z1_A.2', 1, 3.75), ('App1.DISTANCE_SE95Z1_A.2', 2, 30), ('App1.DISTANCE_SE95Z1_A.2', 3, 11.25), ('App1.DISTANCE_SE95Z1_A.2', 4, 90), ('App1.DISTANCE_SE95Z1_A.2', 5, 20), ('App1.DISTANCE_SE95Z1_A.2', 6, 15),
  ('App1.DISTANCE_SE95Z1_A.3', 1, 5), ('App1.DISTANCE_SE95Z1_A.3', 2, 40), ('App1.DISTANCE_SE95Z1_A.3', 3, 15), ('App1.DISTANCE_SE95Z1_A.3', 4, 120), ('App1.DISTANCE_SE95Z1_A.3', 5, 25), ('App1.DISTANCE_SE95Z1_A.3', 6, 20),
  ('App1.DISTANCE_SE95Z1_A.4', 1, 6.25), ('App1.DISTANCE_SE95Z1_A.4', 2, 50), ('App1.DISTANCE_SE95Z1_A.4', 3, 18.75), ('App1.DISTANCE_SE95Z1_A.4', 4, 150), ('App1.DISTANCE_SE95Z1_A.4', 5, 30), ('App1.DISTANCE_SE95Z1_A.4', 6, 25),
  ('App1.DISTANCE_SE95Z1_A.5', 1, 7.5), ('App1.DISTANCE_SE95Z1_A.5', 2, 60), ('App1.DISTANCE_SE95Z1_A.5', 3, 22.5), ('App1.DISTANCE_SE95Z1_A.5', 4, 180), ('App1.DISTANCE_SE95Z1_A.5', 5, 35), ('App1.DISTANCE_SE95Z1_A.5', 6, 30),
  ('App1.DISTANCE_SE95Z1_A.6', 1, 8.75), ('App1.DISTANCE_SE95Z1_A.6', 2, 70), ('App1.DISTANCE_SE95Z1_A.6', 3, 26.25), ('App1.DISTANCE_SE95Z1_A.6', 4, 210), ('App1.DISTANCE_SE95Z1_A.6', 5, 40), ('App1.DISTANCE_SE95Z1_A.6', 6, 35),
  ('App1.DIRELEM_SE95_A.1', 1, 15), ('App1.DIRELEM_SE95_A.1', 2, 115), ('App1.DIRELEM_SE95_A.1', 3, 10), ('App1.DIRELEM_SE95_A.1', 4, 5),
  ('App1.AUTSWITCHONTOFLTLOG_B.1', 1, 0.2), ('App1.AUTSWITCHONTOFLTLOG_B.1', 2, 1), ('App1.AUTSWITCHONTOFLTLOG_B.1', 3, 70), ('App1.AUTSWITCHONTOFLTLOG_B.1', 4, 20),
  ('App1.PHSELNLOGIC_SE95_B.1', 1, 6), ('App1.PHSELNLOGIC_SE95_B.1', 2, 45), ('App1.PHSELNLOGIC_SE95_B.1', 3, 18), ('App1.PHSELNLOGIC_SE95_B.1', 4, 135), ('App1.PHSELNLOGIC_SE95_B.1', 5, 40), ('App1.PHSELNLOGIC_SE95_B.1', 6, 30), ('App1.PHSELNLOGIC_SE95_B.1', 7, 80), ('App1.PHSELNLOGIC_SE95_B.1', 8, 30),
  ('App2.POLESLIP_B.1', 1, 15), ('App2.POLESLIP_B.1', 2, 10), ('App2.POLESLIP_B.1', 3, 5), ('App2.POLESLIP_B.1', 4, 110), ('App2.POLESLIP_B.1', 5, 90)
), Groups(SettingGroup) AS (VALUES (1), (2), (3), (4), (5), (6))
INSERT INTO ObjSettings
SELECT ObjOid, LineId, SettingGroup, printf('%.2f', Value * (0.9 + SettingGroup / 10.0)) FROM Groups CROSS JOIN Base;

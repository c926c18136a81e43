-- Stand-in for a relay terminal's run-time database RUNTIME (the device can't be had here): its
-- disturbance and event lists, with a few rows.
CREATE TABLE DisturbList (DisIndex INTEGER PRIMARY KEY, DisDate TEXT, DisTime TEXT, DisTrig TEXT, DisFile TEXT);
CREATE TABLE EventList (EventId INTEGER PRIMARY KEY, EventTime TEXT, ObjectName TEXT, EventText TEXT);
INSERT INTO DisturbList VALUES (1, '2026-11-02', '10:14:03.120', 'ZONE1 TRIP', 'DR0001'), (2, '2026-11-20', '22:41:57.305', 'POWER SWING', 'DR0002');
INSERT INTO EventList VALUES (1, '2026-11-02 10:14:03', 'DISTANCE ZONE 1', 'Trip L1-N'), (2, '2026-11-20 22:41:57', 'POWER SWING', 'Start');

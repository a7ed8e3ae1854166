INSERT INTO theatre_master VALUES ('OT1', 'Main Theatre'), ('OT2', 'Cardiac Theatre'), ('OT3', 'Eye Theatre');

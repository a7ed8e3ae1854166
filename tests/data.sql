INSERT INTO theatre_master VALUES ('OT1', 'Main Theatre'), ('OT2', 'Cardiac Theatre'), ('OT3', 'Eye Theatre');
INSERT INTO ot_booking VALUES
    (1, '2026-02-28', 'OT1', 'Asha Nair', 'Appendectomy', 'Completed'),
    (2, '2026-03-01', 'OT1', 'Ben Thomas', 'Hernia repair', 'Completed'),
    (3, '2026-03-03', 'OT1', 'Carla Dsouza', 'Cholecystectomy', 'Cancelled'),
    (4, '2026-03-05', 'OT1', 'Dev Menon', 'Knee arthroscopy', 'Booked'),
    (5, '2026-03-06', 'OT1', 'Esther Paul', 'Tonsillectomy', 'Booked'),
    (6, '2026-03-02', 'OT2', 'Farid Khan', 'Bypass graft', 'Booked'),
    (7, '2026-03-04', 'OT2', 'Gita Rao', 'Valve repair', 'Booked');

-- Sample data: stands in for what the larger program's other screens write.
-- Bookings are placed around the current date.
INSERT INTO hospital VALUES
    ('St Anne General Hospital', '12 Harbour Road', 'Westfield', 'Northshire', 'NS4 2AB', '+44 1234 567890', 'www.stanne.example', 'theatres@stanne.example');

INSERT INTO theatre VALUES
    ('TH1', 'Main Theatre', 'OU1', 'HO1'),
    ('TH2', 'Eye & ENT Theatre', 'OU1', 'HO1'),
    ('TH3', 'Cardiac Theatre', 'OU2', 'HO1');

INSERT INTO operating_table VALUES
    ('OT1', 'Table A', 'TH1'),
    ('OT2', 'Table B', 'TH1'),
    ('OT3', 'Table A', 'TH2'),
    ('OT4', 'Table A', 'TH3');

INSERT INTO theatre_booking VALUES
    ('TH1', 'OT1', current_date + time '08:30', current_date + time '10:30', 2.00, 'appendectomy', 'BKD'),
    ('TH1', 'OT1', current_date + time '13:00', current_date + time '14:30', 1.50, 'hernia repair', 'ARD'),
    ('TH1', 'OT2', current_date + 1 + time '09:00', current_date + 1 + time '12:00', 3.00, 'knee replacement', 'POR'),
    ('TH1', 'OT2', current_date + 2 + time '10:00', current_date + 2 + time '11:00', 1.00, 'carpal tunnel release', 'ANS'),
    ('TH1', 'OT2', current_date + time '16:00', current_date + time '16:30', 0.50, 'skin biopsy', 'CNL'),
    ('TH2', 'OT3', current_date + 3 + time '08:00', current_date + 3 + time '08:45', 0.75, 'cataract surgery', 'SRS'),
    ('TH2', 'OT3', current_date - 1 + time '15:00', current_date - 1 + time '16:00', 1.00, 'tonsillectomy', 'SRC'),
    ('TH1', 'OT1', current_date + 8 + time '11:00', current_date + 8 + time '13:00', 2.00, 'gallbladder removal', 'POE'),
    ('TH3', 'OT4', current_date + time '07:30', current_date + time '12:30', 5.00, 'bypass surgery', 'BKD');

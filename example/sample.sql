INSERT INTO ProductLevel VALUES (1, 'Main Shop');
INSERT INTO ProgramProperty VALUES (56, 2);
INSERT INTO SessionEndDayDetail VALUES (1, '2026-12-15', 1);
INSERT INTO Materials VALUES (1, 'Cola', 'Drinks'), (2, 'Water', 'Drinks'), (3, 'Rice', 'Food');
INSERT INTO Document VALUES (1, 1, 2, 1, 1, '2026-12-14', 1);
INSERT INTO DocumentDetail VALUES (1, 1, 24), (1, 2, 12), (1, 3, 5.5);

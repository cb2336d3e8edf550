-- The sample book: knihy.mdb is built from this file by the build (sqlite3).
CREATE TABLE knihy (cisloknihy TEXT, nazev_ces TEXT, nazev_ang TEXT);
INSERT INTO knihy VALUES ('001', 'První kapitola', 'Chapter One');
INSERT INTO knihy VALUES ('002', 'Druhá kapitola', 'Chapter Two');
CREATE TABLE kniha (id INTEGER, idvety TEXT, cisloknihy TEXT, angveta TEXT, zvuk_ang TEXT,
  zalozka BOOLEAN, cesveta TEXT, stranka TEXT);
INSERT INTO kniha VALUES (1, '0001', '001', 'Tom has a small dog.', '0001', false, 'Tom má malého psa.', '1');
INSERT INTO kniha VALUES (2, '0002', '001', 'The dog is brown.', '0002', false, 'Pes je hnědý.', '1');
INSERT INTO kniha VALUES (3, '0003', '001', 'They live in a red house.', '0003', false, 'Bydlí v červeném domě.', '1');
INSERT INTO kniha VALUES (4, '0004', '001', 'The house is near the river.', '0004', false, 'Dům je blízko řeky.', '1');
INSERT INTO kniha VALUES (5, '0005', '001', 'Every morning Tom goes to school.', '0005', false, 'Každé ráno jde Tom do školy.', '2');
INSERT INTO kniha VALUES (6, '0006', '001', 'The dog waits at the door.', '0006', false, 'Pes čeká u dveří.', '2');
INSERT INTO kniha VALUES (7, '0007', '001', 'In the afternoon they play in the garden.', '0007', false, 'Odpoledne si hrají na zahradě.', '2');
INSERT INTO kniha VALUES (8, '0008', '001', 'In the evening Tom reads a book.', '0008', false, 'Večer Tom čte knihu.', '2');
INSERT INTO kniha VALUES (9, '0009', '002', 'On Sunday it is raining.', '0009', false, 'V neděli prší.', '3');
INSERT INTO kniha VALUES (10, '0010', '002', 'Tom and his dog stay at home.', '0010', false, 'Tom a jeho pes zůstanou doma.', '3');
INSERT INTO kniha VALUES (11, '0011', '002', 'His mother makes a cake.', '0011', false, 'Jeho matka peče dort.', '4');
INSERT INTO kniha VALUES (12, '0012', '002', 'The cake smells good.', '0012', false, 'Dort voní dobře.', '4');
INSERT INTO kniha VALUES (13, '0013', '002', 'The whole family is happy.', '0013', false, 'Celá rodina je šťastná.', '4');

-- Sample data for runs of the SQL Server stand-in: customers with the attribute codes of the
-- program's default options, sales documents (type 302) in the EFA and EFKOR definitions.
INSERT INTO CDN.DokDefinicje VALUES (1, 'EFA'), (2, 'EFKOR'), (3, 'FA');
INSERT INTO CDN.DefAtrybuty VALUES (1, 'E-FAKTURA'), (2, 'E-FAKTURA XML'), (3, 'E_FAKTURA');
-- ALFA wants PDF, BETA XML, GAMMA both, DELTA gave no consent.
INSERT INTO CDN.Kontrahenci VALUES (1, 1, 'ALFA'), (2, 1, 'BETA'), (3, 1, 'GAMMA'), (4, 1, 'DELTA');
INSERT INTO CDN.KntAtrybuty VALUES
    (1, 1, 1, 'ZGODA'), (1, 1, 3, 'alfa@example.com#ksiegowosc@alfa.example.com#'),
    (1, 2, 2, 'ZGODA'), (1, 2, 3, 'beta@example.com'),
    (1, 3, 1, 'ZGODA'), (1, 3, 2, 'ZGODA'), (1, 3, 3, 'gamma@example.com'),
    (1, 4, 1, 'NIE'), (1, 4, 3, 'delta@example.com');
INSERT INTO CDN.TraNag VALUES
    (1, 1, 302, 'FA/1/2026', '2026-12-01 00:00:00', 0, 0, 0, 1, 1, NULL),
    (2, 1, 302, 'FA/2/2026', '2026-12-02 00:00:00', 0, 0, 0, 1, 2, NULL),
    (3, 1, 302, 'FA/3/2026', '2026-12-03 00:00:00', 1, 0, 0, 1, 3, NULL),
    (4, 2, 302, 'FAKI/1/2026', '2026-12-04 00:00:00', 0, 1, 1, 1, 1, NULL),
    (5, 2, 302, 'FAKW/1/2026', '2026-12-05 00:00:00', 0, 2, 2, 1, 2, NULL),
    (6, 2, 302, 'FAKV/1/2026', '2026-11-06 00:00:00', 0, 3, 3, 1, 3, NULL),
    (7, 1, 302, 'FA/4/2026', '2026-12-07 00:00:00', 0, 0, 0, 1, 4, NULL),
    (8, 3, 302, 'FA/5/2026', '2026-12-08 00:00:00', 0, 0, 0, 1, 1, NULL);
INSERT INTO CDN.TraElem VALUES
    (1, 1, 'Usługa serwisowa', 1, 100), (2, 1, 'Towar A', 2, 50), (3, 1, 'Towar B', 3, 10), (4, 1, 'Usługa serwisowa', -1, 100),
    (5, 1, 'Towar A', 0, -5), (6, 1, 'Towar B', 0, 0), (7, 1, 'Towar A', 1, 50), (8, 1, 'Towar B', 1, 10);
INSERT INTO CDN.Operatorzy VALUES ('ADMIN', '');

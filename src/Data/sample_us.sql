-- Content of the US user archive (US_ARCH\ECLibrary.sdf), after schema.sql: the version row and the
-- DITTE0 row -1 that modDBManagement.CheckDittaFittizia expects (text as the code inserts it).
INSERT INTO [Versione] ([Versione], [Tipo DB]) VALUES ('2.26', 'Archivio utente|24.5');
INSERT INTO [DITTE0] ([Codice], [Ditta]) VALUES (-1, 'ditta fittizia, serve per l''integrità referenziale: NON CANCELLARE!!!');
INSERT INTO [UTILIZZI1702] ([Codice], [Simbolo], [Descrizione]) VALUES (1, 'R', 'Riscaldamento');
INSERT INTO [UTILIZZI1702] ([Codice], [Simbolo], [Descrizione]) VALUES (2, 'F', 'Raffrescamento');
INSERT INTO [UTILIZZI1702] ([Codice], [Simbolo], [Descrizione]) VALUES (3, 'AFS', 'Acqua fredda sanitaria');
INSERT INTO [UTILIZZI1702] ([Codice], [Simbolo], [Descrizione]) VALUES (4, 'ACS', 'Acqua calda sanitaria');
INSERT INTO [UTILIZZI1702] ([Codice], [Simbolo], [Descrizione]) VALUES (5, 'RIC', 'Ricircolo sanitario');
INSERT INTO [UTILIZZI1702] ([Codice], [Simbolo], [Descrizione]) VALUES (6, 'GAS', 'Gas combustibile');
INSERT INTO [UTILIZZI1702] ([Codice], [Simbolo], [Descrizione]) VALUES (7, 'GSL', 'Gasolio');
INSERT INTO [UTILIZZI1702] ([Codice], [Simbolo], [Descrizione]) VALUES (8, 'ACO', 'Aria compressa');
INSERT INTO [UTILIZZI1702] ([Codice], [Simbolo], [Descrizione]) VALUES (9, 'ANT', 'Antincendio');
INSERT INTO [UTILIZZI1702] ([Codice], [Simbolo], [Descrizione]) VALUES (10, 'SC', 'Scarichi');
INSERT INTO [UTILIZZI1702] ([Codice], [Simbolo], [Descrizione]) VALUES (11, 'VAP', 'Vapore');
INSERT INTO [UTILIZZI1702] ([Codice], [Simbolo], [Descrizione]) VALUES (12, 'FT', 'Fluidi tecnici');

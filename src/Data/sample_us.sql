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
-- A manufacturer of the user's own, with one radiator group and element and one pump group, so that
-- the archive window has user groups to browse and to insert elements into.
INSERT INTO [DITTE0] ([Codice], [Ditta], [Ordine]) VALUES (1, 'Ditta utente di prova', 1);
INSERT INTO [PAGINE700] ([Pagina], [IDMarca], [UltimoAggiornamento], [Materiale], [Modello], [Impiego]) VALUES (1, 1, '2024.06', 'Acciaio', 'Radiatori utente serie Prova', 1);
INSERT INTO [DATI701] ([Codice], [Pagina], [FuoriProduzione], [Tipo], [Descrizione], [Qn_UNI], [Altezza], [Interasse], [Larghezza], [Profondita], [Contenuto], [Massa], [Esp_N], [Filettatura], [DT]) VALUES (101, 1, 0, 'Prova 600', 'Elemento Prova 600', 90.0, 600, 550, 60, 80, 0.5, 1.5, 1.3, '1"', '50');
INSERT INTO [PAGINE600] ([Pagina], [IDMarca], [UltimoAggiornamento], [Tipo], [Elettronica], [PerGeneratori], [Impiego]) VALUES (1, 1, '2024.06', 'Circolatori utente', 0, 0, 1);

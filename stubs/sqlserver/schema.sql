-- Stand-in for the accounting system's SQL Server database (schema CDN), in SQLite: only the
-- tables and columns the program's queries name, plus the document lines (TraElem) and the
-- operators (Operatorzy) that the accounting-system stand-ins in stubs/MelnoRio read.
CREATE TABLE CDN.DokDefinicje (DDf_DDfID INTEGER PRIMARY KEY, DDf_Symbol TEXT);
CREATE TABLE CDN.Kontrahenci (Knt_KntId INTEGER PRIMARY KEY, Knt_PodmiotTyp INTEGER, Knt_Kod TEXT);
CREATE TABLE CDN.DefAtrybuty (DeA_DeAId INTEGER PRIMARY KEY, DeA_Kod TEXT);
CREATE TABLE CDN.KntAtrybuty (KnA_PodmiotTyp INTEGER, KnA_PodmiotId INTEGER, KnA_DeAId INTEGER, KnA_WartoscTxt TEXT);
CREATE TABLE CDN.TraNag (TrN_TrNID INTEGER PRIMARY KEY, TrN_DDfId INTEGER, TrN_TypDokumentu INTEGER, TrN_NumerPelny TEXT,
    TrN_DataDok DATETIME, TrN_Bufor INTEGER, TrN_Korekta INTEGER, TrN_ZwrId INTEGER, TrN_PodmiotTyp INTEGER, TrN_PodID INTEGER,
    TrN_TS_Export DATETIME);
CREATE TABLE CDN.TraElem (TrE_TrNID INTEGER, TrE_Lp INTEGER, TrE_TwrNazwa TEXT, TrE_Ilosc REAL, TrE_Cena REAL);
CREATE TABLE CDN.Operatorzy (Ope_Kod TEXT, Ope_Haslo TEXT);

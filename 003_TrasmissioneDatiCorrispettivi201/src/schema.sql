-- Database del programma (SQLite): le tabelle e le colonne che il programma e clsFilexmlFatture leggono e scrivono.
-- Date DATETIME, importi CURRENCY, flag BIT.
CREATE TABLE AZIENDE (
    CodiceAz TEXT PRIMARY KEY,
    IdFiscaleIVA_IdPaese TEXT,
    IdFiscaleIVA_IdCodice TEXT
);
CREATE TABLE FRONTESPIZIO (
    IDCOMUNICAZIONE INTEGER PRIMARY KEY,
    CodiceAZ TEXT,
    DataCreazione DATETIME,
    INVIATO BIT DEFAULT 0,
    TIPO TEXT,
    errori BIT DEFAULT 0,
    periodo TEXT,
    Dichiarante_CodiceFiscale TEXT,
    Dichiarante_Carica TEXT
);
CREATE TABLE CORRISPETTIVO (
    IDCOMUNICAZIONE INTEGER,
    NRigoGiorno INTEGER,
    Giorno DATETIME,
    Imponibile CURRENCY,
    Imposta CURRENCY,
    Aliquota CURRENCY,
    Natura TEXT,
    ERRORI BIT DEFAULT 0
);
CREATE TABLE _COSTANTI (
    CODICE TEXT PRIMARY KEY,
    DESCRIZIONE TEXT
);

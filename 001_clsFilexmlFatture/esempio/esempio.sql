-- Dati dell'esempio: un'azienda e una comunicazione di due giorni, uno con due righi (uno ad aliquota 0, natura N2).
INSERT INTO AZIENDE (CodiceAz, IdFiscaleIVA_IdPaese, IdFiscaleIVA_IdCodice) VALUES ('001', 'IT', '01234567890');
INSERT INTO FRONTESPIZIO (IDCOMUNICAZIONE, CodiceAZ, DataCreazione, INVIATO, TIPO, errori, periodo, Dichiarante_CodiceFiscale, Dichiarante_Carica)
    VALUES (1, '001', '2019-08-01 10:00:00', 0, 'DTE', 0, '2019 - Luglio', 'RSSMRA80A01H501U', '1');
INSERT INTO CORRISPETTIVO (IDCOMUNICAZIONE, NRigoGiorno, Giorno, Imponibile, Imposta, Aliquota, Natura, ERRORI) VALUES
    (1, 1, '2019-07-01 00:00:00', 100, 22, 22, '', 0),
    (1, 2, '2019-07-01 00:00:00', 50.5, 0, 0, 'N2', 0),
    (1, 1, '2019-07-02 00:00:00', 2.78, 0.5, 22, '', 0);

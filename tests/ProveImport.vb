Imports System.IO.Compression

''' <summary>Importazione dei righi da file XML, da zip di file XML e da CSV (P12-P14).</summary>
Public Class ProveImport
    Inherits ProvaConDatabase

    ''' <summary>
    ''' Voce compares texts with =, so this must equal the menu item's text character for character.
    ''' </summary>
    Private Const ImportaXml As String = "Importa da file XML (minsteriale)"

    <Fact>
    Public Sub UnFileXmlScrittoDa001SiReimportaNegliStessiRighiControllati()
        Comunicazione(1, "2019 - Luglio", False, "01/07/2019;100;22;22;", "01/07/2019;50,5;0;0;N2", "02/07/2019;100;30;22;")
        NuovoFile("dte.xml", 1).CreaFileFattureXMLDTE(1, 1)
        Dim F As frmModello = Apri(0, "2019 - Luglio")
        Dim R As Risponditore = Comando(F, ImportaXml, Path.Combine(Cartella, "dte.xml"))

        ' Reimported rigi are numbered per day: two on 1 July get 1 and 2, the one on 2 July gets
        ' 1; tax 30 on 100 at 22% is not coherent, so that rigo is flagged.
        Assert.Equal({"1;01/07/2019 00:00:00;100,00;22,00;22,00;;False", "2;01/07/2019 00:00:00;50,50;0,00;0,00;N2;False", "1;02/07/2019 00:00:00;100,00;30,00;22,00;;True"}, Righe(F.rptcListaCorrispettivi))
        ' The message names rigo 1 because numbering restarts on 2 July.
        Assert.Equal({"Rigo 1: Codice errore 00434 imposta e aliquota non coerenti.", "Import terminato"}, R.Messaggi.Select(Function(m) m.Trim()))
        Assert.True(F.stbModello.Panels("lblPresenzaDiErrori").Visible)
    End Sub

    <Fact>
    Public Sub UnFileConUnAltraPartitaIvaNonImportaNulla()
        Comunicazione(1, "2019 - Luglio", False, "01/07/2019;100;22;22;")
        ' The uppercase extension is still read, as the refusal below comes from the VAT number
        ' check.
        NuovoFile("dte.XML", 1).CreaFileFattureXMLDTE(1, 1)
        Riga("AZIENDE", "CodiceAz", "002", "IdFiscaleIVA_IdPaese", "IT", "IdFiscaleIVA_IdCodice", "99999999999")
        ' The open company now has a different VAT number from the one written in the file, so
        ' nothing is imported.
        CodiceAz = "002"
        Dim F As frmModello = Apri(0, "2019 - Luglio")
        Dim R As Risponditore = Comando(F, ImportaXml, Path.Combine(Cartella, "dte.XML"))

        Assert.StartsWith("La partita iva 01234567890 presente nel file è diversa", R.Messaggi(0))
        Assert.Equal("Import terminato con errori", R.Messaggi(1))
        Assert.Equal(0, F.rptcListaCorrispettivi.RecordCount)
    End Sub

    <Fact>
    Public Sub UnoZipSiImportaSoloConIlComponenteSbloccato()
        Comunicazione(1, "2019 - Luglio", False, "01/07/2019;100;22;22;")
        Comunicazione(2, "2019 - Agosto", False, "01/08/2019;50;0;0;N2", "02/08/2019;10;2,2;22;")
        NuovoFile("a.xml", 1).CreaFileFattureXMLDTE(1, 1)
        NuovoFile("b.xml", 2).CreaFileFattureXMLDTE(2, 2)
        Dim Zip As String = Path.Combine(Cartella, "dati.zip")
        Using Archivio As ZipArchive = ZipFile.Open(Zip, ZipArchiveMode.Create)
            Archivio.CreateEntryFromFile(Path.Combine(Cartella, "a.xml"), "a.xml")
            Archivio.CreateEntryFromFile(Path.Combine(Cartella, "b.xml"), "b.xml")
        End Using
        ' TEMP points at the test folder.
        Environment.SetEnvironmentVariable("TEMP", Cartella)
        Dim F As frmModello = Apri(0, "2019 - Luglio")

        ' While the zip component is locked the import stops with a single message and adds
        ' nothing.
        Assert.Contains("bloccato", Comando(F, ImportaXml, Zip).Messaggi.Single())
        Assert.Equal(0, F.rptcListaCorrispettivi.RecordCount)

        Chilkat.Zip.SbloccatoDaTest = True
        Assert.Equal("Import terminato", Comando(F, ImportaXml, Zip).Messaggi.Single())
        ' Once unlocked, both files are read: 1 rigo from July plus 2 from August gives 3.
        Assert.Equal(3, F.rptcListaCorrispettivi.RecordCount)
    End Sub

    <Fact>
    Public Sub UnCsvAggiungeIRighiControllatiAllaComunicazioneAperta()
        ' The header line is skipped and the all-empty line is ignored; "1.000,50" is read as
        ' 1000,50 and an empty tax as 0, while N9 is an invalid natura that flags its rigo.
        File.WriteAllLines(Path.Combine(Cartella, "dati.csv"), {"Giorno;Imponibile;Imposta;Aliquota;Natura", "02/07/2019;1.000,50;220,11;22;", "03/07/2019;10;;0;N9", ";;;;"})
        Dim F As frmModello = Apri(0, "2019 - Luglio")
        ' The first answer clicks import on the CSV form, which opens the file dialog that takes
        ' the second answer.
        Dim R As Risponditore = Comando(F, "Importa da file CSV (Excel)", New Action(Of Form)(Sub(m) CType(m, frmImportaCSV).cmdImporta.PerformClick()), Path.Combine(Cartella, "dati.csv"))

        Assert.Equal("2019 - Luglio", CType(R.Maschere.Single(), frmImportaCSV).lblPeriodo.Text)
        Assert.Equal({"1;02/07/2019 00:00:00;1000,50;220,11;22;;False", "1;03/07/2019 00:00:00;10;0;0;N9;True"}, Righe(F.rptcListaCorrispettivi))
        Assert.Equal("Import terminato: 2 righi importati.", R.Messaggi(0))
        Assert.Equal("Rigo 2: Natura non valida, valori ammessi N1 N2 N3 N4 N5 N6 N7.", R.Messaggi(1).Trim())
        Assert.True(F.stbModello.Panels("lblPresenzaDiErrori").Visible)
    End Sub
End Class
